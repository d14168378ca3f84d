Imports System.Data.Odbc

''' <summary>
''' The quotation screens (1100, and 1120, 1110, 1115 from its tools), 1200, the plug-in
''' launchers and the screens nothing opens (0094, 2113, 2115), reached as the program reaches them.
''' </summary>
<Collection("db")>
Public Class QuotationTests

    ' A fresh database, the program's settings read as at start-up, rights for every screen and a
    ' main window that takes tool clicks.
    Private Function Start(ByVal prefix As String) As frmMain
        ' Each test passes its own prefix, so each one starts from a separate, empty database.
        TestDb.NewDatabase(prefix)
        ' The assertion stops the test at once if the settings cannot be read, before anything
        ' touches the connection.
        Assert.True(g_작업환경.getDBConfig("test"))
        g_작업환경.작업자아이디 = "tester"
        ' AddQuotation writes this same date, so the quotations fall on the working day. The
        ' search test later moves the date range past it to get empty grids.
        g_작업환경.작업일자 = #2024-03-15#
        g_작업환경.m_b로컬IP = True
        ' Only these four screens get 모든권한 'Y' for the tester.
        For Each scr As String In New String() {"1100", "1110", "1120", "1200"}
            Exec("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES (?, ?, 'Y')", "tester", scr)
        Next
        ' Later asserts on Ui.Shown expect only the messages of the current step, so this is
        ' called here and again before each step whose messages are checked.
        Ui.AutoClose()
        If Dialog1100 IsNot Nothing Then Dialog1100.Close() ' a screen a failed test left open would hold the next
        Dim main As New frmMain
        main.m_bDoEvents = True
        Return main
    End Function

    ''' <summary>
    ''' Each "?" is bound positionally, so values must come in the order of the placeholders. The
    ''' command runs on the program's shared connection, so Start must come first.
    ''' </summary>
    Private Sub Exec(ByVal sql As String, ByVal ParamArray values() As Object)
        Using cmd As New OdbcCommand(sql, g_odbcConnection)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Twenty rounds of DoEvents with a 20 ms sleep, about 400 ms in all, let queued window
    ''' messages and handlers run before anything is asserted.
    ''' </summary>
    Private Sub Pump()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ' A control or field of a form (designer controls are WithEvents properties).
    Private Function Field(Of T)(ByVal f As Form, ByVal name As String) As T
        ' Properties are tried first and fields second. If a name matches neither, GetField
        ' returns Nothing and the call fails, which shows up as a misnamed control.
        Const flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim p As Reflection.PropertyInfo = f.GetType.GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(f), f.GetType.GetField(name, flags).GetValue(f)), T)
    End Function

    ''' <summary>
    ''' Joins the Text of one column over every row with commas. With rows 1 and 2 this gives "1,2",
    ''' and with no rows it gives "". A blank cell leaves an empty entry, as in "한빛상사,".
    ''' </summary>
    Private Function Column(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal col As Integer) As String
        Dim s As New List(Of String)
        For r As Integer = 0 To spread.ActiveSheet.RowCount - 1
            s.Add(spread.ActiveSheet.Cells(r, col).Text)
        Next
        Return String.Join(",", s)
    End Function

    ' A user clicking a cell of the grid.
    Private Sub ClickCell(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer)
        ' The refresh puts the rows in place before the hosted DataGridView is searched. Setting
        ' CurrentCell (indexer is column first) moves the selection as a click would, and Pump
        ' lets the row-change handlers run.
        spread.Refresh()
        Dim grid As DataGridView = spread.Controls.OfType(Of DataGridView)().First()
        grid.CurrentCell = grid(col, row)
        Pump()
    End Sub

    Private Sub AddQuotation(ByVal 번호 As Integer, ByVal 담당 As String, ByVal 거래처 As String, ByVal 출력 As String, ByVal 매출 As String, ByVal 폐기 As String, ByVal 비고 As String, ByVal ParamArray 품목() As String)
        ' The total is 1100 times the number, so quotation 3 totals 3300.
        Exec("INSERT INTO " & DbManager.TBLNAME_견적서 & " (견적일자, 견적번호, 고객담당자, 거래처코드, 출력여부, 매출여부, 폐기여부, 비고, 합계금액) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)",
             #2024-03-15#, 번호, 담당, 거래처, 출력, 매출, 폐기, 비고, 1100 * 번호)
        For i As Integer = 0 To 품목.Length - 1
            ' Items are numbered from 1. Each product code is "P", the quotation number and the
            ' zero-based index, so quotation 1's second item is "P11". Every item is 2 units at
            ' 500.
            Exec("INSERT INTO " & cls견적서품목.TBLNAME_견적서품목 & " (견적일자, 견적번호, 품목순서, 상품코드, 상품명, 수량, 단가) VALUES (?, ?, ?, ?, ?, ?, ?)",
                 #2024-03-15#, 번호, i + 1, "P" & 번호 & i, 품목(i), 2, 500)
        Next
    End Sub

    Private Function OpenQuotations() As QuotationSearchForm
        Dim fld As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보
        ' Only C1 is put in the partner master. Quotations 2 and 3 use C2, which has no row, so
        ' their partner-name cell stays blank.
        Exec("INSERT INTO " & cls거래처마스터.TBLNAME_거래처마스터 & " (" & fld.거래처코드 & ", " & fld.거래처명 & ") VALUES ('C1', '한빛상사')")
        ' Employees in service, one of whom is later picked from the 영업담당자 combo box.
        For Each name As String In New String() {"김영업", "이영업"}
            Exec("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원명, 직원재직여부) VALUES (?, ?, 'Y')", name, name)
        Next
        ' The three quotations differ in state: 1 is printed, 2 is sold and carries the note "급함",
        ' and 3 is discarded.
        AddQuotation(1, "김영업", "C1", "Y", "N", "N", "", "모니터", "키보드")
        AddQuotation(2, "이영업", "C2", "N", "Y", "N", "급함", "프린터")
        AddQuotation(3, "김영업", "C2", "N", "N", "Y", "", "마우스")
        ' Returned before the screen is opened, so callers read Dialog1100 again after clicking
        ' the tool.
        Return Dialog1100
    End Function

    <Fact>
    Public Sub Launcher1100ListsAllQuotationsAndShowsTheItemsOfTheRowMovedTo()
        Dim main As frmMain = Start("t_q1100")
        OpenQuotations()
        Ui.ClickTool(main, "1100")
        Pump()
        Dim f As QuotationSearchForm = Dialog1100
        Assert.True(f.Visible)
        Dim spread As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread견적서")
        Dim items As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread견적서품목")
        ' Column 3 holds the number. The default search lists 1 and 2, and the discarded quotation
        ' 3 stays out.
        Assert.Equal("1,2", Column(spread, 3))
        Assert.Equal("한빛상사,", Column(spread, 6))
        ' Before any click, the item grid holds the first row's items.
        Assert.Equal("모니터,키보드", Column(items, 4))
        ' Moving to row 1 (quotation 2) reloads the item grid with that quotation's items.
        ClickCell(spread, 1, 3)
        Assert.Equal("프린터", Column(items, 4))
        Assert.Empty(Ui.Shown)
        ' The 견적서 tool opens exactly one 1115 print screen.
        Ui.ClickTool(f, "견적서")
        Dim print As EstimatePrintForm = Application.OpenForms.OfType(Of EstimatePrintForm)().Single()
        Assert.Equal("1115-견적서 출력", print.Text)
        print.Close()
        ' 닫기 hides the screen rather than leaving it visible.
        Ui.ClickTool(f, "닫기")
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub Quotation1100SearchesByRepKeywordAndState()
        Dim main As frmMain = Start("t_q1100s")
        OpenQuotations()
        Ui.ClickTool(main, "1100")
        Pump()
        Dim f As QuotationSearchForm = Dialog1100
        Dim spread As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread견적서")
        Dim items As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread견적서품목")
        Dim search As Button = Field(Of Button)(f, "btn검색")
        Dim rep As ComboBox = Field(Of ComboBox)(f, "cb영업담당자")
        Dim keyword As TextBox = Field(Of TextBox)(f, "sed검색어")
        Dim all As CheckBox = Field(Of CheckBox)(f, "schk전체")

        rep.SelectedItem = "이영업"
        search.PerformClick()
        Assert.Equal("2", Column(spread, 3))
        Assert.Equal("프린터", Column(items, 4))

        rep.SelectedIndex = 0
        ' The keyword matches the partner name here and the note on the next search.
        keyword.Text = "한빛"
        search.PerformClick()
        Assert.Equal("1", Column(spread, 3))
        keyword.Text = "급함"
        search.PerformClick()
        Assert.Equal("2", Column(spread, 3))

        keyword.Text = ""
        ' With 전체 unticked, the state boxes filter: 출력 gives 1, then 매출 gives 2.
        all.Checked = False
        Field(Of CheckBox)(f, "schk출력여부").Checked = True
        search.PerformClick()
        Assert.Equal("1", Column(spread, 3))
        Field(Of CheckBox)(f, "schk출력여부").Checked = False
        Field(Of CheckBox)(f, "schk매출여부").Checked = True
        search.PerformClick()
        Assert.Equal("2", Column(spread, 3))

        ' With 전체 ticked back and 폐기 ticked, only the discarded quotation 3 is listed.
        all.Checked = True
        Field(Of CheckBox)(f, "schk폐기여부").Checked = True
        search.PerformClick()
        Assert.Equal("3", Column(spread, 3))
        Assert.Equal("마우스", Column(items, 4))

        ' A range starting the day after the quotations' date leaves both grids empty and raises
        ' no message.
        Field(Of DateTimePicker)(f, "dt시작일자").Value = #2024-03-16#
        Field(Of DateTimePicker)(f, "dt종료일자").Value = #2024-03-31#
        search.PerformClick()
        Assert.Equal(0, spread.ActiveSheet.RowCount)
        Assert.Equal(0, items.ActiveSheet.RowCount)
        Assert.Empty(Ui.Shown)
        f.Close()
    End Sub

    ' Two quotation types, each with one item row; 1100 opened from the main window's tool, its 기타 columns saved as shown.
    Private Function OpenTypes(ByVal main As frmMain) As QuotationSearchForm
        ' Turning 열명_기타 on for 1100 and 1120 makes the 기타 columns visible. The tests check column
        ' 3 of the type grid and column 11 of 1100's grid.
        For Each scr As String In New String() {"1100", "1120"} : telreno.cls환경설정.setConfigString만상폴더("열명_기타", "True", scr) : Next
        Exec("INSERT INTO " & cls상품분류.TBLNAME_상품분류 & " (상품분류코드, 상품분류명) VALUES ('A1', '모니터류')")
        ' Type 1 is in use and type 2 is not, so the searches by use can tell them apart.
        Exec("INSERT INTO " & cls견적서유형.TBLNAME_견적서유형 & " (유형번호, 유형명칭, 사용여부) VALUES (1, '사무용 PC', 'Y'), (2, '게임용 PC', 'N')")
        ' B1 has no 상품분류 row, so its tests read the code column (2) rather than the name column
        ' (3).
        Exec("INSERT INTO " & cls견적서유형항목.TBLNAME_견적서유형항목 & " (유형번호, 순서, 상품분류코드, 사용여부) VALUES (1, 1, 'A1', 'Y'), (2, 1, 'B1', 'N')")
        Ui.ClickTool(main, "1100")
        Pump()
        Return Dialog1100
    End Function

    ' 1100's 견적유형 tool opens 1120, which lists the types with the items (사용 as stored) of the row moved to and searches by use.
    <Fact>
    Public Sub Tool견적유형Opens1120WhichSearchesTypesAndShowsTheItemsOfTheRowMovedTo()
        Dim q As QuotationSearchForm = OpenTypes(Start("t_q1120"))
        Ui.ClickTool(q, "견적유형")
        Pump()
        Dim t As EstimateTypeForm = Application.OpenForms.OfType(Of EstimateTypeForm)().Single()
        Dim types As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(t, "spread견적서유형")
        Dim items As FarPoint.Win.Spread.FpSpread = Field(Of FarPoint.Win.Spread.FpSpread)(t, "spread견적서유형항목")
        ' The type screen records that it was opened from 1100.
        Assert.Equal("1100", t.m_strCallerID)
        Assert.True(types.ActiveSheet.Columns(3).Visible And Field(Of FarPoint.Win.Spread.FpSpread)(q, "spread견적서").ActiveSheet.Columns(11).Visible)
        Assert.Equal("1,2", Column(types, 1))
        Assert.Equal("모니터류|Y", Column(items, 3) & "|" & Column(items, 0))
        ' Row 1 is type 2, and moving to it reloads the items with their 사용 left as stored ('N').
        ClickCell(types, 1, 2)
        Assert.Equal("B1|N", Column(items, 2) & "|" & Column(items, 0))
        ' Ticking 사용안함 unticks 전체, so the next search lists only the unused type.
        Field(Of CheckBox)(t, "schk사용안함").Checked = True
        Assert.False(Field(Of CheckBox)(t, "schk전체").Checked)
        Field(Of Button)(t, "btn검색").PerformClick()
        Assert.Equal("게임용 PC", Column(types, 2))
        Assert.Equal("B1", Column(items, 2))
        ' A keyword that matches no type also leaves the item grid empty.
        Field(Of TextBox)(t, "sed검색어").Text = "없는 유형"
        Field(Of Button)(t, "btn검색").PerformClick()
        Assert.Equal(0, items.ActiveSheet.RowCount)
        Assert.Empty(Ui.Shown)
        Ui.ClickTool(t, "닫기")
        Assert.False(t.Visible)
        q.Close()
    End Sub

    ' 1100's 신규 tool opens 1110, which lists the types with the items of the first and closes from its tool.
    <Fact>
    Public Sub Tool신규Opens1110WhichListsTypesAndClosesFromItsTool()
        Dim q As QuotationSearchForm = OpenTypes(Start("t_q1110"))
        Ui.ClickTool(q, "신규")
        Pump()
        Dim r As frm1110 = Application.OpenForms.OfType(Of frm1110)().Single()
        Assert.Equal("1100", r.m_strCallerID)
        Assert.True(Field(Of FarPoint.Win.Spread.FpSpread)(r, "spread견적서유형").ActiveSheet.Columns(3).Visible)
        ' 1110 lists the unused type 2 beside type 1.
        Assert.Equal("사무용 PC,게임용 PC", Column(Field(Of FarPoint.Win.Spread.FpSpread)(r, "spread견적서유형"), 2))
        Assert.Equal("모니터류", Column(Field(Of FarPoint.Win.Spread.FpSpread)(r, "spread견적서유형항목"), 3))
        Assert.Empty(Ui.Shown)
        Ui.ClickTool(r, "닫기")
        Assert.False(r.Visible)
        q.Close()
    End Sub

    <Fact>
    Public Sub PluginLaunchersWithoutKeyRefuseOrWarn()
        Dim main As frmMain = Start("t_qplug")
        Dim refused As String = "플러그인 인증키가 필요한 기능입니다."
        Dim warned As String = refused & vbCrLf & vbCrLf & "인증키가 없으면 자료 개수가 5개로 제한되며, 검색조건 일부를 사용할 수 없습니다."
        ' 2910 and 2930 refuse and open nothing. The other three warn of the five-record limit and
        ' still open their screen.
        For Each key As String In New String() {"2910", "2930", "2810", "2920", "2200"}
            Ui.AutoClose()
            Dim before As Integer = Application.OpenForms.Count
            Ui.ClickTool(main, key)
            Pump()
            ' Screens are matched by a title that starts with their number, as in "1115-견적서 출력".
            Dim opened As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Text.StartsWith(key)).ToArray()
            If key = "2910" Or key = "2930" Then
                Assert.Equal({refused}, Ui.Shown.ToArray())
                Assert.Empty(opened)
            Else
                Assert.Equal({warned}, Ui.Shown.ToArray())
                Assert.Single(opened)
                opened(0).Close()
            End If
        Next

        Ui.AutoClose()
        ' Shown directly, this screen refuses with the same message and hides itself.
        Dim f As New DiscountSalesForm
        f.Show()
        Pump()
        Assert.Equal({refused}, Ui.Shown.ToArray())
        Assert.False(f.Visible)
    End Sub

    <Fact>
    Public Sub DanawaImportOptionsAreSavedAndReadBackAndOldOrdersDeleted()
        Start("t_qdanawa")
        Dim d As New DanawaSalesImportForm
        d.Show()
        Pump()
        Field(Of TextBox)(d, "ed엑셀파일").Text = "/tmp/orders.xls"
        Field(Of CheckBox)(d, "chk운반비추가").Checked = True
        Dim freight As TextBox = Field(Of TextBox)(d, "ed운반비단가")
        ' Focus moves into the box and out again so its enter and leave handlers run. Modified is
        ' set by hand because a Text change made in code does not set it.
        freight.Focus()
        freight.Text = "2500"
        freight.Modified = True
        Field(Of Button)(d, "btn실행").Focus()
        Pump()
        Field(Of Button)(d, "btn실행").PerformClick()
        Pump()
        ' 실행 copies the choices into public fields and hides the form.
        Assert.True(d.m_bSelected)
        Assert.Equal("/tmp/orders.xls", d.m_strExcelFile)
        Assert.True(d.m_b운반비추가)
        Assert.Equal(2500.0, d.m_d운반비단가)
        Assert.False(d.Visible)

        ' A new instance reads the saved choices back, with the unit price shown as "2,500" with a
        ' thousands separator.
        Dim again As New DanawaSalesImportForm
        again.Show()
        Pump()
        Assert.True(Field(Of CheckBox)(again, "chk운반비추가").Checked)
        Assert.Equal("2,500", Field(Of TextBox)(again, "ed운반비단가").Text)

        Exec("INSERT INTO " & cls다나와매출주문서.TBLNAME_다나와매출주문서 & " (주문번호) VALUES ('D1')")
        ' The confirmation is answered Yes, so the deletion goes ahead.
        Ui.AutoClose(DialogResult.Yes)
        Field(Of Button)(again, "btn기존자료삭제하기").PerformClick()
        Assert.Equal("삭제작업이 정상적으로 수행되었습니다.", Ui.Shown.Last())
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls다나와매출주문서.TBLNAME_다나와매출주문서)))
        ' Deletion empties only the orders. The one 다나와상품정보 row, which this test never writes, is
        ' left in place.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls다나와상품정보.TBLNAME_다나와상품정보)))
        again.Close()
    End Sub
End Class
