''' <summary>
''' 2510/2520 settlement reports, opened from the main window's tools, on vouchers posted
''' the way 2120 posts them, and the after-sales list by product.
''' </summary>
<Collection("db")>
Public Class ReportTests
    Private Shared ReadOnly 작업일 As Date = #3/15/2026#

    ' A fresh database with the schema's own chart of accounts, user "tester" with all rights on 2510,
    ' one partner, and a main window that takes tool clicks.
    Private Shared Function Start() As frmMain
        Ui.AutoClose()
        If Dialog.Dialog2510 IsNot Nothing Then Dialog.Dialog2510.Close() ' one test's report left open would hold the next
        TestDb.NewDatabase("t_rep")
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        TestDb.Scalar("SET SESSION sql_mode=''")
        g_작업환경.str날짜구분문자 = "'"
        Assert.True(g_작업환경.getDBConfig("test"))
        g_작업환경.작업자아이디 = "tester"
        g_작업환경.set작업일자(작업일)
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES ('tester', '2510', 'Y')")
        TestDb.Scalar("INSERT INTO " & cls거래처마스터.TBLNAME_거래처마스터 & " (거래처코드, 거래처명, 거래처구분, 폐기여부) VALUES ('C001', '가나상사', '2', 'N')")
        Dim main As New frmMain
        main.m_bDoEvents = True
        Return main
    End Function

    ''' <summary>
    ''' Posts a sale (or a voucher of 종류) with 10% VAT as 2120's 전표추가 does, 외상 on credit, 카드 by card and the
    ''' rest in cash; with a unit cost, one item line of 2 units.
    ''' </summary>
    Private Shared Sub Sale(ByVal d As Date, ByVal supply As Double, Optional ByVal cost As Double = 0, Optional ByVal 외상 As Double = 0, Optional ByVal 카드 As Double = 0, Optional ByVal 종류 As String = Nothing)
        Dim v As New cls전표("t")
        v.거래일자 = d : v.전표종류 = If(종류, cls전표종류.매출) : v.거래처코드 = "C001" : v.전표보조종류 = "1"
        v.공급가액 = supply : v.부가세 = supply / 10 : v.합계금액 = supply * 1.1 : v.외상금액 = 외상 : v.카드금액 = 카드 : v.현금금액 = supply * 1.1 - 외상 - 카드
        Dim a As New cls자동분개
        DbManager.beginTrans()
        v.전표번호 = cls전표.get신규전표번호("t", d)
        Assert.True(v.write전표레코드("t", v, DbManager.cls기록종류.추가))
        Assert.True(a.전표관련자료기록("t", v, True))
        Assert.True(a.거래처관련자료기록("t", v))
        If cost <> 0 Then
            ' The item grid: 상품코드, 현재고, 수량, 단가, 공급가, 부가세, 합계금액, 비고, 이전단가, 이전단가세액포함여부.
            Dim items As New FarPoint.Win.Spread.FpSpread
            items.Sheets.AddRange({New FarPoint.Win.Spread.SheetView})
            items.ActiveSheet.ColumnCount = 12 : items.ActiveSheet.RowCount = 1
            Dim cells() As Object = {"P1", 0, 2, supply / 2, supply, supply / 10, supply * 1.1, "", cost, "N"}
            For c As Integer = 0 To cells.Length - 1
                items.ActiveSheet.Cells(0, c).Text = CStr(cells(c))
            Next
            Assert.True(a.상품관련자료기록("t", v, items, 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, False))
        End If
        DbManager.commitTrans()
    End Sub

    Private Shared Function Cells(ByVal f As SettlementReportForm, ByVal row As Integer, ParamArray cols() As Integer) As String
        Return String.Join("|", cols.Select(Function(c) f.spread결산.ActiveSheet.Cells(row, c).Text))
    End Function

    ''' <summary>2510: the working day's sales, cash and balances beside the day before's and the change.</summary>
    <Fact>
    Public Sub DailyReportFillsForWorkingDateAgainstDayBefore()
        Dim main As frmMain = Start()
        Sale(#3/14/2026#, 30000)
        Sale(작업일, 50000)
        Sale(#3/16/2026#, 70000)
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        Assert.Empty(Ui.Shown)
        Assert.Equal("2510-일 결산보고서|2026-03-15|2026-03-15", f.Text & "|" & f.dt시작일자.Value.ToString("yyyy-MM-dd") & "|" & f.dt종료일자.Value.ToString("yyyy-MM-dd"))
        Assert.Equal("55,000|50,000|5,000", Cells(f, 1, 1, 2, 3))
        Assert.Equal("당일|전일", Cells(f, 5, 1, 2))
        Assert.Equal("50,000|30,000|20,000", Cells(f, 6, 1, 2, 3))
        Assert.Equal("55,000|33,000|22,000", Cells(f, 6, 5, 6, 7))
        Assert.Equal("88,000|33,000|55,000", Cells(f, 16, 1, 2, 3))
        f.Close()
    End Sub

    ''' <summary>
    ''' The new database's own chart carries a purchase and a sale into 3005's day sums (the VAT
    ''' paid and the cost of sales on their debit side) and into 2510's income and balance rows.
    ''' </summary>
    <Fact>
    Public Sub PurchaseAndSaleReachDaySumsAndReportOnTheNewChart()
        Dim main As frmMain = Start()
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES ('tester', '3005', 'Y')")
        Sale(작업일, 100000, 외상:=80000, 카드:=20000, 종류:=cls전표종류.매입)
        Sale(작업일, 60000, 20000, 외상:=36000)
        Ui.ClickTool(main, "3005")
        CType(Dialog.Dialog3005.Controls.Find("btn일괄처리", True)(0), Infragistics.Win.Misc.UltraButton).PerformClick()
        Assert.Equal({"일괄처리 작업이 정상적으로 완료되었습니다."}, Ui.Shown)
        Dialog.Dialog3005.Close()
        Dim 일계 As String = "SELECT 잔액 FROM " & cls계정일계.TBLNAME_계정일계 & " WHERE 계정코드=? AND 거래일자=? AND 자료종류='2'"
        Assert.Equal("10000|40000", CDbl(TestDb.Scalar(일계, cls계정코드.부가세대급금, 작업일)) & "|" & CDbl(TestDb.Scalar(일계, cls계정코드.상품매출원가, 작업일)))
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        Assert.Equal("60,000|40,000|20,000", Cells(f, 6, 1) & "|" & Cells(f, 7, 1) & "|" & Cells(f, 8, 1))
        ' With 기타당좌자산, 예수금 and 기타유동부채 ticked: 현금, 외상매출금, the VAT paid, 당좌자산, 재고자산 and
        ' 자산총계; 외상매입금, the VAT received, the card payable (미지급비용), 유동부채, 부채총계 and what is left.
        f.spread결산.ActiveSheet.Cells(22, 0).Value = True : f.spread결산.ActiveSheet.Cells(21, 4).Value = True : f.spread결산.ActiveSheet.Cells(23, 4).Value = True
        f.GetType.GetMethod("ToolbarsManager_ToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.ToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(f.ToolbarsManager.Tools("새로고치기"))})
        Dim col = Function(c As Integer, rows() As Integer) String.Join("|", rows.Select(Function(r) f.spread결산.ActiveSheet.Cells(r, c).Text))
        Assert.Equal("20,000|36,000|10,000|66,000|60,000|126,000", col(1, {16, 18, 22, 23, 24, 27}))
        Assert.Equal("80,000|6,000|20,000|106,000|106,000|20,000", col(5, {16, 21, 23, 24, 26, 27}))
        f.Close()
    End Sub

    ''' <summary>2520: the working month against the month before.</summary>
    <Fact>
    Public Sub MonthlyReportComparesWithMonthBefore()
        Dim main As frmMain = Start()
        Sale(#2/20/2026#, 10000)
        Sale(#3/2/2026#, 20000)
        Sale(작업일, 50000)
        Ui.ClickTool(main, "2520")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        Assert.Empty(Ui.Shown)
        Assert.Equal("2510-월 결산보고서|2026-03-01|2026-03-31", f.Text & "|" & f.dt시작일자.Value.ToString("yyyy-MM-dd") & "|" & f.dt종료일자.Value.ToString("yyyy-MM-dd"))
        Assert.Equal("당월|전월", Cells(f, 5, 1, 2))
        Assert.Equal("70,000|10,000|60,000", Cells(f, 6, 1, 2, 3))
        Assert.Equal("77,000|11,000|66,000", Cells(f, 6, 5, 6, 7))
        f.Close()
    End Sub

    ''' <summary>
    ''' 매출원가재계산 re-runs with the cost of goods rebuilt from the sold items' purchase price;
    ''' 새로고치기 re-runs with the rows the user ticked (예수금, the VAT received).
    ''' </summary>
    <Fact>
    Public Sub RefreshAndCostRecalculationRunTheReportAgain()
        Dim main As frmMain = Start()
        Sale(작업일, 50000, 15000)
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        Assert.Equal("0|50,000|0", Cells(f, 7, 1) & "|" & Cells(f, 8, 1) & "|" & Cells(f, 21, 5))
        Ui.ClickTool(f, "매출원가재계산")
        Assert.Equal("30,000|20,000", Cells(f, 7, 1) & "|" & Cells(f, 8, 1))
        ' 새로고치기 sits in the tool manager but on no toolbar, so it is raised as the manager raises it.
        f.spread결산.ActiveSheet.Cells(21, 4).Value = True
        f.GetType.GetMethod("ToolbarsManager_ToolClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.ToolbarsManager, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(f.ToolbarsManager.Tools("새로고치기"))})
        Assert.Equal("30,000|5,000|5,000", Cells(f, 7, 1) & "|" & Cells(f, 21, 5) & "|" & Cells(f, 24, 5))
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    ''' <summary>검색 runs the report for the day picked; 월간 for that day's month against the month before, 일간 back to a day.</summary>
    <Fact>
    Public Sub SearchAndDayMonthChoicesRunTheReportForThePickedDate()
        Dim main As frmMain = Start()
        Sale(#2/20/2026#, 10000)
        Sale(#3/2/2026#, 20000)
        Sale(작업일, 50000)
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        Dim shown As Func(Of String) = Function() f.dt시작일자.Value.ToString("yyyy-MM-dd") & "|" & f.dt종료일자.Value.ToString("yyyy-MM-dd") & "|" & Cells(f, 5, 1, 2) & "|" & Cells(f, 6, 1, 2)
        f.dt시작일자.Value = #3/2/2026#
        f.btn검색.PerformClick()
        Assert.Equal("2026-03-02|2026-03-02|당일|전일|20,000|0", shown())
        f.rb월.PerformClick()
        Assert.Equal("2026-03-01|2026-03-31|당월|전월|70,000|10,000", shown())
        f.dt시작일자.Value = #2/20/2026#
        f.rb일.PerformClick()
        Assert.Equal("2026-02-20|2026-02-20|당일|전일|10,000|0", shown())
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    ''' <summary>기간 runs the report from the start to the end date set, against the period before.</summary>
    <Fact>
    Public Sub PeriodChoiceSumsTheDaysFromStartToEnd()
        Dim main As frmMain = Start()
        Sale(#2/14/2026#, 10000)
        Sale(#3/14/2026#, 30000)
        Sale(작업일, 50000)
        Sale(#3/16/2026#, 70000)
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        f.rb기간.PerformClick()
        f.dt시작일자.Value = #3/14/2026#
        f.ed명칭.Text = "기"
        f.btn검색.PerformClick()
        Assert.Equal("2026-03-14|2026-03-15|당기|전기|80,000|10,000", f.dt시작일자.Value.ToString("yyyy-MM-dd") & "|" & f.dt종료일자.Value.ToString("yyyy-MM-dd") & "|" & Cells(f, 5, 1, 2) & "|" & Cells(f, 6, 1, 2))
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    ''' <summary>A period that starts on the 31st is compared with the period from the last day of the shorter month before.</summary>
    <Fact>
    Public Sub PeriodStartingOnThe31stAfterAShorterMonth()
        Dim main As frmMain = Start()
        Sale(#2/28/2026#, 10000)
        Sale(#3/31/2026#, 50000)
        Ui.ClickTool(main, "2510")
        Dim f As SettlementReportForm = Dialog.Dialog2510
        f.rb기간.PerformClick()
        f.dt시작일자.Value = #3/31/2026#
        f.dt종료일자.Value = #3/31/2026#
        f.btn검색.PerformClick()
        Assert.Empty(Ui.Shown)
        Assert.Equal("50,000|10,000", Cells(f, 6, 1, 2))
        f.Close()
    End Sub

    ''' <summary>The after-sales list by product shows a returned pre-shipment's return quantity on the return slip's row, not on the pre-shipment's.</summary>
    <Fact>
    Public Sub AfterSalesListShowsTheReturnOnTheReturnSlip()
        Start()
        Assert.True(New cls데이터테이블("t").alterTableAS관리대장_매출전표번호("t")) ' as the program's start patches it
        For Each r As Object() In {New Object() {#3/2/2026#, 1, 3}, New Object() {#3/9/2026#, 2, 1}}
            TestDb.Scalar("INSERT INTO " & cls매입매출장.TBLNAME_매입매출장 & " (거래일자, 전표번호, 전표종류, 거래처코드, 상품코드, 수량, 자료종류, 폐기여부) VALUES (?, ?, '9', 'C001', 'P1', ?, '0', 'N')", r)
        Next
        TestDb.Scalar("INSERT INTO " & clsAS관리대장.TBLNAME_AS관리대장 & " (접수번호, 처리방법, 선출고일자, 선출고전표번호, 환입일자, 환입전표번호) VALUES ('A1', '3', ?, 1, ?, 2)", #3/2/2026#, #3/9/2026#)
        Dim sp As New FarPoint.Win.Spread.FpSpread
        sp.Sheets.AddRange({New FarPoint.Win.Spread.SheetView})
        sp.ActiveSheet.ColumnCount = 12
        Dim fields(11) As String
        fields(0) = "거래일자"
        Assert.True(New cls매입매출장("t").loadSpread상품별AS내역(sp, fields, 12, New cls매입매출장검색조건))
        Assert.Equal("3|,|1", String.Join(",", Enumerable.Range(0, 2).Select(Function(r) sp.ActiveSheet.Cells(r, 10).Text & "|" & sp.ActiveSheet.Cells(r, 11).Text)))
    End Sub

End Class
