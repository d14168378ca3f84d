''' <summary>
''' The cash voucher screen 2110 opened from 2100's 신규 popup (입금/출금), 수정 and 조회,
''' and the tax invoice screen 2106 opened by 2100's 계산서 tool.
''' </summary>
<Collection("db")>
Public Class CashVoucherTests
    ''' <summary>
    ''' Setup creates this partner, and Cash finds it by the prefix "한빛".
    ''' </summary>
    Private Const 거래처 As String = "한빛상사"

    ' A fresh database with a user who has every right on 2100, one partner and one bank account.
    Private Sub Setup()
        ' frmMain is created once and kept across tests.
        If dlgMain Is Nothing Then dlgMain = New frmMain
        ' Forms left by an earlier test are disposed. ToList copies the collection, since
        ' disposing changes OpenForms.
        For Each old As Form In Application.OpenForms.Cast(Of Form)().ToList() : old.Dispose() : Next
        ' Cleared so that EnsureDialog2100 builds a new 2100 against the fresh database.
        Dialog.Dialog2100 = Nothing
        TestDb.NewDatabase("t_cash")
        ' The Korean culture gives the grouped amounts the asserts expect, such as "7,000" and
        ' "11,000".
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        g_작업환경.str날짜구분문자 = "'"
        Assert.True(g_작업환경.getDBConfig("test"))
        g_작업환경.b단일계좌사용 = True : g_작업환경.b단일카드사용 = True
        g_작업환경.작업자아이디 = "tester"
        g_작업환경.set작업일자(Date.Today)
        ' Gives tester every right on screen 2100 only.
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES ('tester', '2100', 'Y')")
        Dim c As New cls거래처마스터("")
        c.initAll()
        c.거래처명 = 거래처 : c.상호 = 거래처 : c.거래처구분 = cls거래처구분.매입매출처
        ' The partner goes through the program's own record write, not raw SQL.
        Assert.True(c.write거래처마스터레코드(c, DbManager.cls기록종류.추가))
        TestDb.Scalar("INSERT INTO " & cls은행.TBLNAME_은행 & " (은행코드, 은행명) VALUES ('01', '한국은행')")
        ' This single account, 111-222, is the one Cash picks at index 1 of cb계좌번호.
        TestDb.Scalar("INSERT INTO " & cls은행계좌.TBLNAME_은행계좌 & " (은행코드, 계좌번호, 계좌명) VALUES ('01', '111-222', '보통')")
        g_작업환경.load계좌리스트fromServer("test")
        Ui.AutoClose(DialogResult.OK)
        Dialog.EnsureDialog2100()
        Dialog.Dialog2100.Show()
        Application.DoEvents()
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ' Opens 2110 through a 2100 tool; fills in what is given (partner by search, "" for none) and saves.
    Private Function Cash(ByVal tool As String, ByVal 거래처명 As String, ByVal 계정 As String, ByVal 금액 As String, ByVal 은행금액 As String) As CashVoucherForm
        Ui.ClickTool(Dialog.Dialog2100, tool)
        ' The voucher the tool just opened is taken as the last CashVoucherForm in OpenForms.
        Dim v = Application.OpenForms.OfType(Of CashVoucherForm)().Last()
        Application.DoEvents()
        Assert.False(v.m_b오류발생)
        If 거래처명 <> "" Then
            Dim cb = Ctl(Of ComboBox)(v, "cb거래처코드")
            cb.Text = 거래처명
            ' Simulates Enter through the protected OnKeyDown, which runs the partner search on
            ' the typed prefix. "한빛" then resolves to 한빛상사.
            cb.GetType.GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cb, New Object() {New KeyEventArgs(Keys.Enter)})
        End If
        If 계정 <> "" Then Ctl(Of ComboBox)(v, "cb계정과목").SelectedItem = 계정
        Ctl(Of TextBox)(v, "ed적요").Text = tool
        Ctl(Of TextBox)(v, "ed금액").Text = 금액
        Ctl(Of TextBox)(v, "ed은행금액").Text = 은행금액
        ' An account is chosen only when the bank amount is not "0"; the refusal test relies on
        ' leaving it unset.
        If 은행금액 <> "0" Then Ctl(Of ComboBox)(v, "cb계좌번호").SelectedIndex = 1
        Ctl(Of Button)(v, "btn저장").PerformClick()
        Application.DoEvents()
        Return v
    End Function

    Private Shared Function Ledger(ByVal 종류 As String) As String
        ' Builds code:debit/credit pairs, ordered by account code and truncated by DIV 1, for the
        ' live rows of one voucher type. For example, "보예:2000/0,외출:0/5000,현금:3000/0".
        Dim t = CType(TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT(계정코드, ':', 차변금액 DIV 1, '/', 대변금액 DIV 1) ORDER BY 계정코드) FROM " & cls계정원장.TBLNAME_계정원장 & " WHERE 전표종류=? AND 폐기여부='N'", 종류), Object)
        Return CStr(t)
    End Function

    <Fact>
    Public Sub NewReceiptAndPaymentFromTheListArePostedAndListed()
        Setup()
        ' Of the 5000 total, 2000 goes to the bank, so cash is 5000 − 2000 = 3000, as the next
        ' asserts show.
        Dim v = Cash("입금전표", "한빛", "외상매출금=외출", "5000", "2000")
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("오류"))
        ' A voucher that saves closes its form.
        Assert.False(v.Visible)
        Assert.Equal("한빛상사|외출|5000|3000|2000|111-222", CStr(TestDb.Scalar("SELECT CONCAT_WS('|', m.거래처명, 전표.계정코드, 합계금액 DIV 1, 현금금액 DIV 1, 은행금액 DIV 1, 계좌번호) FROM " & cls전표.TBLNAME_전표 & " 전표 JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " m ON m.거래처코드=전표.거래처코드 WHERE 전표종류=?", cls전표종류.입금)))
        Assert.Equal("보예:2000/0,외출:0/5000,현금:3000/0", Ledger(cls전표종류.입금))
        Assert.Equal(5000.0, CDbl(TestDb.Scalar("SELECT 외상매출대변 FROM " & cls거래처원장.TBLNAME_거래처원장)))
        Assert.Equal(2000.0, CDbl(TestDb.Scalar("SELECT 입금액 FROM " & cls은행계좌내역.TBLNAME_계좌내역)))
        ' A payment needs no partner: cash only, posted against the chosen expense.
        Cash("출금전표", "", "운반비=운반", "1000", "0")
        ' A payment with no partner stores an empty partner code.
        Assert.Equal("", CStr(TestDb.Scalar("SELECT 거래처코드 FROM " & cls전표.TBLNAME_전표 & " WHERE 전표종류=?", cls전표종류.출금)))
        Assert.Equal("운반:1000/0,현금:0/1000", Ledger(cls전표종류.출금))
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(Dialog.Dialog2100, "spread전표리스트").ActiveSheet
        ' Column 11 of the list holds the voucher type, in the order the vouchers were entered.
        Assert.Equal("입금전표|출금전표", sh.Cells(0, 11).Text & "|" & sh.Cells(1, 11).Text)
    End Sub

    <Fact>
    Public Sub EditChangesTheAmountAndViewIsReadOnly()
        Setup()
        Cash("입금전표", "한빛", "외상매출금=외출", "5000", "0")
        Ui.ClickTool(Dialog.Dialog2100, "수정")
        Dim v = Application.OpenForms.OfType(Of CashVoucherForm)().Last()
        Application.DoEvents()
        Ctl(Of TextBox)(v, "ed금액").Text = "7000"
        Ctl(Of Button)(v, "btn저장").PerformClick()
        Application.DoEvents()
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("오류"))
        ' Editing keeps voucher number 1 and leaves a single live row carrying the new total.
        Assert.Equal("1|7000", CStr(TestDb.Scalar("SELECT CONCAT(전표번호, '|', 합계금액 DIV 1) FROM " & cls전표.TBLNAME_전표 & " WHERE 폐기여부='N'")))
        Assert.Equal("외출:0/7000,현금:7000/0", Ledger(cls전표종류.입금))
        Assert.Equal(7000.0, CDbl(TestDb.Scalar("SELECT 외상매출대변 FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 폐기여부='N'")))
        Ui.ClickTool(Dialog.Dialog2100, "조회")
        v = Application.OpenForms.OfType(Of CashVoucherForm)().Last()
        Application.DoEvents()
        Assert.Equal("7,000", Ctl(Of TextBox)(v, "ed금액").Text)
        ' Or is False only when both the amount box and the save button are disabled.
        Assert.False(Ctl(Of TextBox)(v, "ed금액").Enabled Or Ctl(Of Button)(v, "btn저장").Enabled)
        Assert.True(Ctl(Of Button)(v, "btn닫기").Enabled)
        v.Close()
    End Sub

    <Fact>
    Public Sub VoucherWithoutAccountOrBankAccountIsRefused()
        Setup()
        ' No partner and no account, so save must refuse with the account message.
        Dim v = Cash("입금전표", "", "", "1000", "0")
        Assert.Contains("계정과목이 지정되지 않았습니다.", Ui.Shown)
        Ctl(Of ComboBox)(v, "cb계정과목").SelectedItem = "미수금=미수"
        Ctl(Of TextBox)(v, "ed은행금액").Text = "500"
        Ctl(Of Button)(v, "btn저장").PerformClick()
        Assert.Contains("은행계좌가 지정되지 않았습니다.", Ui.Shown)
        ' Neither refused save wrote a voucher, and the form stays open for correction.
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls전표.TBLNAME_전표)))
        Assert.True(v.Visible)
        v.Close()
    End Sub

    <Fact>
    Public Sub TaxInvoiceOfASaleIsPrintedAndMarked()
        Setup()
        g_작업환경.패치_전표_명세서출력여부 = True
        Dim s As New cls전표("")
        s.거래일자 = Date.Today : s.전표종류 = cls전표종류.매출 : s.전표보조종류 = "1"
        s.거래처코드 = CStr(TestDb.Scalar("SELECT 거래처코드 FROM " & cls거래처마스터.TBLNAME_거래처마스터))
        s.공급가액 = 10000 : s.부가세 = 1000 : s.합계금액 = 11000 : s.현금금액 = 11000
        Assert.True(s.write전표레코드("test", s, DbManager.cls기록종류.추가))
        ' The search loads the new sale into the list, where the 계산서 tool then finds it.
        Ctl(Of Infragistics.Win.Misc.UltraButton)(Dialog.Dialog2100, "btn검색").PerformClick()
        Dim shown As String = ""
        ' When the tax invoice dialog opens, this reads its labels and prints. The tool call
        ' returns after the dialog has been handled.
        Ui.OnDialog = Sub(d)
                          If TypeOf d Is TaxInvoiceForm Then
                              shown = String.Join("", d.Controls.OfType(Of Label)().Select(Function(l) l.Text))
                              Ctl(Of Button)(d, "btn인쇄").PerformClick()
                          End If
                      End Sub
        Ui.ClickTool(Dialog.Dialog2100, "계산서")
        Assert.Contains("상호: " & 거래처, shown)
        Assert.Contains("합계금액: 11,000", shown)
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("오류"))
        Assert.Equal("Y", CStr(TestDb.Scalar("SELECT 계산서출력여부 FROM " & cls전표.TBLNAME_전표)))
        ' The list's check cell for the sale in column 1 now reads True.
        Assert.Equal("True", Ctl(Of FarPoint.Win.Spread.FpSpread)(Dialog.Dialog2100, "spread전표리스트").ActiveSheet.Cells(0, 1).Formula)
    End Sub
End Class
