Imports System.Reflection

''' <summary>
''' The voucher screens 2100 (list), 2120 (매입/매출 voucher), 2101, 2105 and 2030,
''' opened as the main window opens them and driven through their tools, editors and grids.
''' </summary>
<Collection("db")>
Public Class VoucherTests
    ''' <summary>
    ''' Setup writes the partner under this name. NewVoucher types only "한빛" and Enter, so the combo
    ''' must resolve that prefix to it.
    ''' </summary>
    Private Const 거래처 As String = "한빛상사"

    ' A fresh database with a user who has every right, one partner (매입매출처), two products,
    ' one bank account and one card.
    Private Sub Setup()
        ' dlgMain is made once and kept across tests. The 2030 tests call launch2030 on it by
        ' reflection.
        If dlgMain Is Nothing Then dlgMain = New frmMain
        ' The open forms are copied with ToList before disposing, because disposing a form removes
        ' it from Application.OpenForms during the loop.
        For Each old As Form In Application.OpenForms.Cast(Of Form)().ToList() : old.Dispose() : Next
        ' The shared screen references are cleared, so a screen from a previous test is not reused
        ' on the new database.
        Dialog.Dialog2100 = Nothing : Dialog.Dialog2101 = Nothing
        TestDb.NewDatabase("t_vou")
        ' The ko-KR culture fixes formatting the assertions rely on, such as "3,000" and the date
        ' from ToShortDateString in the list.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        g_작업환경.str날짜구분문자 = "'"
        Assert.True(g_작업환경.getDBConfig("test"))
        ' Single account and card use is on here. SetupSplit turns both off.
        g_작업환경.b단일계좌사용 = True : g_작업환경.b단일카드사용 = True
        g_작업환경.작업자아이디 = "tester"
        g_작업환경.set작업일자(Date.Today)
        ' The user "tester" gets 모든권한 'Y' on each of the seven screens these tests open.
        For Each scr As String In New String() {"2100", "2120", "2030", "2101", "2105", "5310", "6100"}
            TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES (?, ?, 'Y')", "tester", scr)
        Next
        Dim c As New cls거래처마스터("")
        c.initAll()
        ' The partner is written through the program's own class as 매입매출처, and both the 매출전표 and
        ' 매입전표 tests use it.
        c.거래처명 = 거래처 : c.상호 = 거래처 : c.거래처구분 = cls거래처구분.매입매출처
        Assert.True(c.write거래처마스터레코드(c, DbManager.cls기록종류.추가))
        For Each p As String() In New String()() {New String() {"P001", "볼펜"}, New String() {"P002", "공책"}}
            Dim s As New cls상품마스터("")
            ' Two products, P001 볼펜 and P002 공책, have no classification and 상품단종여부 "N".
            s.상품코드 = p(0) : s.상품명 = p(1) : s.상품분류코드 = "" : s.상품단종여부 = "N"
            Assert.True(s.write상품마스터레코드(s, DbManager.cls기록종류.추가))
        Next
        TestDb.Scalar("INSERT INTO " & cls은행.TBLNAME_은행 & " (은행코드, 은행명) VALUES ('01', '한국은행')")
        TestDb.Scalar("INSERT INTO " & cls은행계좌.TBLNAME_은행계좌 & " (은행코드, 계좌번호, 계좌명) VALUES ('01', '111-222', '보통')")
        ' There are two cards: 9999 with 카드구분 '2' and fee rate 3, and 8888 with '1' and rate 0.
        ' SplitAmount notes that the first card row is the 구매 card.
        TestDb.Scalar("INSERT INTO " & cls신용카드.TBLNAME_신용카드 & " (카드구분, 카드번호, 카드명, 거래은행코드, 카드수수료율) VALUES ('2', '9999', '가맹점', '01', 3), ('1', '8888', '법인카드', '01', 0)")
        ' The account and card rows were inserted with SQL, bypassing the program, so its cached
        ' lists are loaded again from the server.
        g_작업환경.load계좌리스트fromServer("test")
        g_작업환경.load카드리스트fromServer("test")
        Ui.AutoClose(DialogResult.OK)
    End Sub

    Private Function Open2100() As SalesSlipForm
        Dialog.EnsureDialog2100()
        Dialog.Dialog2100.Show()
        Application.DoEvents()
        ' The flag is asserted, so a load error in 2100 fails here and not in a later step.
        Assert.False(Dialog.Dialog2100.m_b오류발생)
        Return Dialog.Dialog2100
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        ' Find searches all descendants and the first match is taken. When nothing matches, Find
        ' returns an empty array and indexing it throws.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Key(ByVal c As Control, ByVal k As Keys)
        Raise(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ' Calls a control's protected On... method, as the control does when the user acts on it.
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' The method is looked up by exact parameter type e.GetType. The event args passed must
        ' therefore be of the very type the On method declares.
        c.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(c, New Object() {e})
    End Sub

    ' Types text into a grid cell and ends the edit, as a user does.
    Private Shared Sub EditCell(ByVal sp As FarPoint.Win.Spread.FpSpread, ByVal r As Integer, ByVal c As Integer, ByVal text As String)
        sp.ActiveSheet.SetActiveCell(r, c)
        sp.ActiveSheet.Cells(r, c).Text = text
        ' A VB event named EditModeOff has a private backing field EditModeOffEvent holding its
        ' handlers. Invoking it runs what the screen does when a user leaves the cell, and it
        ' needs at least one handler to be attached.
        Dim ev = CType(GetType(FarPoint.Win.Spread.FpSpread).GetField("EditModeOffEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sp), EventHandler)
        ev.Invoke(sp, EventArgs.Empty)
    End Sub

    Private Shared Function Last2120() As SalesPurchaseVoucherForm
        ' The 2120 form last in Application.OpenForms is taken, that is, the one opened most
        ' recently.
        Return Application.OpenForms.OfType(Of SalesPurchaseVoucherForm)().Last()
    End Function

    ' From 2100's 신규 tool: a partner, two items, and the payment split; then the save button.
    Private Function NewVoucher(ByVal f As SalesSlipForm, ByVal 종류 As String, ByVal 저장 As String, Optional ByVal 은행 As Boolean = True, Optional ByVal 결제 As Action(Of SalesPurchaseVoucherForm) = Nothing) As SalesPurchaseVoucherForm
        Ui.OnDialog = Sub(d)
                          ' Error windows have their text boxes joined into Shown. A
                          ' ProductSearchForm is answered by double-clicking row 0, so a typed
                          ' product name takes the first match.
                          If d.Text.Contains("오류") Then Ui.Shown.Add(String.Join("/", d.Controls.OfType(Of TextBox)().Select(Function(t) t.Text)))
                          If TypeOf d Is ProductSearchForm Then Raise(d.Controls.OfType(Of DataGridView)().First(), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
                      End Sub
        ' 종류 is the tool key on 2100: "매출전표", "매입전표" and so on.
        Ui.ClickTool(f, 종류)
        Dim v = Last2120()
        Application.DoEvents()
        Dim cb = Ctl(Of ComboBox)(v, "cb거래처코드")
        cb.Text = "한빛"
        Key(cb, Keys.Enter)
        Dim sp = Ctl(Of FarPoint.Win.Spread.FpSpread)(v, "spread매입매출장")
        EditCell(sp, 0, 5, "볼펜") : EditCell(sp, 0, 10, "2") : EditCell(sp, 0, 11, "1000")
        ' A second row is added only when the sheet does not already have one.
        If sp.ActiveSheet.RowCount < 2 Then sp.ActiveSheet.AddRows(1, 1)
        EditCell(sp, 1, 5, "공책") : EditCell(sp, 1, 10, "3") : EditCell(sp, 1, 11, "2000")
        If 결제 IsNot Nothing Then
            결제(v)
        ElseIf 은행 Then
            ' The amounts differ so each book identifies its source: 2000 to the account, 3000 to
            ' the card (2030 lists "3,000") and 1000 cash (현금금액).
            Ctl(Of ComboBox)(v, "cb계좌번호").SelectedIndex = 1
            Ctl(Of TextBox)(v, "ed은행금액").Text = "2000"
            Ctl(Of ComboBox)(v, "cb카드번호").SelectedIndex = 1
            Ctl(Of TextBox)(v, "ed카드금액").Text = "3000"
            Ctl(Of TextBox)(v, "ed현금금액").Text = "1000"
        End If
        ' 저장 names the button, btn저장후닫기 or btn저장후계속. The latter leaves the voucher open.
        Ctl(Of Button)(v, 저장).PerformClick()
        Application.DoEvents()
        Return v
    End Function

    Private Shared Function Count(ByVal tbl As String, ByVal 종류 As String) As Integer
        ' Counts the rows of one 전표종류 that are not discarded, in any table with those two columns.
        ' Discarded rows stay in the table but are not counted.
        Return CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & tbl & " WHERE 전표종류=? AND 폐기여부='N'", 종류))
    End Function

    <Fact>
    Public Sub NewSaleFromListIsPostedAndListed()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("합계금액=0") Or m.Contains("오류"))
        Assert.Equal(1, Count(cls전표.TBLNAME_전표, cls전표종류.매출))
        ' The supply amount is 2 × 1000 + 3 × 2000 = 8000.
        Assert.Equal(8000.0, CDbl(TestDb.Scalar("SELECT 공급가액 FROM " & cls전표.TBLNAME_전표)))
        Assert.Equal(2, Count(cls매입매출장.TBLNAME_매입매출장, cls전표종류.매출))
        Assert.True(Count(cls계정원장.TBLNAME_계정원장, cls전표종류.매출) > 0)
        Assert.True(Count(cls거래처원장.TBLNAME_거래처원장, cls전표종류.매출) > 0)
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls은행계좌내역.TBLNAME_계좌내역)))
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls카드내역.TBLNAME_카드내역)))
        ' Selling two P001 leaves stock -2 in 재고구분 '4'.
        Assert.Equal(-2.0, CDbl(TestDb.Scalar("SELECT 상품현재고 FROM " & cls상품현재고.TBLNAME_상품현재고 & " WHERE 상품코드='P001' AND 재고구분='4'")))
        Assert.Equal(1000.0, CDbl(TestDb.Scalar("SELECT 현금금액 FROM " & cls전표.TBLNAME_전표)))
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread전표리스트").ActiveSheet
        ' The list has one row, with the voucher number 1 in column 8 and today's date in column
        ' 6.
        Assert.Equal("1/" & Date.Today.ToShortDateString, String.Join("|", Enumerable.Range(0, sh.RowCount).Select(Function(r) sh.Cells(r, 8).Text & "/" & sh.Cells(r, 6).Text)))
    End Sub

    <Fact>
    Public Sub TheRowActiveAfterASearchIsTheOneShownSelectedAnd조회OpensIt()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        NewVoucher(f, "매출전표", "btn저장후닫기")
        Dim sp = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread전표리스트")
        Dim grid = sp.Controls.OfType(Of DataGridView)().Single()
        ' The user shows 세액, clicks the second voucher's 세액 cell, hides the column again and searches.
        Ctl(Of CheckBox)(f, "chk세액").Checked = True
        sp.Refresh()
        grid.CurrentCell = grid(SalesSlipForm.COL_LIST.세액, 1)
        Ctl(Of CheckBox)(f, "chk세액").Checked = False
        Ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        ' After the search, the active row stays row 1 and the grid's current cell is on that same
        ' row.
        Assert.Equal("1 1", sp.ActiveSheet.ActiveRowIndex & " " & grid.CurrentCellAddress.Y) ' active, and the row the grid highlights
        Ui.ClickTool(f, "조회")
        ' 조회 opens the voucher whose number is in column 8 of the active row.
        Assert.Equal(sp.ActiveSheet.Cells(1, 8).Text, Ctl(Of TextBox)(Last2120(), "ed전표번호").Text)
        Last2120().Close()
        ' Opened again, the screen highlights a row and 조회 opens that row's voucher.
        f.Dispose() : Dialog.Dialog2100 = Nothing
        f = Open2100()
        sp = Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread전표리스트")
        grid = sp.Controls.OfType(Of DataGridView)().Single()
        Dim row As Integer = grid.CurrentCellAddress.Y
        Assert.Equal(sp.ActiveSheet.ActiveRowIndex, row)
        Ui.ClickTool(f, "조회")
        Assert.Equal(sp.ActiveSheet.Cells(row, 8).Text, Ctl(Of TextBox)(Last2120(), "ed전표번호").Text)
        Last2120().Close()
    End Sub

    <Fact>
    Public Sub NewPurchaseSavedAndContinuedRaisesStockAndBuyingPrice()
        Setup()
        Dim v = NewVoucher(Open2100(), "매입전표", "btn저장후계속")
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("합계금액=0") Or m.Contains("오류"))
        Assert.Equal(1, Count(cls전표.TBLNAME_전표, cls전표종류.매입))
        ' Buying three P002 raises stock to 3 and records 2000 as its buying price. The 2000 bank
        ' amount is booked as a withdrawal.
        Assert.Equal(3.0, CDbl(TestDb.Scalar("SELECT 상품현재고 FROM " & cls상품현재고.TBLNAME_상품현재고 & " WHERE 상품코드='P002' AND 재고구분='4'")))
        Assert.Equal(2000.0, CDbl(TestDb.Scalar("SELECT 매입가격 FROM " & cls상품매입가격.TBLNAME_상품매입가격 & " WHERE 상품코드='P002'")))
        Assert.Equal(2000.0, CDbl(TestDb.Scalar("SELECT 출금액 FROM " & cls은행계좌내역.TBLNAME_계좌내역)))
        ' 저장후계속 leaves the voucher window open.
        Assert.True(v.Visible)
        v.Close()
    End Sub

    <Fact>
    Public Sub SaveWithoutPartnerOrItemsPostsNothing()
        Setup()
        Dim f = Open2100()
        Ui.ClickTool(f, "매출전표")
        Dim v = Last2120()
        Ctl(Of Button)(v, "btn저장후닫기").PerformClick()
        ' Without a partner the save stops with a message.
        Assert.Contains("거래처가 지정되지 않았습니다", Ui.Shown)
        ' The second save's question is answered No, and with 합계금액=0 nothing is posted.
        Ui.Reply = DialogResult.No
        Dim cb = Ctl(Of ComboBox)(v, "cb거래처코드")
        cb.Text = "한빛"
        Key(cb, Keys.Enter)
        Ctl(Of Button)(v, "btn저장후닫기").PerformClick()
        Application.DoEvents()
        Assert.Contains(Ui.Shown, Function(m) m.StartsWith("합계금액=0"))
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls전표.TBLNAME_전표)))
        v.Close()
    End Sub
    <Fact>
    Public Sub SearchByKeywordWithAndWithoutItemsThenDiscard()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        Ctl(Of TextBox)(f, "sed검색어").Text = "공책"
        Ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        ' The keyword "공책" is only an item name, so without 품목검색 no voucher matches. With it, one
        ' voucher and its two items appear.
        Assert.Equal(0, Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread전표리스트").ActiveSheet.RowCount)
        Ctl(Of CheckBox)(f, "chk품목검색").Checked = True
        Ctl(Of Infragistics.Win.Misc.UltraButton)(f, "btn검색").PerformClick()
        Assert.Equal(1, Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread전표리스트").ActiveSheet.RowCount)
        Assert.Equal(2, Ctl(Of FarPoint.Win.Spread.FpSpread)(f, "spread상품리스트").ActiveSheet.RowCount)
        Ui.Reply = DialogResult.Yes
        ' Yes confirms 폐기. The voucher, its lines and its ledger rows are then no longer counted
        ' as active.
        Ui.ClickTool(f, "폐기")
        Assert.Equal(0, Count(cls전표.TBLNAME_전표, cls전표종류.매출))
        Assert.Equal(0, Count(cls매입매출장.TBLNAME_매입매출장, cls전표종류.매출))
        Assert.Equal(0, Count(cls거래처원장.TBLNAME_거래처원장, cls전표종류.매출))
    End Sub
    ' A product picked on a line without a quantity gets quantity 1 and that line's amounts.
    <Fact>
    Public Sub AProductPickedOnALineWithoutQuantityIsPricedForOne()
        Setup()
        TestDb.Scalar("UPDATE " & cls상품마스터.TBLNAME_상품마스터 & " SET 상품소매출가격=1000 WHERE 상품코드='P001'")
        Ui.OnDialog = Sub(d) If TypeOf d Is ProductSearchForm Then Raise(d.Controls.OfType(Of DataGridView)().First(), "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 0))
        Ui.ClickTool(Open2100(), "매출전표")
        Dim v = Last2120()
        Application.DoEvents()
        Dim sp = Ctl(Of FarPoint.Win.Spread.FpSpread)(v, "spread매입매출장")
        EditCell(sp, 0, 5, "볼펜")
        ' A line with only a product gets quantity 1, and its column 13 shows 1 × 1000 = "1,000".
        Assert.Equal("볼펜|1|1,000", String.Join("|", {5, 10, 13}.Select(Function(c) sp.ActiveSheet.Cells(0, c).Text)))
        v.Close()
    End Sub
    <Fact>
    Public Sub EditRepostsViewIsReadOnlyAndPreEditOpens()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        Ui.ClickTool(f, "수정")
        Dim v = Last2120()
        Application.DoEvents()
        EditCell(Ctl(Of FarPoint.Win.Spread.FpSpread)(v, "spread매입매출장"), 0, 10, "5")
        Ctl(Of Button)(v, "btn저장후닫기").PerformClick()
        Application.DoEvents()
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("오류"))
        Assert.Equal(1, Count(cls전표.TBLNAME_전표, cls전표종류.매출))
        Assert.Equal(11000.0, CDbl(TestDb.Scalar("SELECT 공급가액 FROM " & cls전표.TBLNAME_전표 & " WHERE 폐기여부='N'")))
        Assert.Equal(-5.0, CDbl(TestDb.Scalar("SELECT 상품현재고 FROM " & cls상품현재고.TBLNAME_상품현재고 & " WHERE 상품코드='P001' AND 재고구분='4'")))
        Assert.Equal(2, Count(cls매입매출장.TBLNAME_매입매출장, cls전표종류.매출))
        ' The old voucher is kept, discarded, under a negative number that the new one links to.
        Assert.Equal(-1, CInt(TestDb.Scalar("SELECT 이전전표번호 FROM " & cls전표.TBLNAME_전표 & " WHERE 폐기여부='N'")))
        Assert.Equal(8000.0, CDbl(TestDb.Scalar("SELECT 공급가액 FROM " & cls전표.TBLNAME_전표 & " WHERE 전표번호=-1 AND 폐기여부='Y'")))
        Ui.ClickTool(f, "조회")
        v = Last2120()
        Application.DoEvents()
        ' A voucher opened by 조회 cannot be saved.
        Assert.False(Ctl(Of Button)(v, "btn저장후닫기").Enabled)
        ' The viewed voucher's own 수정전전표 tool shows the voucher as it was before the edit.
        Dim 수정전 As String = ""
        Ui.OnDialog = Sub(d) If TypeOf d Is SalesPurchaseVoucherForm Then 수정전 &= d.Text & "/" & Ctl(Of FarPoint.Win.Spread.FpSpread)(d, "spread매입매출장").ActiveSheet.Cells(0, 10).Text
        Assert.True(v.ToolbarsManager.Tools("수정전전표").SharedProps.Enabled) ' Mono's PerformClick clicks a disabled tool all the same
        Ui.ClickTool(v, "수정전전표")
        Assert.Equal("2120-매출전표 조회 (한빛상사)/2", 수정전)
        v.Close()
        Ui.ClickTool(f, "수정전전표")
        v = Last2120()
        Application.DoEvents()
        ' 2100's own 수정전전표 tool opens the old voucher non-modally, also showing quantity 2.
        Assert.Equal("2", Ctl(Of FarPoint.Win.Spread.FpSpread)(v, "spread매입매출장").ActiveSheet.Cells(0, 10).Text)
        v.Close()
    End Sub
    ''' <summary>조회 loads the voucher's items with the product master in the main database too.</summary>
    <Fact>
    Public Sub ViewLoadsTheItemsWithTheProductMasterInTheMainDatabase()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        ' Finally sets the flag back to True whether or not the assertions pass, since later tests
        ' run in the same process.
        g_작업환경.DB분리여부_상품마스터 = False
        Try
            Ui.ClickTool(f, "조회")
            Application.DoEvents()
            Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(Last2120(), "spread매입매출장").ActiveSheet
            Assert.Equal("볼펜/2", sh.Cells(0, 5).Text & "/" & sh.Cells(0, 10).Text)
        Finally
            g_작업환경.DB분리여부_상품마스터 = True
        End Try
        Last2120().Close()
    End Sub

    ' Clicks a check box cell of a grid, as a user does.
    Private Shared Sub ClickCheck(ByVal sp As FarPoint.Win.Spread.FpSpread, ByVal r As Integer, ByVal c As Integer)
        ' The FpSpread's private Toggle(row, column) is called, as a click on a check box cell
        ' calls it.
        GetType(FarPoint.Win.Spread.FpSpread).GetMethod("Toggle", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sp, New Object() {r, c})
    End Sub

    <Fact>
    Public Sub CardSalesDepositedCancelledDiscardedAndRestoredIn2030()
        Setup()
        NewVoucher(Open2100(), "매출전표", "btn저장후닫기")
        Dim 카드 = "SELECT 입출금여부, 폐기여부 FROM " & cls카드내역.TBLNAME_카드내역
        ' The main window's tools call launch<key> (it has no 2030 tool yet), as ToolClick does.
        GetType(frmMain).GetMethod("launch2030", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlgMain, Nothing)
        Application.DoEvents()
        Dim d = Dialog.Dialog2030
        Dim sp = Ctl(Of FarPoint.Win.Spread.FpSpread)(d, "spread카드매출리스트")
        Assert.Equal(1, sp.ActiveSheet.RowCount)
        ' The card line shows the 3000 card amount from NewVoucher.
        Assert.Equal("3,000", sp.ActiveSheet.Cells(0, 7).Text)
        ClickCheck(sp, 0, 0)
        Dim tb = Ctl(Of ToolBar)(d, "ToolBar1")
        ' The 일괄처리 button is found by its tag and raised through OnButtonClick, as a toolbar click
        ' raises it.
        Raise(tb, "OnButtonClick", New ToolBarButtonClickEventArgs(tb.Buttons.Cast(Of ToolBarButton).First(Function(b) CStr(b.Tag) = "일괄처리")))
        Assert.Equal(1, Count(cls전표.TBLNAME_전표, cls전표종류.입금))
        ' Replacing 폐기여부 with the literal 'Y' leaves 입출금여부 as the first column, the one
        ' ExecuteScalar returns. After the run it is "Y".
        Assert.Equal("Y", CStr(TestDb.Scalar(카드.Replace("폐기여부", "'Y'"))))
        ' A deposited line leaves the list. chk전체 brings it back, and checking it again with Yes
        ' cancels the deposit.
        Assert.Equal(0, sp.ActiveSheet.RowCount)
        Ctl(Of CheckBox)(d, "chk전체").Checked = True
        Ui.Reply = DialogResult.Yes
        ClickCheck(sp, 0, 0)
        Assert.Contains(Ui.Shown, Function(m) m.Contains("입금을 취소"))
        Assert.Equal(0, Count(cls전표.TBLNAME_전표, cls전표종류.입금))
        ' Removing ", 폐기여부" selects only 입출금여부, which is back to "N".
        Assert.Equal("N", CStr(TestDb.Scalar(카드.Replace(", 폐기여부", ""))))
        ' The grid keeps the row's old state until it is searched again.
        ClickCheck(sp, 0, 1)
        ' The grid still shows the row as deposited, so 폐기 is refused until the search below
        ' refreshes it.
        Assert.Contains(Ui.Shown, Function(m) m.StartsWith("입금된 자료는 직접 폐기할 수 없으므로"))
        Ctl(Of Infragistics.Win.Misc.UltraButton)(d, "btn검색").PerformClick()
        ClickCheck(sp, 0, 1)
        ' Removing "입출금여부, " selects only 폐기여부: "Y" after the discard, and "N" after the restore
        ' under chk폐기.
        Assert.Equal("Y", CStr(TestDb.Scalar(카드.Replace("입출금여부, ", ""))))
        Ctl(Of CheckBox)(d, "chk폐기").Checked = True
        ClickCheck(sp, 0, 1)
        Assert.Equal("N", CStr(TestDb.Scalar(카드.Replace("입출금여부, ", ""))))
    End Sub
    ' A card line the run can't read stops it, and it says that lines were left undone.
    <Fact>
    Public Sub CardDepositRunStoppedByALineItCannotReadSaysSo()
        Setup()
        NewVoucher(Open2100(), "매출전표", "btn저장후닫기")
        GetType(frmMain).GetMethod("launch2030", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlgMain, Nothing)
        ClickCheck(Ctl(Of FarPoint.Win.Spread.FpSpread)(Dialog.Dialog2030, "spread카드매출리스트"), 0, 0)
        ' The card table is dropped after the line is checked, so the run cannot read that line.
        TestDb.Scalar("DROP TABLE " & cls신용카드.TBLNAME_신용카드)
        Dim tb = Ctl(Of ToolBar)(Dialog.Dialog2030, "ToolBar1")
        Raise(tb, "OnButtonClick", New ToolBarButtonClickEventArgs(tb.Buttons.Cast(Of ToolBarButton).First(Function(b) CStr(b.Tag) = "일괄처리")))
        Assert.Contains(Ui.Shown, Function(m) m.StartsWith("일괄처리 중 오류가 발생되어 처리되지 않은 자료가 있습니다."))
    End Sub
    <Fact>
    Public Sub StatementOfTheSelectedVoucherGoesToThePreviewWithItsItems()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        g_작업환경.거래명세서_b미리보기여부 = True : g_작업환경.패치_전표_명세서출력여부 = True
        Dim previewed As Printing.PrintDocument = Nothing, st As TradeStatementForm = Nothing, drawn As New List(Of String), start As Integer
        ' m_nCurrentRow is the statement's private item cursor, read before and after each page.
        Dim cursor As FieldInfo = GetType(TradeStatementForm).GetField("m_nCurrentRow", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Each page drawn records where it went and the item rows it drew; the preview draws the document twice.
        Ui.OnDialog = Sub(d)
                          ' Only the first preview dialog is handled. Later windows leave
                          ' previewed as it is.
                          If Not TypeOf d Is PrintPreviewDialog OrElse previewed IsNot Nothing Then Return
                          previewed = CType(d, PrintPreviewDialog).Document
                          st = CType(GetType(SalesSlipForm).GetField("dlg2105", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), TradeStatementForm)
                          AddHandler previewed.QueryPageSettings, Sub(s, e) start = CInt(cursor.GetValue(st))
                          ' Each page records whether it went to the preview and how far the
                          ' cursor moved. Two items give "preview 2".
                          AddHandler previewed.PrintPage, Sub(s, e) drawn.Add(If(previewed.PrintController.IsPreview, "preview ", "printer ") & (CInt(cursor.GetValue(st)) - start))
                          ' The preview is invalidated twice so the document is drawn again, and
                          ' each drawing must again show both items.
                          For i = 1 To 2
                              CType(d, PrintPreviewDialog).PrintPreviewControl.InvalidatePreview()
                              Application.DoEvents()
                          Next
                      End Sub
        Ui.ClickTool(f, "명세서")
        Assert.False(st.m_b오류발생)
        Assert.Same(st.UltraPrintDocument1, previewed)
        Assert.True(drawn.Count >= 2 AndAlso drawn.All(Function(p) p = "preview 2"), String.Join("|", drawn))
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(st, "spread거래명세서").ActiveSheet
        Assert.Equal("볼펜|공책", sh.Cells(0, 5).Text & "|" & sh.Cells(1, 5).Text)
        ' Previewing marks the voucher's 명세서출력여부 "Y".
        Assert.Equal("Y", CStr(TestDb.Scalar("SELECT 명세서출력여부 FROM " & cls전표.TBLNAME_전표)))
    End Sub
    <Fact>
    Public Sub PropertiesOfTheSelectedVoucherShowTopRight()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        ' pm속성 is a private property holding a MenuItem. Clicking it opens 2101 for the selected
        ' voucher.
        CType(GetType(SalesSlipForm).GetProperty("pm속성", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MenuItem).PerformClick()
        Dim p = Dialog.Dialog2101
        Assert.True(p.Visible)
        ' The window sits at the top right of the primary screen: x is the screen's right edge
        ' minus the window's width, and y is 0.
        Assert.Equal(New Point(Screen.PrimaryScreen.Bounds.Right - p.Width, 0), p.Location)
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(p, "spread전표속성").ActiveSheet
        Assert.Equal("1|" & 거래처 & "|매출: 한빛상사에 볼펜 외 1개 품목", sh.Cells(VoucherPropertiesForm.ROW_전표번호, 1).Text & "|" & sh.Cells(VoucherPropertiesForm.ROW_거래처명, 1).Text & "|" & sh.Cells(VoucherPropertiesForm.ROW_적요, 1).Text)
    End Sub
    <Fact>
    Public Sub DayCloseExcelWithoutKeyAndPartnerLedgerFromTheList()
        Setup()
        Dim f = Open2100()
        NewVoucher(f, "매출전표", "btn저장후닫기")
        Ui.Shown.Clear()
        Ui.ClickTool(f, "일마감")
        ' 일마감 shows no message and marks the 일마감 account's daily row for today, 자료종류 '5', as "Y".
        Assert.Empty(Ui.Shown)
        Assert.Equal("Y", CStr(TestDb.Scalar("SELECT 일마감여부 FROM " & cls계정일계.TBLNAME_계정일계 & " WHERE 계정코드=? AND 자료종류='5' AND 거래일자=?", cls계정코드.일마감, Date.Today)))
        ' With the key emptied, 엑셀파일로저장 is refused with the authentication message.
        g_작업환경.인증키 = ""
        Ui.ClickTool(f, "엑셀파일로저장")
        Assert.Contains(Ui.Shown, Function(m) m.StartsWith("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다."))
        CType(GetType(SalesSlipForm).GetProperty("pm거래처원장", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), MenuItem).PerformClick()
        Dim l = Application.OpenForms.OfType(Of CustomerLedgerForm)().Single()
        Assert.Equal(거래처, l.m_str거래처명)
        Assert.Equal(CStr(TestDb.Scalar("SELECT 거래처코드 FROM " & cls전표.TBLNAME_전표)), l.m_str거래처코드)
        Assert.False(l.m_b오류발생)
    End Sub
    <Fact>
    Public Sub SaleBeyondThePartnersCreditLimitIsRefused()
        Setup()
        g_작업환경.b거래처_여신한도적용여부 = True
        ' Every partner gets a limit of 1000, below the voucher's total, so the save is refused
        ' and nothing is written.
        TestDb.Scalar("INSERT INTO " & cls거래처여신한도.TBLNAME_거래처여신한도 & " (거래처코드, 여신한도액) SELECT 거래처코드, 1000 FROM " & cls거래처마스터.TBLNAME_거래처마스터)
        Dim v = NewVoucher(Open2100(), "매출전표", "btn저장후닫기")
        Assert.Contains(Ui.Shown, Function(m) m.StartsWith("거래처 [" & 거래처 & "]의 여신한도액이 초과되었습니다."))
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls전표.TBLNAME_전표)))
        v.Close()
    End Sub

    ' Several accounts and cards: a second account and a second sales card.
    Private Sub SetupSplit()
        Setup()
        ' Single use is turned off, so the 은행금액 and 카드금액 links open split dialogs. The lists are
        ' reloaded with the second account 333-444 and card 7777 at rate 2.
        g_작업환경.b단일계좌사용 = False : g_작업환경.b단일카드사용 = False
        TestDb.Scalar("INSERT INTO " & cls은행계좌.TBLNAME_은행계좌 & " (은행코드, 계좌번호, 계좌명) VALUES ('01', '333-444', '적금')")
        TestDb.Scalar("INSERT INTO " & cls신용카드.TBLNAME_신용카드 & " (카드구분, 카드번호, 카드명, 거래은행코드, 카드수수료율) VALUES ('2', '7777', '제휴', '01', 2)")
        g_작업환경.load계좌리스트fromServer("test")
        g_작업환경.load카드리스트fromServer("test")
    End Sub

    ' Clicks the voucher's 은행금액/카드금액 link, types the amounts into the dialog's rows and clicks 확인 or 취소;
    ' returns the amounts the rows showed on opening.
    Private Shared Function SplitAmount(ByVal v As Form, ByVal link As String, ByVal 버튼 As String, ByVal ParamArray 금액() As String) As String
        ' The caller's OnDialog is kept and restored after the link click, because other dialogs
        ' may need it.
        Dim prev = Ui.OnDialog, shown = ""
        Ui.OnDialog = Sub(d)
                          Dim g = d.Controls.OfType(Of DataGridView)().First()
                          ' The last column is read before it is overwritten, so the return value
                          ' shows what the dialog opened with. 금액 then fills rows from 0 in order.
                          shown = String.Join("|", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(g.ColumnCount - 1).Value))
                          For r = 0 To 금액.Length - 1 : g(g.ColumnCount - 1, r).Value = 금액(r) : Next
                          ' The button is matched by its text among the buttons of the dialog's
                          ' first panel.
                          d.Controls.OfType(Of Panel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = 버튼).PerformClick()
                      End Sub
        Dim l = Ctl(Of LinkLabel)(v, link)
        ' The modal dialog runs inside this call. Ui's timer calls OnDialog and closes it, so
        ' shown is set when the call returns.
        Raise(l, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(l.Links(0)))
        Ui.OnDialog = prev
        Return shown
    End Function

    Private Shared Function Rows(ByVal sql As String) As String
        Dim t As New DataTable
        Using a As New Odbc.OdbcDataAdapter(sql, g_odbcConnection) : a.Fill(t) : End Using
        ' CDbl normalises the amount, so a decimal 1000.00 prints as 1000. For example, the rows
        ' become "111-222:1000|333-444:2000".
        Return String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & ":" & CDbl(r(1))))
    End Function

    <Fact>
    Public Sub SaleSplitOverTwoAccountsAndTwoCardsReachesBankAndCardBooks()
        SetupSplit()
        NewVoucher(Open2100(), "매출전표", "btn저장후닫기", 결제:=Sub(v)
                                                               ' Rows follow the account order: 1000 to 111-222 and
                                                               ' 2000 to 333-444.
                                                               SplitAmount(v, "llb은행금액", "확인", "1000", "2000")
                                                               SplitAmount(v, "llb카드금액", "확인", "", "1500", "2500") ' the first row is the 구매 card
                                                               ' Reopened, the dialogs show the lines per account and card, and 확인 keeps them.
                                                               Assert.Equal("1,000|2,000", SplitAmount(v, "llb은행금액", "확인"))
                                                               Assert.Equal("|1,500|2,500", SplitAmount(v, "llb카드금액", "확인"))
                                                           End Sub)
        Assert.DoesNotContain(Ui.Shown, Function(m) m.Contains("선택하지 않았습니다") Or m.Contains("오류"))
        Assert.Equal(1, Count(cls전표.TBLNAME_전표, cls전표종류.매출))
        Assert.Equal("111-222:1000|333-444:2000", Rows("SELECT 계좌번호, 입금액 FROM " & cls은행계좌내역.TBLNAME_계좌내역 & " ORDER BY 계좌번호"))
        Assert.Equal("7777:1500|9999:2500", Rows("SELECT 카드번호, 거래금액 FROM " & cls카드내역.TBLNAME_카드내역 & " ORDER BY 카드번호"))
        ' After the save, both temporary split tables are empty.
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT (SELECT COUNT(*) FROM " & cls은행계좌내역.TBLNAME_계좌내역임시 & ") + (SELECT COUNT(*) FROM " & cls카드내역.TBLNAME_카드내역임시 & ")")))
        ' Each card line has its card's fee rate, and 2030 expects its fee at that rate.
        Assert.Equal("7777:2|9999:3", Rows("SELECT 카드번호, 카드수수료율 FROM " & cls카드내역.TBLNAME_카드내역 & " ORDER BY 카드번호"))
        GetType(frmMain).GetMethod("launch2030", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlgMain, Nothing)
        Dim sh = Ctl(Of FarPoint.Win.Spread.FpSpread)(Dialog.Dialog2030, "spread카드매출리스트").ActiveSheet
        ' Fees follow each line's rate: 1500 × 2% = 30 for 7777 and 2500 × 3% = 75 for 9999.
        Assert.Equal("30|75", sh.Cells(0, Dialog2030Form.COL_LIST.예정수수료).Text & "|" & sh.Cells(1, Dialog2030Form.COL_LIST.예정수수료).Text)
        ' 수정 of the saved voucher shows its split in both dialogs.
        Ui.ClickTool(Open2100(), "수정")
        ' 취소 here closes the dialogs of the reopened voucher without changing them.
        Assert.Equal("1,000|2,000", SplitAmount(Last2120(), "llb은행금액", "취소"))
        Assert.Equal("|1,500|2,500", SplitAmount(Last2120(), "llb카드금액", "취소"))
    End Sub

    <Fact>
    Public Sub ASecond확인ReplacesTheFirstSplitAnd취소WritesNothing()
        SetupSplit()
        NewVoucher(Open2100(), "매출전표", "btn저장후닫기", 결제:=Sub(v)
                                                               SplitAmount(v, "llb은행금액", "확인", "1000", "2000")
                                                               ' The second 확인 replaces the first split: the empty
                                                               ' first row gives no line, leaving only
                                                               ' 333-444:3000.
                                                               SplitAmount(v, "llb은행금액", "확인", "", "3000")
                                                               ' 취소 writes nothing, so the card temporary table
                                                               ' stays empty.
                                                               SplitAmount(v, "llb카드금액", "취소", "", "1500")
                                                               Assert.Equal("333-444:3000", Rows("SELECT 계좌번호, 입금액 FROM " & cls은행계좌내역.TBLNAME_계좌내역임시))
                                                               Assert.Equal("", Rows("SELECT 카드번호, 거래금액 FROM " & cls카드내역.TBLNAME_카드내역임시))
                                                           End Sub)
    End Sub

    ' A non-number typed in 2110's 금액, in the 은행금액 dialog before 확인 and in a 6100 price before 저장
    ' opens the error window; the screen or dialog stays open with what was typed, and nothing is written or deleted.
    <Fact>
    Public Sub ANonNumberTypedInAnAmountShowsTheErrorAndTheScreenStaysAsItWas()
        SetupSplit()
        Dim f = Open2100()
        Ui.ClickTool(f, "입금전표")
        Dim c = Application.OpenForms.OfType(Of CashVoucherForm)().Last()
        Application.DoEvents()
        For Each typed In {"5a", "-"}
            Ui.Shown.Clear()
            Ctl(Of TextBox)(c, "ed금액").Text = typed
            ' Each bad entry, "5a" or "-", opens only the error window, and the typed text and the
            ' screen remain.
            Assert.Equal({"0099-오류 [2100]"}, Ui.Shown)
            Assert.Equal(typed & " True", Ctl(Of TextBox)(c, "ed금액").Text & " " & c.Visible)
        Next
        c.Close()
        ' Closing the voucher posts no 입금.
        Assert.Equal(0, Count(cls전표.TBLNAME_전표, cls전표종류.입금))
        ' A dialog is typed into after the tick that shows it, so that the error window can be closed meanwhile;
        ' what it holds then is noted, and it is closed on the next tick.
        Dim typeIn As Func(Of Form, String) = Nothing, held As String = "", open As Form = Nothing
        Dim keepOpen As Action(Of Form) = Sub(d)
                                              ' The first dialog that is not frm0099 is held open:
                                              ' typeIn is posted with BeginInvoke, so it runs
                                              ' after this tick returns.
                                              If typeIn IsNot Nothing AndAlso Not TypeOf d Is frm0099 Then
                                                  Dim t = typeIn
                                                  typeIn = Nothing : open = d
                                                  d.BeginInvoke(New MethodInvoker(Sub()
                                                                                      Try
                                                                                          held = t(d) & " " & d.Visible
                                                                                      Finally
                                                                                          open = Nothing
                                                                                      End Try
                                                                                  End Sub))
                                              End If
                                              ' Reply None leaves the held dialog open while the
                                              ' error window is answered OK. Once typeIn has run,
                                              ' open is Nothing, so the next tick closes the
                                              ' dialog.
                                              Ui.Reply = If(d Is open, DialogResult.None, DialogResult.OK)
                                          End Sub
        NewVoucher(f, "매출전표", "btn저장후닫기", 결제:=Sub(v)
                                                               SplitAmount(v, "llb은행금액", "확인", "1000", "2000")
                                                               Ui.Shown.Clear()
                                                               Ui.OnDialog = keepOpen
                                                               typeIn = Function(d)
                                                                            Dim g = d.Controls.OfType(Of DataGridView)().First()
                                                                            ' "abc" goes into account row 1, and 확인 is clicked.
                                                                            ' The value read back afterwards shows the entry was
                                                                            ' kept.
                                                                            g(g.ColumnCount - 1, 1).Value = "abc"
                                                                            d.Controls.OfType(Of Panel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = "확인").PerformClick()
                                                                            Return CStr(g(g.ColumnCount - 1, 1).Value)
                                                                        End Function
                                                               Dim l = Ctl(Of LinkLabel)(v, "llb은행금액")
                                                               Raise(l, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(l.Links(0)))
                                                               Assert.Contains("0099-오류", Ui.Shown)
                                                               Assert.Equal("abc True", held)
                                                               ' The temporary lines from the earlier 확인 are
                                                               ' neither replaced nor deleted.
                                                               Assert.Equal("111-222:1000|333-444:2000", Rows("SELECT 계좌번호, 입금액 FROM " & cls은행계좌내역.TBLNAME_계좌내역임시 & " ORDER BY 계좌번호"))
                                                           End Sub)
        ' A classification row gives 6100's combo an item at index 0.
        TestDb.Scalar("INSERT INTO " & cls상품분류.TBLNAME_상품분류 & " (상품분류코드, 상품분류명, 상품분류단계, 상품분류폐기여부) VALUES ('01', '문구', 1, 'N')")
        Ui.Shown.Clear()
        Ui.OnDialog = keepOpen
        typeIn = Function(d)
                     ' ed is the dialog's private Hashtable of editors, keyed by column name.
                     Dim ed = CType(d.GetType.GetField("ed", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), Hashtable)
                     d.Controls.OfType(Of ComboBox)().Single().SelectedIndex = 0
                     ed("상품명").Text = "연필" : ed("상품도매출가격").Text = "5a"
                     d.Controls.OfType(Of Button)().First(Function(b) b.Text = "저장").PerformClick()
                     Return ed("상품도매출가격").Text
                 End Function
        Ui.ClickTool(MasterDataTests.Open6100(), "추가")
        Assert.Contains("0099-오류 [6100]", Ui.Shown)
        Assert.Equal("5a True", held)
        ' Only the two products from Setup exist, so the rejected product was not written.
        Assert.Equal(2, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls상품마스터.TBLNAME_상품마스터)))
    End Sub
End Class
