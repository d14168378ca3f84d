Imports System.Reflection
Imports FarPoint.Win.Spread

''' <summary>
''' The main window as the program starts it (New frmMain, its Load): first run, login,
''' launchers, 사내게시판, the status tabs, log-out.
''' </summary>
<Collection("db")>
Public Class MainWindowTests

    ''' <summary>
    ''' These are id/password pairs that the login dialog takes one per showing. Run fills the
    ''' queue, and a test may enqueue more while the window runs, before an action that brings the
    ''' login back.
    ''' </summary>
    Private Shared Logins As New Queue(Of String())
    ''' <summary>
    ''' This is a one-time action for the settings screen. Answer runs it once and then clears it,
    ''' so a later settings screen gets only the default Yes reply.
    ''' </summary>
    Private Shared Setup As Action(Of DatabaseSettingsForm)
    ''' <summary>
    ''' m_busy is True from Post until the posted action has returned. It keeps Answer from filling
    ''' or clicking a dialog again while a click is still pending.
    ''' </summary>
    Private Shared m_busy As Boolean

    ' Answers the modal forms as a user does. The settings screen and the login are filled in and
    ' their buttons clicked after the timer's turn (message boxes that follow need the timer);
    ' message boxes are answered Yes; a login with no answer left is cancelled.
    Private Shared Sub Answer(ByVal f As Form)
        ' Any other visible modal form besides the login and the settings screen is taken as a
        ' message box in front. While one is up, the login or settings screen is not touched.
        Dim boxOpen As Boolean = Application.OpenForms.Cast(Of Form)().Any(Function(x) x IsNot f AndAlso x.Modal AndAlso x.Visible AndAlso Not TypeOf x Is frmLogin AndAlso Not TypeOf x Is DatabaseSettingsForm)
        Ui.Reply = DialogResult.Yes
        ' The text of each frm0099 message is recorded so tests can assert on it, for example
        ' "로그인" or the wrong-password line.
        If TypeOf f Is frm0099 Then Ui.Shown.Add(CType(f, frm0099).m_strMsg)
        If TypeOf f Is frmLogin Then
            ' In the first-run test, Run gets no pairs, so the login that follows the settings
            ' screen is cancelled here and the main window never shows.
            If Logins.Count = 0 AndAlso Not m_busy Then Ui.Reply = DialogResult.Cancel : Return
            ' The login gets no reply result of its own; only the posted AcceptButton click acts
            ' on it.
            Ui.Reply = DialogResult.None
            If m_busy OrElse boxOpen Then Return
            Dim l() As String = Logins.Dequeue()
            ' The first two TextBoxes in the form's Controls order are taken as the id and the
            ' password fields.
            Dim eds() As TextBox = f.Controls.OfType(Of TextBox)().ToArray()
            eds(0).Text = l(0) : eds(1).Text = l(1)
            ' The click is queued through BeginInvoke, so it runs after the dialog is shown and
            ' after this handler returns.
            Post(f, Sub() CType(f.AcceptButton, Button).PerformClick())
        ElseIf TypeOf f Is DatabaseSettingsForm AndAlso Setup IsNot Nothing Then
            Ui.Reply = DialogResult.None
            If m_busy OrElse boxOpen Then Return
            ' Setup is copied and cleared before the post, so a second showing of the screen never
            ' runs the same action again.
            Dim s As Action(Of DatabaseSettingsForm) = Setup
            Setup = Nothing
            Post(f, Sub() s(CType(f, DatabaseSettingsForm)))
        End If
    End Sub

    Private Shared Sub Post(ByVal f As Form, ByVal a As Action)
        m_busy = True
        ' The action runs on the form's own message loop. m_busy drops only after the action, and
        ' any message box it opened, has returned.
        f.BeginInvoke(Sub()
                          a()
                          m_busy = False
                      End Sub)
    End Sub

    ''' <summary>
    ''' Each round runs one DoEvents and a 20 ms sleep; the default 20 rounds give queued clicks and
    ''' timers about 400 ms.
    ''' </summary>
    Private Shared Sub Pump(Optional ByVal n As Integer = 20)
        For i As Integer = 1 To n
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    Private Shared Function Admin() As String()
        ' The admin password is the id wrapped in "$" signs.
        Return {관리자ID(), "$" & 관리자ID() & "$"}
    End Function

    ' The database and the local store as the settings screen leaves them after the first run.
    Private Shared Function Prepare(ByVal prefix As String) As String
        Dim db As String = TestDb.NewDatabase(prefix)
        ' These DB credentials must match the test server's account. setDBServerInfo then takes
        ' them into the program's connection settings.
        g_작업환경.DB_UID = "telreno" : g_작업환경.DB_PWD = "telreno"
        g_작업환경.setDBServerInfo()
        ' The local store marks the setup as done, which is why a later Run goes straight to the
        ' login.
        telreno.cls환경설정.setConfigString만상폴더("환경설정여부", "True", "")
        Return db
    End Function

    ' Starts the program's main window; the login dialog gets the given id/password pairs in turn.
    ' Screens left open by earlier tests are gone, as at the program's start.
    Private Shared Function Run(ByVal ParamArray logins()() As String) As frmMain
        ' OpenForms is copied with ToList first, because disposing a form removes it from that
        ' collection while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList() : f.Dispose() : Next
        ' Every public shared Form field of Dialog is set to Nothing, so no disposed form from an
        ' earlier test is reached through them.
        For Each d As FieldInfo In GetType(Dialog).GetFields(BindingFlags.Public Or BindingFlags.Static).Where(Function(x) GetType(Form).IsAssignableFrom(x.FieldType))
            d.SetValue(Nothing, Nothing)
        Next
        Ui.AutoClose(DialogResult.Yes)
        Ui.OnDialog = AddressOf Answer
        m_busy = False
        ' The field is qualified because the parameter logins hides it; VB names ignore case.
        MainWindowTests.Logins.Clear()
        For Each l As String() In logins
            MainWindowTests.Logins.Enqueue(l)
        Next
        Dim main As New frmMain
        main.Show()
        ' The default pump lets Load, the settings screen and the queued logins run before the
        ' window is returned.
        Pump()
        Return main
    End Function

    Private Shared Sub AddUser(ByVal id As String, ByVal name As String, ByVal level As String)
        ' The password is the id plus "pw", so kim logs in with kimpw.
        TestDb.Scalar("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 사용자암호, 직원명, 직원사용권한, 직원재직여부) VALUES (?, ?, ?, ?, 'Y')", id, id & "pw", name, level)
    End Sub

    ''' <summary>
    ''' RowOf matches column 0 text exactly and returns -1 when no row has that name.
    ''' </summary>
    Private Shared Function RowOf(ByVal s As FpSpread, ByVal name As String) As Integer
        For r As Integer = 0 To s.ActiveSheet.RowCount - 1
            If s.ActiveSheet.Cells(r, 0).Text = name Then Return r
        Next
        Return -1
    End Function

    <Fact>
    Public Sub FirstRunShowsTheSettingsScreenCreatesTheDatabaseAndGoesOnToTheLogin()
        Dim store As String = IO.Path.Combine(Application.StartupPath, "환경설정.xml")
        If IO.File.Exists(store) Then IO.File.Delete(store)
        ' cls환경설정 keeps its settings table in the private shared field m_tbl. Clearing it makes
        ' the deleted store count as absent.
        GetType(telreno.cls환경설정).GetField("m_tbl", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        ' What the program holds at its start: no connection, no worker, default settings.
        If g_odbcConnection IsNot Nothing Then g_odbcConnection.Close()
        g_odbcConnection = Nothing
        g_작업환경 = New cls작업환경
        ' A random six-character suffix gives every run a database that does not exist yet. The
        ' settings screen then has to create it.
        Dim db As String = "t_m1_" & Guid.NewGuid.ToString("N").Substring(0, 6)
        Dim seen As New List(Of String)
        Setup = Sub(f)
                    Dim local As FpSpread = f.spread지역환경
                    ' The server, port and kind shown before any edit are recorded as
                    ' server:port:kind.
                    seen.Add(local.ActiveSheet.Cells(RowOf(local, "DB서버"), 1).Text & ":" & f.edDB_포트.Text & ":" & local.ActiveSheet.Cells(RowOf(local, "DB종류"), 1).Text)
                    f.edDB_UID.Text = "telreno" : f.edDB_PWD.Text = "telreno"
                    f.SettingsTabControl.SelectedTab = f.SettingsTabControl.Tabs("지역환경")
                    ' Refresh makes sure the spread's inner DataGridView exists. The DB명 value is
                    ' then typed into it as a user would.
                    local.Refresh()
                    Dim g As DataGridView = local.Controls.OfType(Of DataGridView)().First()
                    g.CurrentCell = g(1, RowOf(local, "DB명"))
                    g.BeginEdit(True)
                    g.EditingControl.Text = db
                    g.EndEdit()
                    Application.DoEvents()
                    ' The tables are created first. Only then does 확인 close the screen and go on
                    ' to the login.
                    f.btn테이블생성.PerformClick()
                    f.btn확인.PerformClick()
                End Sub
        Dim main As frmMain = Run()
        Assert.Equal({"127.0.0.1:3306:MYSQL"}, seen.ToArray())
        Assert.Contains("연결 실패!" & vbCrLf & vbCrLf & "DB서버에 연결하지 못하였습니다.", Ui.Shown)
        ' The automatic setup shows only the list of tables it made.
        Assert.Contains("생성된 테이블", Ui.Shown)
        Assert.Contains("로그인", Ui.Shown)
        Assert.Equal(db, g_odbcConnection.Database)
        ' Any schema holding more than 50 tables counts as created.
        Assert.True(CInt(TestDb.Scalar("SELECT COUNT(*) FROM information_schema.TABLES WHERE TABLE_SCHEMA=?", db)) > 50)
        Assert.False(main.Visible)
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordOpensTheMainWindowAndASecondStartSkipsTheSetup()
        Dim db As String = Prepare("t_m2")
        TestDb.Scalar("INSERT INTO " & telreno.cls환경설정.TBLNAME_환경설정 & " (변수, 값, isitlocal, canwrite) VALUES ('상호', '텔레노상사', 'False', 'True')")
        ' The wrong password is queued first and the right one second, so exactly one refusal
        ' message is expected.
        Dim main As frmMain = Run({관리자ID(), "wrong"}, Admin())
        Assert.Equal(1, Ui.Shown.Where(Function(s) s = "아이디 또는 암호가 올바르지 않습니다.").Count())
        Assert.DoesNotContain(Ui.Shown, Function(s) s.StartsWith("7010"))
        Assert.True(main.Visible)
        ' 관리자ID() is compared with the lowercased id, so the coded id never gets the DB part of the title.
        Assert.Equal("0001-telreno(灣商) (1.0.0) - 텔레노상사", main.Text)
        Assert.Equal(관리자ID(), g_작업환경.작업자아이디)
        main.Close()
        ' A second start: the store says the setup is done, so the login comes at once.
        main = Run(Admin())
        ' After Distinct, "로그인" is the only message left: no settings screen and no error came
        ' before the login.
        Assert.Equal({"로그인"}, Ui.Shown.Distinct().ToArray())
        Assert.True(main.Visible)
        main.Close()
    End Sub
    Private Shared Sub Link(ByVal l As LinkLabel)
        ' The protected OnLinkClicked is raised with the label's first link, then messages are
        ' pumped so whatever the link opens gets shown.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(l, {New LinkLabelLinkClickedEventArgs(l.Links(0))})
        Pump()
    End Sub

    Private Shared Function Column(ByVal s As FpSpread, ByVal col As Integer) As String
        ' Column joins a column's cell texts with commas. An empty sheet gives "".
        Return String.Join(",", Enumerable.Range(0, s.ActiveSheet.RowCount).Select(Function(r) s.ActiveSheet.Cells(r, col).Text))
    End Function

    <Fact>
    Public Sub EveryLauncherToolOpensTheScreenItsKeyNamesAndAdminToolsAreHiddenForAUser()
        Prepare("t_m3")
        Dim main As frmMain = Run(Admin())
        ' These keys are tried even though frmMain has no parameterless launch method named after
        ' them.
        Dim special() As String = {"3160", "3170", "3180", "7010", "환경설정", "6500", "직원정보"}
        ' Launchers that the first commit leaves empty: they open nothing.
        Dim empty() As String = {"2300", "2400", "2919", "2929", "2939"}
        ' Where the screen's title does not begin with the key: 2520 is 2510's monthly report,
        ' 4310-4340 are the one 4330 window set to the kind their captions name, and 1200's form holds
        ' no code, so it keeps its designer title.
        Dim named As New Dictionary(Of String, String) From {{"환경설정", "7010-"}, {"2520", "2510-월 결산보고서"}, {"1200", "frm1200"},
            {"4310", "4330 " & cls전표종류.데모위탁}, {"4320", "4330 " & cls전표종류.판매위탁}, {"4330", "4330 " & cls전표종류.데모수탁}, {"4340", "4330 " & cls전표종류.판매수탁}}
        Dim failed As New List(Of String)
        For Each t As Infragistics.Win.UltraWinToolbars.ToolBase In main.ToolbarManager.Tools.ToList()
            ' Any other tool is skipped unless frmMain declares a private, parameterless method
            ' named "launch" plus its key.
            If Not special.Contains(t.Key) AndAlso main.GetType.GetMethod("launch" & t.Key, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing) Is Nothing Then Continue For
            If Not t.SharedProps.Visible OrElse empty.Contains(t.Key) Then Continue For
            Dim before As Form() = Application.OpenForms.Cast(Of Form)().ToArray()
            Ui.AutoClose(DialogResult.Yes)
            Ui.OnDialog = AddressOf Answer
            Ui.ClickTool(main, t.Key)
            Pump(5)
            ' Opened screens are the visible forms that were not open before the click.
            Dim opened As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso Not before.Contains(x)).ToArray()
            ' A Dialog4330Form's title gets its 전표종류 appended, so the four named 4310-4340 entries
            ' can tell that one window's kinds apart.
            Dim screens() As String = opened.Select(Function(x) x.Text & If(TypeOf x Is Dialog4330Form, " " & CType(x, Dialog4330Form).m_str전표종류, "")).ToArray()
            ' A key fails if it opens more or fewer than one screen, if the title does not start
            ' with the expected prefix, or if any recorded message starts with "오류".
            If screens.Length <> 1 OrElse Not screens(0).StartsWith(If(named.ContainsKey(t.Key), named(t.Key), t.Key)) OrElse Ui.Shown.Any(Function(x) x.StartsWith("오류")) Then failed.Add(t.Key & ":" & String.Join("|", screens) & ":" & String.Join("|", Ui.Shown))
            For Each f As Form In opened
                f.Close()
            Next
        Next
        Assert.Empty(failed)
        main.Close()
        ' The level '2' user kim must not see any of the admin tools or the 작업로그 tab.
        AddUser("kim", "김", "2")
        main = Run({"kim", "kimpw"})
        For Each key As String In {"직원정보", "6500", "7011", "7012", "8000", "8001", "8002"}
            Assert.False(main.ToolbarManager.Tools(key).SharedProps.Visible, key)
        Next
        Assert.False(main.MainTabControl.Tabs("작업로그").Visible)
        main.Close()
    End Sub

    <Fact>
    Public Sub NoticeBoardIsTurnedOnIn7010AddsSearchesAndDiscardsOnlyTheAuthorsNotice()
        Prepare("t_m4")
        Dim main As frmMain = Run(Admin())
        Assert.False(main.MainTabControl.Tabs("사내게시판").Visible)
        Ui.ClickTool(main, "7010")
        Pump()
        Dim d As DatabaseSettingsForm = Dialog7010
        d.SettingsTabControl.SelectedTab = d.SettingsTabControl.Tabs("공용환경")
        Dim sp As FpSpread = d.spread공용환경
        sp.Refresh()
        Dim g As DataGridView = sp.Controls.OfType(Of DataGridView)().First()
        Assert.NotEqual(-1, RowOf(sp, "사내게시판_사용여부"))
        ' The cell is edited through the spread's DataGridView. Pump(3) lets the edit reach the
        ' spread before 확인 saves it.
        g.CurrentCell = g(1, RowOf(sp, "사내게시판_사용여부"))
        g.BeginEdit(True)
        g.EditingControl.Text = "True"
        g.EndEdit()
        Pump(3)
        d.btn확인.PerformClick()
        Assert.True(g_작업환경.b사내게시판_사용여부)
        main.Close()

        main = Run(Admin())
        Assert.True(main.MainTabControl.Tabs("사내게시판").Visible)
        Tab(main, "사내게시판")
        For Each n As String In {"첫 공지", "둘째 공지"}
            main.ed사내게시판_제목.Text = n
            main.ed사내게시판_내용.Text = n & " 내용"
            main.btn사내게시판_추가.PerformClick()
        Next
        ' On failure, the message lists what was shown and the total row count of the board table.
        Assert.True(2 = CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls사내게시판.TBLNAME_사내게시판 & " WHERE 등록자='관리자'")), String.Join("|", Ui.Shown) & TestDb.Scalar("SELECT COUNT(*) FROM " & cls사내게시판.TBLNAME_사내게시판).ToString)
        Dim board As FpSpread = main.spread사내게시판
        ' Column 7 holds the titles, newest first, so the second notice heads the list.
        Assert.Equal("둘째 공지,첫 공지", Column(board, 7))
        main.sed사내게시판_검색어.Text = "첫"
        main.btn사내게시판_검색.PerformClick()
        Assert.Equal("첫 공지", Column(board, 7))
        main.sed사내게시판_검색어.Text = ""
        ' With the start date tomorrow, no notice falls in range and the list is empty.
        main.sdt사내게시판_시작일자.Value = Now.AddDays(1)
        main.btn사내게시판_검색.PerformClick()
        Assert.Equal("", Column(board, 7))
        main.sdt사내게시판_시작일자.Value = Now.AddDays(-1)
        ' Choosing the last 자료종류 item refreshes the list at once and empties it. Item 0 brings
        ' both notices back.
        main.scb사내게시판_자료종류.SelectedIndex = main.scb사내게시판_자료종류.Items.Count - 1
        Assert.Equal(0, board.ActiveSheet.RowCount)
        main.scb사내게시판_자료종류.SelectedIndex = 0
        Assert.Equal("둘째 공지,첫 공지", Column(board, 7))
        ' Only 둘째 공지 is discarded, after the confirmation, and its row stores 폐기여부 '1'.
        main.pm사내게시판_폐기.PerformClick()
        Assert.Contains("폐기 하시겠습니까?", Ui.Shown)
        Assert.Equal("첫 공지", Column(board, 7))
        Assert.Equal("1", TestDb.Scalar("SELECT 폐기여부 FROM " & cls사내게시판.TBLNAME_사내게시판 & " WHERE 제목='둘째 공지'"))
        main.Close()

        ' The level '1' user kim is refused when discarding the admin's notice, and the list keeps
        ' it.
        AddUser("kim", "김", "1")
        main = Run({"kim", "kimpw"})
        Ui.Shown.Clear()
        main.pm사내게시판_폐기.PerformClick()
        Assert.Equal({"다른 사람이 등록한 자료입니다."}, Ui.Shown.ToArray())
        Assert.Equal("첫 공지", Column(main.spread사내게시판, 7))
        main.Close()
    End Sub

    ' A cash sale with 10% VAT, stored as 2120 stores its voucher.
    Private Shared Sub Sale(ByVal d As Date, ByVal supply As Double)
        Dim v As New cls전표("t")
        v.거래일자 = d : v.전표종류 = cls전표종류.매출 : v.거래처코드 = "C001" : v.전표보조종류 = "1"
        ' The VAT is a tenth of supply, and the whole total is paid in cash: 30,000 gives 3,000
        ' VAT and 33,000 in total.
        v.공급가액 = supply : v.부가세 = supply / 10 : v.합계금액 = supply * 1.1 : v.현금금액 = supply * 1.1
        v.전표번호 = cls전표.get신규전표번호("t", d)
        Assert.True(v.write전표레코드("t", v, DbManager.cls기록종류.추가))
    End Sub

    ' Opens a tab of the main window as a user clicks it: only the open tab's buttons take clicks.
    Private Shared Sub Tab(ByVal main As frmMain, ByVal key As String)
        main.MainTabControl.SelectedTab = main.MainTabControl.Tabs(key)
    End Sub

    <Fact>
    Public Sub StatusTabsShowWhatTheCodeReadsAndTheDailyFiguresNeed2510()
        Prepare("t_m5")
        Dim main As frmMain = Run(Admin())
        ' Panel 4 of the status bar shows the worker as id(name).
        Assert.Equal(관리자ID() & "(관리자)", main.MainStatusBar.Panels(4).Text)
        cls작업상태.update작업상태(frmMain.ScreenId, "테스트작업")
        Tab(main, "작업상태")
        main.btn검색.PerformClick()
        Assert.Contains("테스트작업", Column(main.spread작업상태, 4))
        Assert.Equal(g_작업환경.로그인일시.ToString("yyyy-MM-dd HH:mm:ss"), main.spread작업상태.ActiveSheet.Cells(0, 6).Text)
        ' set기능사용여부 shows 작업로그 to the admin by the lowercased id, which the coded 관리자ID() never equals.
        Assert.False(main.MainTabControl.Tabs("작업로그").Visible)
        ' The tab is made visible by hand so the log search can still be exercised.
        main.MainTabControl.Tabs("작업로그").Visible = True
        cls작업이벤트.write레코드(frmMain.ScreenId, 관리자ID(), "로그내용", "로그제목", "1", 0)
        Tab(main, "작업로그")
        main.btn검색_작업로그.PerformClick()
        Assert.Contains("로그제목", Column(main.spread작업로그, 4))
        Sale(Now.Date.AddDays(-1), 30000)
        Sale(Now.Date, 50000)
        Tab(main, "작업통계")
        ' Row 3 reads 1 sale and 55,000 for today (50,000 × 1.1), 1 sale and 33,000 for yesterday
        ' (30,000 × 1.1), and 22,000 as the difference between the two.
        Assert.Equal("1|55,000|1|33,000|22,000", String.Join("|", Enumerable.Range(1, 5).Select(Function(c) main.spread작업통계.ActiveSheet.Cells(3, c).Text)))
        Assert.NotEqual("", main.spread시재.ActiveSheet.Cells(0, 1).Text)
        main.Close()
        AddUser("lee", "이", "2")
        main = Run({"lee", "leepw"})
        Tab(main, "작업통계")
        ' The level '2' user lee sees no figure in that cell.
        Assert.Equal("", main.spread작업통계.ActiveSheet.Cells(3, 2).Text)
        main.Close()
    End Sub

    <Fact>
    Public Sub LogoutAndOtherIdReturnToTheLoginAndBack()
        Prepare("t_m6")
        AddUser("kim", "김", "2")
        Dim main As frmMain = Run(Admin())
        ' The pair is queued before the click, because the login appears while Link is still
        ' pumping.
        Logins.Enqueue({"kim", "kimpw"})
        Link(main.llb다른ID로그인)
        Assert.Equal("kim", g_작업환경.작업자아이디)
        Assert.Contains("kim(김)", main.MainStatusBar.Panels(4).Text)
        Logins.Enqueue({"kim", "kimpw"})
        Link(main.llb로그아웃)
        Assert.Equal("kim", g_작업환경.작업자아이디)
        Assert.Contains("로그인", Ui.Shown)
        Ui.Shown.Clear()
        ' The queue is now empty, so this login is cancelled. The main window stays shown with kim
        ' still logged in.
        Link(main.llb로그아웃)
        Assert.Contains("로그인", Ui.Shown)
        Assert.True(main.Visible)
        main.Close()
    End Sub
End Class
