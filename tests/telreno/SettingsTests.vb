Imports FarPoint.Win.Spread

''' <summary>
''' 7010-환경설정 (DatabaseSettingsForm), opened as the main window's 7010 tool opens it, on MariaDB.
''' </summary>
<Collection("db")>
Public Class SettingsTests

    ' The program state after its start: local store written, connected, shared values loaded.
    Private Shared Function Start(ByVal prefix As String) As String
        If Dialog7010 IsNot Nothing Then Dialog7010.Dispose() : Dialog7010 = Nothing
        ' TestDb.NewDatabase drops the database the previous test made, creates one named prefix
        ' plus eight hex characters, connects g_odbcConnection to it and builds the schema with
        ' the program's own cls데이터테이블 code.
        Dim db As String = TestDb.NewDatabase(prefix)
        ' The user and password are the ones TestDb connects with, so the connection the program
        ' sets up reaches the same MariaDB server.
        g_작업환경.DB_UID = "telreno" : g_작업환경.DB_PWD = "telreno"
        g_작업환경.작업자아이디 = ""
        g_작업환경.회사정보 = New cls회사정보
        g_작업환경.setDBServerInfo()
        ' Both loads are asserted, so a failed configuration or settings load stops the test here
        ' instead of surfacing later as an unrelated mismatch.
        Assert.True(g_작업환경.getDBConfig("test"))
        Assert.True(g_작업환경.환경설정.get환경설정값(g_작업환경, False, True))
        Return db
    End Function

    ' As frmMain.launch7010 opens the screen.
    Private Shared Function Open() As DatabaseSettingsForm
        ' AutoClose clears Shown and resets OnDialog to Nothing, so OnDialog must be assigned
        ' after it. Each modal window is then answered Yes, which accepts the confirmations the
        ' screen asks for.
        Ui.AutoClose(DialogResult.Yes)
        Ui.OnDialog = Sub(d)
                          ' For frm0099 only its m_strMsg is recorded. For TableCreatedDialog the
                          ' item count of its list box is recorded, for example "73 tables", which
                          ' the table creation test compares with the information_schema count.
                          If TypeOf d Is frm0099 Then Ui.Shown.Add(CType(d, frm0099).m_strMsg)
                          If TypeOf d Is TableCreatedDialog Then Ui.Shown.Add(d.Controls.OfType(Of ListBox)().First().Items.Count & " tables")
                      End Sub
        Dialog.EnsureDialog7010()
        Dialog7010.m_strCallerID = cls공통.getScrId(frmMain.ScreenId)
        Dialog7010.Show()
        ' DoEvents lets the messages queued while the form was shown be handled before a test
        ' touches its controls.
        Application.DoEvents()
        Return Dialog7010
    End Function

    Private Shared Sub Same(ByVal expected As Object, ByVal actual As Object)
        ' Object.Equals also compares types, so the expected value must have the actual value's
        ' type: 8.0 matches a Double rate, while "8" would not. The message lists everything Ui
        ' recorded, to explain a failure.
        Assert.True(Object.Equals(expected, actual), "expected " & CStr(expected) & ", got " & CStr(actual) & "; shown: " & String.Join(" | ", Ui.Shown))
    End Sub

    Private Shared Function Grid(ByVal s As FpSpread) As DataGridView
        ' The FpSpread hosts a DataGridView as a child control. Type and Pick act through that
        ' grid, as a user's keyboard and mouse would.
        Return s.Controls.OfType(Of DataGridView)().First()
    End Function

    Private Shared Function RowOf(ByVal s As FpSpread, ByVal nameCol As Integer, ByVal name As String) As Integer
        ' Only the active sheet is searched and the first matching row wins. It returns -1 when no
        ' row matches, and callers pass that on unchecked.
        For r As Integer = 0 To s.ActiveSheet.RowCount - 1
            If s.ActiveSheet.Cells(r, nameCol).Text = name Then Return r
        Next
        Return -1
    End Function

    Private Shared Function Value(ByVal s As FpSpread, ByVal name As String) As String
        ' The settings grids keep the name in column 0 and the value in column 1. The mapping
        ' grids are the other way round, which is why the mapping test passes nameCol 1 and col 0.
        Return s.ActiveSheet.Cells(RowOf(s, 0, name), 1).Text
    End Function

    ' Types into a cell as a user does: the grid's editor, then leaving the cell (EditModeOff).
    Private Shared Sub Type(ByVal s As FpSpread, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        s.Refresh()
        Dim g As DataGridView = Grid(s)
        g.CurrentCell = g(col, row)
        ' The assertion fails when the cell can't enter edit mode, for example a read-only cell.
        ' EndEdit then commits the replaced text and DoEvents runs what leaving the cell queued.
        Assert.True(g.BeginEdit(True))
        g.EditingControl.Text = text
        g.EndEdit()
        Application.DoEvents()
    End Sub

    ' Picks an item of a combo cell as a user does (ComboCloseUp).
    Private Shared Sub Pick(ByVal s As FpSpread, ByVal row As Integer, ByVal item As String)
        s.Refresh()
        Dim g As DataGridView = Grid(s)
        g.CurrentCell = g(1, row)
        ' With the cell in edit mode, the combo editor is found among the grid's child controls.
        ' If it is not visible, the cell is not a combo cell.
        g.BeginEdit(False)
        Dim cb As ComboBox = g.Controls.OfType(Of ComboBox)().First()
        Assert.True(cb.Visible, "no combo")
        cb.SelectedItem = item
        ' The screen reacts when the drop-down closes, so the item is selected first and the list
        ' is closed after it.
        cb.DroppedDown = False
        Application.DoEvents()
    End Sub

    Private Shared Function Shared값(ByVal 변수 As String) As Object
        ' Reads the shared config table directly with a parameterised query, not the program's
        ' cached values. The result is Nothing when no row exists, which the cancel test relies
        ' on.
        Return TestDb.Scalar("SELECT 값 FROM " & telreno.cls환경설정.TBLNAME_환경설정 & " WHERE 변수=?", 변수)
    End Function

    Private Shared Sub Tab(ByVal f As DatabaseSettingsForm, ByVal key As String)
        ' The tab is selected by key, and DoEvents runs its change handlers. Tests select a tab
        ' again before a button after message boxes, so the handlers see the tab active.
        f.SettingsTabControl.SelectedTab = f.SettingsTabControl.Tabs(key)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub CompanyInfoIsSavedByApplyAndShownOnReopen()
        Start("t_s1")
        Dim f As DatabaseSettingsForm = Open()
        f.ed상호.Text = "텔레노상사"
        f.ed사업자번호.Text = "123-45-67890"
        ' 적용 writes the shared values without closing the screen, as the config table read right
        ' after shows.
        f.btn적용.PerformClick()
        Same("텔레노상사", Shared값("상호"))
        f.btn취소.PerformClick()
        ' The cached 상호 is cleared and the settings reloaded, so the reopened screen can only show
        ' the value if it came back from the database.
        g_작업환경.회사정보.상호 = ""
        Assert.True(g_작업환경.환경설정.get환경설정값(g_작업환경, False, True))
        f = Open()
        Same("텔레노상사", f.ed상호.Text)
        Same("123-45-67890", f.ed사업자번호.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub GridsSaveLocalToLocalStoreSharedToConfigTableAndDefaultsLoad()
        Start("t_s2")
        ' The local store gets a known value before opening, so the grid edit to "/tmp/b" is a
        ' real change.
        telreno.cls환경설정.setConfigString만상폴더("출력문서폴더", "/tmp/a", "")
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "지역환경")
        Type(f.spread지역환경, RowOf(f.spread지역환경, 0, "출력문서폴더"), 1, "/tmp/b")
        Tab(f, "공용환경")
        Type(f.spread공용환경, RowOf(f.spread공용환경, 0, "부가세율"), 1, "8")
        ' Typing into the grids must enable 적용 before it is clicked.
        Assert.True(f.btn적용.Enabled)
        f.btn적용.PerformClick()
        Same("/tmp/b", telreno.cls환경설정.getConfigString만상폴더("출력문서폴더", ""))
        Same("8", Shared값("부가세율"))
        ' The rate arrives as the Double 8.0 in memory as well as the string "8" in the table.
        Same(8.0, g_작업환경.d부가세율)
        Tab(f, "지역환경")
        ' 기본값 resets both grids: the local one to MSSQL and BriteTec, and the shared one to owner
        ' "dbo" and the Korean table names.
        f.btn기본값.PerformClick()
        Same("MSSQL", Value(f.spread지역환경, "DB종류"))
        Same("BriteTec", Value(f.spread지역환경, "DB명"))
        Same("dbo", Value(f.spread공용환경, "DB소유자_BUY"))
        Same("상품마스터", Value(f.spread공용환경, "테이블명_상품마스터"))
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub ConnectionTestSaysSuccessOrFailureWithTheCodesMessages()
        Start("t_s3")
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "지역환경")
        f.btn연결테스트.PerformClick()
        Assert.Contains(Ui.Shown, Function(s) s.StartsWith("연결 성공!"))
        Ui.Shown.Clear()
        f.edDB_PWD.Text = "wrong"
        f.btn연결테스트.PerformClick()
        ' A wrong password yields exactly one message: the failure line followed by a blank line.
        Same("연결 실패!" & vbCrLf & vbCrLf & "DB서버에 연결하지 못하였습니다.", Ui.Shown.Single())
        Ui.Shown.Clear()
        Tab(f, "지역환경")
        ' A host under the .invalid domain never resolves, so the failure message that names TCP
        ' port 3306 is shown.
        Type(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB서버"), 1, "db.invalid")
        f.btn연결테스트.PerformClick()
        Assert.Contains("원격지 컴퓨터의 방화벽이 활성화되어 있는 경우 TCP 포트번호 [3306]가", Ui.Shown.Single())
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub TableCreationMakesTheDatabaseAndTablesAndARerunKeepsData()
        Start("t_s4")
        ' The name begins with "t_", so TestDb.DropLast drops it at the next test or at the end of
        ' the run, as g_작업환경.DB명 after the switch.
        Dim db As String = "t_s4new_" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "지역환경")
        Type(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB명"), 1, db)
        f.chkDB생성포함.Checked = True
        Tab(f, "지역환경")
        f.btn테이블생성.PerformClick()
        Assert.Contains("DB [" & db & "]이(가) 정상적으로 생성되었습니다.", Ui.Shown)
        Assert.Contains("DB 테이블이 정상적으로 생성되었습니다.", Ui.Shown)
        Assert.Contains("생성된 테이블", Ui.Shown)
        ' After creation the program's connection is on the new database, and the shared 상품마스터
        ' database name follows it.
        Same(db, g_odbcConnection.Database)
        Same(db, Value(f.spread공용환경, "DB명_상품마스터"))
        Dim n As Object = TestDb.Scalar("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA=?", db)
        ' More than 50 tables are expected. The same count must match the "N tables" line recorded
        ' from TableCreatedDialog.
        Assert.True(CInt(n) > 50)
        Assert.Contains(n & " tables", Ui.Shown)
        ' A row inserted now must survive the reruns below.
        TestDb.Scalar("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원명) VALUES ('kim', '김')")
        Ui.Shown.Clear()
        Tab(f, "지역환경")
        f.btn테이블생성.PerformClick()
        ' Only the first line of the confirmation is compared: Shown(0) is split at the carriage
        ' return.
        Same("이 작업은 DB서버에 테이블을 생성하고 필요한 기본 자료를 등록합니다.", Ui.Shown(0).Split(CChar(vbCr))(0))
        Same(n, TestDb.Scalar("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA=?", db))
        Same(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls직원마스터.TBLNAME_직원마스터 & " WHERE 사용자아이디='kim'")))
        Ui.Shown.Clear()
        f.chkDB생성포함.Checked = True
        f.btn테이블생성.PerformClick()
        ' With "DB생성 포함" on an existing database the creation fails and nothing is lost.
        Same(n, TestDb.Scalar("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA=?", db))
        ' The table is qualified with the database name, so the count does not depend on which
        ' database the connection is left on after the failed creation.
        Same(1, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & db & "." & cls직원마스터.TBLNAME_직원마스터 & " WHERE 사용자아이디='kim'")))
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub EngineComboResetsPortAndTableNamesAndOracleOnlyAsks()
        Start("t_s5")
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "지역환경")
        ' MSSQL sets port 1433 and Korean table names. MYSQL sets 3306 and English names. ORACLE
        ' only shows its notice and leaves the port at 3306.
        Pick(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB종류"), "MSSQL")
        Same("1433", f.edDB_포트.Text)
        Same("상품마스터", Value(f.spread공용환경, "테이블명_상품마스터"))
        Same("거래처마스터", Value(f.spread공용환경, "테이블명_거래처마스터"))
        Pick(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB종류"), "MYSQL")
        Same("3306", f.edDB_포트.Text)
        Same("products", Value(f.spread공용환경, "테이블명_상품마스터"))
        Same("customer", Value(f.spread공용환경, "테이블명_거래처마스터"))
        Ui.Shown.Clear()
        Pick(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB종류"), "ORACLE")
        Same("ORACLE 서버와의 연결은 별도로 문의하여 주십시오.", Ui.Shown.Single())
        Same("3306", f.edDB_포트.Text)
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub MappingEditsReachFieldInfoAndSettingsAndMySqlRefusesAnOwner()
        Start("t_s6")
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "상품마스터")
        ' A mapping edit reaches the edit box, g_작업환경, the shared grid and the field-info table
        ' row with 사용여부 'Y'.
        Type(f.spread상품마스터, RowOf(f.spread상품마스터, 1, "테이블명"), 0, "goods")
        Same("goods", f.ed테이블명_상품마스터.Text)
        Same("goods", g_작업환경.테이블명_상품마스터)
        Same("goods", Value(f.spread공용환경, "테이블명_상품마스터"))
        Same("goods", TestDb.Scalar("SELECT 테이블명 FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보 & " WHERE 사용여부='Y'"))
        Tab(f, "거래처마스터")
        Type(f.spread거래처마스터, RowOf(f.spread거래처마스터, 1, "DB소유자"), 0, "dbo")
        ' On MySQL an owner is refused with one message and the owner field stays empty.
        Same("MySQL사용 시 DB소유자는 지정하지 않습니다.", Ui.Shown.Single())
        Same("", f.edDB소유자_거래처마스터.Text)
        Tab(f, "상품마스터_가져오기")
        Type(f.spread상품마스터_가져오기, RowOf(f.spread상품마스터_가져오기, 1, "DB명"), 0, "src1")
        Same("src1", g_작업환경.DB명_상품마스터_가져오기)
        Tab(f, "상품분류_가져오기")
        Type(f.spread상품분류_가져오기, RowOf(f.spread상품분류_가져오기, 1, "테이블명"), 0, "cat1")
        Same("cat1", g_작업환경.테이블명_상품분류_가져오기)
        Same("cat1", f.ed테이블명_상품분류_가져오기.Text)
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub KeyChecksAskForCompanyAndRefuseAnyTypedKey()
        Start("t_s7")
        Dim f As DatabaseSettingsForm = Open()
        f.ed사업자번호.Text = "" : f.ed상호.Text = ""
        Tab(f, "사용자인증")
        f.btn인증키확인.PerformClick()
        ' Last() is read because the checks go in order: 사업자번호 first, then 상호, then the key
        ' itself.
        Same("사업자번호를 입력하여 주십시오.", Ui.Shown.Last())
        f.ed사업자번호.Text = "123-45-67890"
        Tab(f, "사용자인증")
        f.btn인증키확인.PerformClick()
        Same("상호를 입력하여 주십시오.", Ui.Shown.Last())
        f.ed상호.Text = "텔레노상사"
        Tab(f, "사용자인증")
        f.ed인증키.Text = "ABCD-1234"
        f.btn인증키확인.PerformClick()
        Same("인증키가 올바르지 않습니다.", Ui.Shown.Last())
        Assert.True(f.llb인증키요청.Visible)
        Tab(f, "플러그인인증")
        f.ed다나와인증키.Text = "ABCD-1234"
        f.btn다나와인증키확인.PerformClick()
        Same("다나와인증키가 올바르지 않습니다.", Ui.Shown.Last())
        ' After both refusals no key is kept in g_작업환경.
        Assert.True(String.IsNullOrEmpty(g_작업환경.인증키))
        f.btn취소.PerformClick()
    End Sub

    <Fact>
    Public Sub OkSavesAndReconnectsCancelClosesWithoutSaving()
        Start("t_s8")
        Dim f As DatabaseSettingsForm = Open()
        f.ed상호.Text = "취소상사"
        f.btn취소.PerformClick()
        Assert.True(f.IsDisposed)
        ' 취소 disposes the screen and writes nothing: no 상호 row exists.
        Assert.Null(Shared값("상호"))
        f = Open()
        ' The connection is closed first, so the Open state checked after 확인 shows the screen
        ' reconnected.
        g_odbcConnection.Close()
        Tab(f, "지역환경")
        f.btn연결테스트.PerformClick()
        f.ed상호.Text = "확인상사"
        f.btn확인.PerformClick()
        Assert.True(f.IsDisposed)
        Same(ConnectionState.Open, g_odbcConnection.State)
        Same("확인상사", Shared값("상호"))
    End Sub

    <Fact>
    Public Sub MsdeToolsStayDisabledOnMariaDb()
        Start("t_s9")
        Dim f As DatabaseSettingsForm = Open()
        Tab(f, "지역환경")
        f.btn연결테스트.PerformClick()
        ' The controls are link labels and menu items of different types, so Enabled is read
        ' late-bound through CallByName.
        For Each c As Object In New Object() {f.llb기존만상DB연결하기, f.llb만상DB분리하기, f.llb분리DB파일명변경, f.llb자료복원, f.llbDB서버암호보기, f.pmDB서버암호변경, f.pmDB서버포트변경}
            Assert.False(CBool(CallByName(c, "Enabled", CallType.Get)))
        Next
        f.btn취소.PerformClick()
    End Sub
    <Fact>
    Public Sub FirstRunTriesTheSetupItselfAndTheUserFinishesItOnMariaDb()
        Start("t_s0")
        Dim db As String = "t_s0new_" & Guid.NewGuid.ToString("N").Substring(0, 6)
        ' With the connection closed, the first-run screen's own attempt fails and records the
        ' single failure message checked next.
        g_odbcConnection.Close()
        Ui.AutoClose(DialogResult.Yes)
        ' As frmMain's Load opens it on a first run (shown, not modal, so that the test can act).
        Dim f As New DatabaseSettingsForm
        ' These are the flags a first run sets. With them the screen checks chkDB생성포함 itself and
        ' shows port 3306.
        f.m_strCallerID = "0000" : f.m_bFirstRun = True : f.m_bAutoCreateDBTable = True
        f.Show()
        Application.DoEvents()
        Same("연결 실패!" & vbCrLf & vbCrLf & "DB서버에 연결하지 못하였습니다.", Ui.Shown.Single())
        Assert.True(f.chkDB생성포함.Checked)
        Same("3306", f.edDB_포트.Text)
        f.edDB_UID.Text = "telreno" : f.edDB_PWD.Text = "telreno"
        Tab(f, "지역환경")
        Type(f.spread지역환경, RowOf(f.spread지역환경, 0, "DB명"), 1, db)
        f.btn테이블생성.PerformClick()
        Assert.Contains("생성된 테이블", Ui.Shown)
        f.btn확인.PerformClick()
        Assert.True(f.IsDisposed)
        ' 확인 leaves DB명 and 환경설정여부 "True" in the local store and DB명_BUY in the shared table.
        Same(db, telreno.cls환경설정.getConfigString만상폴더("DB명", ""))
        Same("True", telreno.cls환경설정.getConfigString만상폴더("환경설정여부", ""))
        Same(db, Shared값("DB명_BUY"))
    End Sub
End Class
