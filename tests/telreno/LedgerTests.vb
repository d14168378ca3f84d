Imports System.Data.Odbc

''' <summary>
''' 5300 partner balances, 5301 opening balance, 5310 partner ledger, 3005 daily closing batch and
''' 8004 year-end carry-forward, on vouchers posted the way 2120 posts them.
''' </summary>
<Collection("db")>
Public Class LedgerTests
    Private Shared ReadOnly 작업일 As Date = #3/15/2026#

    ''' <summary>A fresh database, user "tester" with all rights on the given screens, two partners.</summary>
    Private Shared Sub Setup(ByVal ParamArray 화면() As String)
        Ui.AutoClose()
        TestDb.NewDatabase("t_led")
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        ' The voucher write stores '' for an empty 이전거래일자 (DATETIME), which strict mode refuses.
        TestDb.Scalar("SET SESSION sql_mode=''")
        g_작업환경.str날짜구분문자 = "'"
        Assert.True(g_작업환경.getDBConfig("test"))
        g_작업환경.작업자아이디 = "tester"
        g_작업환경.set작업일자(작업일)
        For Each s As String In 화면
            TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES ('tester', ?, 'Y')", s)
        Next
        Partner("C001", "가나상사", "2")
        Partner("S001", "다라물산", "1")
    End Sub

    Private Shared Sub Partner(ByVal code As String, ByVal name As String, ByVal kind As String)
        TestDb.Scalar("INSERT INTO " & cls거래처마스터.TBLNAME_거래처마스터 & " (거래처코드, 거래처명, 거래처구분, 폐기여부) VALUES (?, ?, ?, 'N')", code, name, kind)
    End Sub

    ''' <summary>Posts a voucher as 2120's 전표추가 does (voucher, books, partner ledger).</summary>
    Private Shared Function Post(ByVal kind As String, ByVal d As Date, ByVal code As String, ByVal total As Double, ByVal 외상 As Double, Optional ByVal 계정 As String = "") As cls전표
        Dim v As New cls전표("t")
        v.거래일자 = d : v.전표종류 = kind : v.거래처코드 = code : v.계정코드 = 계정 : v.전표보조종류 = "1"
        v.공급가액 = total : v.합계금액 = total : v.외상금액 = 외상 : v.현금금액 = total - 외상
        Dim a As New cls자동분개
        DbManager.beginTrans()
        v.전표번호 = cls전표.get신규전표번호("t", d)
        Assert.True(v.write전표레코드("t", v, DbManager.cls기록종류.추가))
        Assert.True(a.전표관련자료기록("t", v, True))
        Assert.True(a.거래처관련자료기록("t", v))
        DbManager.commitTrans()
        Return v
    End Function

    Private Shared Function Rows(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal col As Integer) As String
        Return String.Join(",", Enumerable.Range(0, sheet.RowCount).Select(Function(r) sheet.Cells(r, col).Text))
    End Function


    Private Shared Function Open5300() As SupplierBalanceForm
        Dialog.EnsureDialog5300()
        Dialog.Dialog5300.Show()
        Application.DoEvents()
        Assert.False(Dialog.Dialog5300.m_b오류발생, String.Join("|", Ui.Shown))
        Dialog.Dialog5300.btn검색.PerformClick()
        Return Dialog.Dialog5300
    End Function

    <Fact>
    Public Sub BalancesScreenSearchesByKindAndKeywordWithTotals()
        Setup("5300")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Dim f As SupplierBalanceForm = Open5300()
        Dim sheet = f.spread거래처외상잔액.ActiveSheet, tot = f.spread외상잔액.ActiveSheet
        Assert.Equal("C001,S001", Rows(sheet, SupplierBalanceForm.COL_LIST.거래처코드))
        Assert.Equal("50,000|30,000|20,000", tot.Cells(1, 1).Text & "|" & tot.Cells(1, 5).Text & "|" & tot.Cells(1, 6).Text)
        f.cb거래처구분.SelectedIndex = 0
        Assert.Equal("S001", Rows(sheet, SupplierBalanceForm.COL_LIST.거래처코드))
        f.cb거래처구분.SelectedIndex = 2
        f.ed검색어.Text = "가나"
        f.btn검색.PerformClick()
        Assert.Equal("C001", Rows(sheet, SupplierBalanceForm.COL_LIST.거래처코드))
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    <Fact>
    Public Sub BalancesPreviewAndPrintDrawTheListedPartners()
        Setup("5300")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Dim f As SupplierBalanceForm = Open5300()
        Dim pages As List(Of String) = MasterDataTests.PagesDrawn(f, f.UltraPrintDocument1, "current_row")
        Ui.ClickTool(f, "미리보기")
        Ui.ClickTool(f, "인쇄")
        Assert.Equal({"preview ", "printer "}.Select(Function(w) w & f.spread거래처외상잔액.ActiveSheet.RowCount), pages.Distinct())
        Assert.Equal({"", "Print"}, Ui.Shown)
        f.Close()
    End Sub

    ''' <summary>Searched as of a past 기준일자, the print heads the page with that date.</summary>
    <Fact>
    Public Sub BalancesPrintPutsTheRightColumnWhereTheCodeDraws()
        Setup("5300")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Dim f As SupplierBalanceForm = Open5300()
        f.dt기준일자.Checked = True
        f.dt기준일자.Value = #3/10/2026#
        f.btn검색.PerformClick()
        Dim words As String = MasterDataTests.Printed(Sub() Ui.ClickTool(f, "인쇄"), "수금예정액")
        Assert.Contains(">2026-03-10<", words)
        ' the last column's title ends at the column's right edge, 194 mm from the left margin
        Dim right As Double = Val(Text.RegularExpressions.Regex.Match(words, "xMax=""([\d.]+)""[^>]*>수금예정액<").Groups(1).Value) * 25.4 / 72
        Assert.InRange(right, g_작업환경.일반보고서_여백_왼쪽 + 192, g_작업환경.일반보고서_여백_왼쪽 + 196)
        f.Close()
    End Sub

    ''' <summary>기초잔액수정 (frm5301) saves the opening row; 현잔액집계 and 기초잔액집계 rebuild from it.</summary>
    <Fact>
    Public Sub OpeningBalanceEditAndRebuilds()
        Setup("5300")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Dim f As SupplierBalanceForm = Open5300()
        Ui.OnDialog = Sub(d)
                          d.Controls(3).Text = "10,000"
                          CType(d.Controls(6), Button).PerformClick()
                      End Sub
        Ui.ClickTool(f, "기초잔액수정")
        Assert.Equal({"5301-기초잔액 수정 [가나상사(C001)]"}, Ui.Shown)
        Assert.Equal(10000D, CDec(TestDb.Scalar("SELECT 외상매출차변 FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 자료종류='1' AND 거래처코드='C001'")))
        Ui.ClickTool(f, "현잔액집계")
        ' The rebuilt snapshot sums the opening row and the month closings ('3'); March is not closed yet.
        Dim tot = f.spread외상잔액.ActiveSheet
        Assert.Equal("10,000|10,000", tot.Cells(0, 1).Text & "|" & tot.Cells(1, 1).Text)
        Ui.ClickTool(f, "기초잔액집계")
        Assert.Equal(10000D, CDec(TestDb.Scalar("SELECT 차변금액 FROM " & cls계정일계.TBLNAME_계정일계 & " WHERE 자료종류='1' AND 계정코드=?", cls계정코드.외상매출금)))
        f.Close()
    End Sub

    ''' <summary>
    ''' After 현잔액집계 the partner of an unclosed month has no current-balance row; a sale deleted and
    ''' entered again then leaves the balance where it was.
    ''' </summary>
    <Fact>
    Public Sub SaleDeletedAndEnteredAgainAfterTheRebuildLeavesTheCurrentBalance()
        Setup("5300")
        Dim v As cls전표 = Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Dim f As SupplierBalanceForm = Open5300()
        Ui.ClickTool(f, "현잔액집계")
        f.Close()
        Dim sql As String = "SELECT 외상매출차변 FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 자료종류='4' AND 거래처코드='C001'"
        Assert.Null(TestDb.Scalar(sql))
        Assert.True(v.delete전표("t"))
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Assert.Equal(0D, CDec(TestDb.Scalar(sql)))
    End Sub

    ''' <summary>5310 opened from 5300 for the active partner: carry-forward, daily, monthly and running totals.</summary>
    <Fact>
    Public Sub LedgerOpensFromBalancesWithCarryForwardAndTotals()
        Setup("5300", "5310")
        Post(cls전표종류.매출, #2/20/2026#, "C001", 10000, 10000)
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.매출, #3/2/2026#, "C001", 5000, 5000)
        Post(cls전표종류.입금, #3/10/2026#, "C001", 20000, 0, cls계정코드.외상매출금)
        Dim b As SupplierBalanceForm = Open5300()
        Ui.ClickTool(b, "거래처원장조회")
        Dim f As CustomerLedgerForm = Application.OpenForms.OfType(Of CustomerLedgerForm)().Single()
        Dim sheet = f.spread거래처원장.ActiveSheet
        Assert.Equal("전일 이월잔액,매출,매출,일계,전일 이월잔액,,일계,월계,누계", String.Join(",", Rows(sheet, 4).Split(","c).Take(9)))
        Assert.Equal("10,000|60,000|65,000|55,000|65,000|45,000|-20,000|35,000|45,000", String.Join("|", Enumerable.Range(0, 9).Select(Function(r) sheet.Cells(r, 21).Text)))
        Assert.Equal("45,000|45,000|3", f.lb외상매출잔액.Text & "|" & f.lb수금예정액.Text & "|" & f.lb거래건수.Text)
        Assert.Empty(Ui.Shown)
        f.Close()
        b.Close()
    End Sub

    ''' <summary>5310: sales on the same day of two months, also of two years, each close their own day before the month closes.</summary>
    <Theory>
    <InlineData("2026-02-02")>
    <InlineData("2025-03-02")>
    Public Sub LedgerClosesTheDayBetweenTheSameDayOfTwoMonths(ByVal 첫날 As String)
        Setup("5310")
        Post(cls전표종류.매출, Date.Parse(첫날), "C001", 10000, 10000)
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Dialog.EnsureDialog5310()
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        f.Show()
        Application.DoEvents()
        f.dt시작일자.Value = Date.Parse(첫날)
        f.dt종료일자.Value = 작업일
        f.ed거래처명.Text = "가나상사=C001"
        f.btn검색.PerformClick()
        Dim sheet = f.spread거래처원장.ActiveSheet
        Assert.Equal("전일 이월잔액,매출,일계,월계,전월 이월잔액,매출,일계,월계,누계", String.Join(",", Rows(sheet, 4).Split(","c).Take(9)))
        Assert.Equal("0|10,000|10,000|10,000|10,000|60,000|50,000|50,000|60,000", String.Join("|", Enumerable.Range(0, 9).Select(Function(r) sheet.Cells(r, 21).Text)))
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    ''' <summary>5310: an AS advance shipment, part of the sales total, counts once in the grand total and the receivable subtotal.</summary>
    <Fact>
    Public Sub LedgerCountsAnAdvanceShipmentOnceInTheSalesTotals()
        Setup("5310")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.AS선출고, #3/3/2026#, "C001", 10000, 10000)
        Dialog.EnsureDialog5310()
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        f.Show()
        Application.DoEvents()
        f.ed거래처명.Text = "가나상사=C001"
        f.btn검색.PerformClick()
        Dim sheet = f.spread거래처원장.ActiveSheet, labels() As String = Rows(sheet, 4).Split(","c)
        Assert.Equal("60,000|10,000|60,000|60,000", String.Join("|", {"매출(상품) 합계금액", "(AS선출고 합계금액)", "(매출 총계)", "(외상매출금 소계)"}.Select(Function(t) sheet.Cells(Array.IndexOf(labels, t), 9).Text)))
        f.Close()
    End Sub

    ''' <summary>3005 closes February and March: day closings, and the month closings 5300's 현잔액집계 then sums.</summary>
    <Fact>
    Public Sub DailyClosingBatchClosesDaysAndMonths()
        Setup("3005", "5300")
        Post(cls전표종류.매출, #2/20/2026#, "C001", 10000, 10000)
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Dialog.EnsureDialog3005()
        Dim f As DailyClosingBatchForm = Dialog.Dialog3005
        f.Show()
        Application.DoEvents()
        f.dt시작일자.Value = #2/1/2026#
        f.btn일괄처리.PerformClick()
        Assert.Equal({"일괄처리 작업이 정상적으로 완료되었습니다."}, Ui.Shown)
        Assert.Equal(2, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 자료종류='3' AND 거래처코드='C001'")))
        Ui.ClickTool(Open5300(), "현잔액집계")
        Assert.Equal("60,000", Dialog.Dialog5300.spread외상잔액.ActiveSheet.Cells(1, 1).Text)
        Dialog.Dialog5300.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub DailyClosingBatchRefusesAUserWithoutClosingRights()
        Setup()
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES ('tester', '3005', 'N')")
        Dialog.EnsureDialog3005()
        Dialog.Dialog3005.Show()
        Application.DoEvents()
        Assert.True(Dialog.Dialog3005.m_b오류발생)
        Assert.Single(Ui.Shown)
    End Sub

    ''' <summary>8004, opened from its tool, carries the year-end partner balance into the next year's opening row.</summary>
    <Fact>
    Public Sub CarryForwardWritesNextYearsOpeningBalances()
        Setup()
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Ui.AutoClose(DialogResult.Yes)
        Dim main As New frmMain With {.m_bDoEvents = True}
        Ui.ClickTool(main, "8004")
        Dim f As Dialog8004Form = Dialog.Dialog8004
        Application.DoEvents()
        f.btn이월.PerformClick()
        Assert.Equal("|차기이월 작업 확인 !!!" & vbCrLf & vbCrLf & "차기이월 작업을 실행 하시겠습니까?|차기이월 작업이 정상적으로 수행되었습니다.", "|" & String.Join("|", Ui.Shown))
        Dim sql As String = "SELECT CONCAT(외상매출차변 - 외상매출대변, '/', 외상매입대변 - 외상매입차변) FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 자료종류='1' AND 거래일자='2027-01-01' AND 거래처코드=?"
        Assert.Equal("50000.0000/0.0000|0.0000/30000.0000", TestDb.Scalar(sql, "C001") & "|" & TestDb.Scalar(sql, "S001"))
        f.Close()
        main.Dispose()
    End Sub

    ''' <summary>8004 carries an equity account's balance once, not once per partner and again as an account total.</summary>
    <Fact>
    Public Sub CarryForwardWritesAnEquityBalanceOnce()
        Setup()
        TestDb.Scalar("INSERT INTO " & cls계정과목.TBLNAME_계정과목 & " (계정코드, 계정명, 차대변구분, 계정대분류, 그룹식별자, 수정가능여부, 폐기여부) VALUES ('자본', '자본금', '대', '31', '', 'N', 'N')")
        TestDb.Scalar("INSERT INTO " & cls계정원장.TBLNAME_계정원장 & " (거래일자, 자료종류, 전표번호, 거래처코드, 계정코드, 차변금액, 대변금액, 폐기여부) VALUES ('2026-01-02', '0', 1, '', '자본', 0, 1000000, 'N')")
        Ui.AutoClose(DialogResult.Yes)
        Dim main As New frmMain With {.m_bDoEvents = True}
        Ui.ClickTool(main, "8004")
        Dim f As Dialog8004Form = Dialog.Dialog8004
        Application.DoEvents()
        f.btn이월.PerformClick()
        Assert.Equal(1000000.0, CDbl(TestDb.Scalar("SELECT SUM(대변금액 - 차변금액) FROM " & cls계정원장.TBLNAME_계정원장 & " WHERE 자료종류='1' AND 거래일자='2027-01-01' AND 계정코드='자본'")))
        f.Close()
        main.Dispose()
    End Sub

    ''' <summary>5310 from the main menu for a typed partner; 전표조회 opens the voucher in 2120, 계산서발행내역 opens 5210.</summary>
    <Fact>
    Public Sub LedgerForATypedPartnerOpensItsVoucher()
        Setup("5310")
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Dialog.EnsureDialog5310()
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        f.Show()
        Application.DoEvents()
        f.ed거래처명.Text = "다라물산=S001"
        f.btn검색.PerformClick()
        f.spread거래처원장.ActiveSheet.ActiveRowIndex = 1
        Ui.ClickTool(f, "전표조회")
        Assert.Equal("2120-매입전표 조회 (다라물산)", Ui.Shown(0))
        Ui.ClickTool(f, "계산서발행내역")
        Assert.Equal("다라물산", Application.OpenForms.OfType(Of Dialog5210Form)().Single().m_str검색어)
        f.Close()
    End Sub

    ' Calls a control's protected On... method, as the control does when the user acts on it.
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>
    ''' 5310 from the menu: Enter in 거래처명 lets the user choose among the matching partners in 5120 and
    ''' searches the chosen one; the row moved to shows its 적요.
    ''' </summary>
    <Fact>
    Public Sub LedgerFromTheMenuPicksThePartnerAndShowsTheNoteOfTheRow()
        Setup("5310")
        Partner("S002", "다라유통", "1")
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Dim main As New frmMain
        main.m_bDoEvents = True
        Ui.ClickTool(main, "5310")
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        Ui.OnDialog = Sub(d)
                          If Not TypeOf d Is frm5120 Then Exit Sub
                          Dim g As DataGridView = d.Controls.OfType(Of DataGridView)().Single()
                          Ui.Shown.Add(String.Join(",", g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("거래처명").Value)))
                          Raise(g, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
                      End Sub
        f.ed거래처명.Text = "다라"
        Raise(f.ed거래처명, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal({"5120-거래처 선택", "다라물산,다라유통"}, Ui.Shown)
        Assert.Equal("다라물산=S001", f.ed거래처명.Text)
        Assert.Equal("전일 이월잔액,매입,일계", String.Join(",", Rows(f.spread거래처원장.ActiveSheet, 4).Split(","c).Take(3)))
        Assert.Equal("", f.ed적요.Text)
        f.spread거래처원장.Refresh()
        Dim grid As DataGridView = f.spread거래처원장.Controls.OfType(Of DataGridView)().First()
        grid.CurrentCell = grid(4, 1)
        Assert.Equal("매입", f.ed적요.Text)
        grid.CurrentCell = grid(4, 2)
        Assert.Equal("일계", f.ed적요.Text)
        f.Close()
    End Sub

    ''' <summary>5310 from the menu: the partner picked in 5120 gets its title and credit terms, which the amount due uses; the dates set stay.</summary>
    <Fact>
    Public Sub LedgerFromTheMenuShowsThePickedPartnersCreditTerms()
        Setup("5310")
        TestDb.Scalar("UPDATE " & cls거래처마스터.TBLNAME_거래처마스터 & " SET 전화='02-123-4567' WHERE 거래처코드='C001'")
        TestDb.Scalar("INSERT INTO " & cls거래처여신한도.TBLNAME_거래처여신한도 & " (거래처코드, 여신한도액, 여신일수) VALUES ('C001', 1000000, 10)")
        Post(cls전표종류.매출, #3/2/2026#, "C001", 50000, 50000)
        Post(cls전표종류.입금, #3/10/2026#, "C001", 20000, 0, cls계정코드.외상매출금)
        Dim main As New frmMain With {.m_bDoEvents = True}
        Ui.ClickTool(main, "5310")
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        Ui.OnDialog = Sub(d) Raise(d.Controls.OfType(Of DataGridView)().Single(), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        f.dt시작일자.Value = #2/1/2026#
        f.ed거래처명.Text = "가나"
        Raise(f.ed거래처명, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("5310-거래처원장 - (가나상사 - 02-123-4567)|10|1,000,000", f.Text & "|" & f.lb여신일수.Text & "|" & f.lb여신한도액.Text)
        ' 10 credit days: the 20,000 paid after 3-05 is taken off the 50,000 owed then.
        Assert.Equal("30,000|2026-02-01", f.lb수금예정액.Text & "|" & f.dt시작일자.Value.ToString("yyyy-MM-dd"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LedgerPreviewAndPrintDrawItsLines()
        Setup("5310")
        Post(cls전표종류.매입, #3/3/2026#, "S001", 30000, 30000)
        Dialog.EnsureDialog5310()
        Dim f As CustomerLedgerForm = Dialog.Dialog5310
        f.Show()
        Application.DoEvents()
        f.ed거래처명.Text = "다라물산=S001"
        f.btn검색.PerformClick()
        Dim pages As List(Of String) = MasterDataTests.PagesDrawn(f, f.UltraPrintDocument1, "current_row")
        Ui.ClickTool(f, "미리보기")
        Ui.ClickTool(f, "인쇄")
        Assert.Equal({"preview ", "printer "}.Select(Function(w) w & f.spread거래처원장.ActiveSheet.RowCount), pages.Distinct())
        Assert.Equal({"", "Print"}, Ui.Shown)
        f.Close()
    End Sub
End Class
