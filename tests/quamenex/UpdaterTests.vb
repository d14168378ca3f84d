Option Strict Off
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading

' Runs quamenex's frmUpdate as its Main does (Application.Run on an STA thread), in this process, against the
' stand-in update server. Every message box the program shows is recorded and answered with OK by a UI
' timer, so the real code paths run on. Xvfb has no window manager, so nothing activates the window:
' activate() raises Activated as a click on the window would.
Friend Class UpdaterRun
    Public m_form As frmUpdate
    Public m_messages As New ArrayList
    Private m_ended As New ManualResetEvent(False)
    Private m_shown As New ManualResetEvent(False)

    Public Sub New()
        ' A fresh start of the program: its Shared state as at process start.
        clsPacket.m_bUpdateError = False
        clsPacket.m_bClosing = False
        clsPacket.m_bGetFileError = False
        ' m_bFirstTime is a non-public Shared field, so reflection is the only way to put it back
        ' to True between runs in one process.
        GetType(frmUpdate).GetField("m_bFirstTime", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, True)
        Dim t As New Thread(AddressOf run)
        ' Windows Forms expects a single-threaded apartment on the thread that runs its message
        ' loop and shows its dialogs.
        t.SetApartmentState(ApartmentState.STA)
        ' A background thread cannot keep the test process alive if a form never closes.
        t.IsBackground = True
        t.Start()
        ' The constructor blocks until the form is shown or run has ended, for at most 30 s. A
        ' timeout is ignored, and the test's next waits then fail.
        m_shown.WaitOne(30000)
    End Sub

    Private Sub run()
        ' A Forms timer ticks on this thread's message loop, and a modal box pumps that loop too,
        ' so answerMessageBoxes runs while the program is stuck inside a message box call.
        Dim tm As New System.Windows.Forms.Timer
        tm.Interval = 200
        AddHandler tm.Tick, AddressOf answerMessageBoxes
        tm.Start()
        m_form = New frmUpdate
        AddHandler m_form.Shown, Sub() m_shown.Set()
        Application.Run(m_form)
        tm.Stop()
        ' m_shown is also set here, so a form that closes before Shown still releases the
        ' constructor.
        m_shown.Set()
        m_ended.Set()
    End Sub

    Private Sub answerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' Iterates a copy, because closing a form removes it from Application.OpenForms during the
        ' loop.
        For Each f As Form In New ArrayList(Application.OpenForms)
            ' Every open form other than frmUpdate is taken to be a message box.
            If Not TypeOf f Is frmUpdate Then
                Dim s As String = ""
                Dim t As Type = f.GetType()
                ' Walks from the dialog's own type up to Form, taking each private String field
                ' declared at each level. The text and caption are recorded this way without
                ' knowing the dialog's field names; a Nothing field adds only a line feed.
                Do While Not t Is GetType(Form)
                    For Each fi As FieldInfo In t.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                        If fi.FieldType Is GetType(String) Then s += fi.GetValue(f) & ControlChars.Lf
                    Next
                    t = t.BaseType
                Loop
                SyncLock m_messages
                    m_messages.Add(s)
                End SyncLock
                ' The DialogResult is set before Close, so the program's call that showed the box
                ' returns OK and carries on.
                f.DialogResult = DialogResult.OK
                f.Close()
            End If
        Next
    End Sub

    Public ReadOnly Property ended() As Boolean
        Get
            ' WaitOne(0) tests the event without blocking.
            Return m_ended.WaitOne(0)
        End Get
    End Property

    Public Function waitEnd() As Boolean
        ' Returns False if the form is still open after 30 s.
        Return m_ended.WaitOne(30000)
    End Function

    Public Function ctl(ByVal strName As String) As Control
        ' Searches nested controls and takes the first match; a name with no match throws. Callers
        ' run this on the form's thread.
        Return m_form.Controls.Find(strName, True)(0)
    End Function

    Public Function text(ByVal strName As String) As String
        ' Invoke runs the read on the UI thread and blocks the test thread until it returns the
        ' text.
        Return m_form.Invoke(New Func(Of String)(Function() ctl(strName).Text))
    End Function

    Public Sub activate()
        ' BeginInvoke queues the call and returns at once. What the program does after activation
        ' is awaited with waitText.
        m_form.BeginInvoke(New MethodInvoker(Sub() GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m_form, New Object() {EventArgs.Empty})))
    End Sub

    Public Sub click(ByVal strName As String)
        ' BeginInvoke rather than Invoke, because a click handler may run long or open modal
        ' boxes. Invoke would hold the test thread until the handler ended.
        m_form.BeginInvoke(New MethodInvoker(Sub() CType(ctl(strName), Button).PerformClick()))
    End Sub

    Public Sub link(ByVal strName As String)
        ' Raises LinkClicked for the label's first link through the protected OnLinkClicked, as a
        ' mouse click on it would.
        m_form.BeginInvoke(New MethodInvoker(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl(strName), New Object() {New LinkLabelLinkClickedEventArgs(CType(ctl(strName), LinkLabel).Links(0))})))
    End Sub

    ' Waits up to 30 s until the control's text contains s
    Public Function waitText(ByVal strName As String, ByVal s As String) As Boolean
        ' 300 polls 100 ms apart give the 30 s limit, and each poll is one Invoke through text.
        For i As Integer = 1 To 300
            If text(strName).Contains(s) Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Function allMessages() As String
        SyncLock m_messages
            ' With no boxes shown the result is "", which the successful update test asserts.
            Return String.Join("|", CType(m_messages.ToArray(GetType(String)), String()))
        End SyncLock
    End Function
End Class

' One class, so these run one after another: they share port 1500 and the program's Shared state.
Public Class UpdaterTests
    Implements IDisposable

    ''' <summary>
    ''' The program's installed files are looked for and written in this folder, so install and
    ''' cleanInstall work there.
    ''' </summary>
    Private ReadOnly m_strApp As String = Application.StartupPath
    ''' <summary>
    ''' A Guid makes the served folder unique to each test instance.
    ''' </summary>
    Private ReadOnly m_strServe As String = Path.Combine(Path.GetTempPath(), "h3upd-serve-" & Guid.NewGuid().ToString("N"))
    Private m_server As UpdateServer.UpdateServer

    Public Sub New()
        Directory.CreateDirectory(m_strServe)
        ' 100000 bytes is more than the server's 32768-byte chunk. The download therefore takes
        ' four chunks: 3 × 32768 = 98304, and the last holds 1696.
        File.WriteAllBytes(Path.Combine(m_strServe, "a.dll"), New Byte(99999) {})
        File.WriteAllText(Path.Combine(m_strServe, "b.txt"), "new b")
        ' These stamps are newer than the 2020 ones that install gives the installed copies.
        File.SetLastWriteTimeUtc(Path.Combine(m_strServe, "a.dll"), New DateTime(2024, 5, 1, 0, 0, 0, DateTimeKind.Utc))
        File.SetLastWriteTimeUtc(Path.Combine(m_strServe, "b.txt"), New DateTime(2024, 5, 1, 0, 0, 0, DateTimeKind.Utc))
        ' Removes what an earlier, failed run may have left beside the program.
        cleanInstall()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener frees port 1500 for the next test.
        If Not m_server Is Nothing Then m_server.Stop()
        cleanInstall()
        Directory.Delete(m_strServe, True)
    End Sub

    Private Sub cleanInstall()
        ' File.Delete does not throw for a file that does not exist, so a partial install cleans
        ' up too.
        For Each s As String In New String() {"telreno.exe", "a.dll", "b.txt", "quamenex.ini"}
            File.Delete(Path.Combine(m_strApp, s))
        Next
        If Directory.Exists(Path.Combine(m_strApp, "update")) Then Directory.Delete(Path.Combine(m_strApp, "update"), True)
    End Sub

    ' The ERP installed beside the updater, with older copies of a.dll and b.txt
    Private Sub install()
        ' The empty telreno.exe and the older copies are the only setup difference between the
        ' first two tests.
        File.WriteAllText(Path.Combine(m_strApp, "telreno.exe"), "")
        For Each s As String In New String() {"a.dll", "b.txt"}
            File.WriteAllText(Path.Combine(m_strApp, s), "old")
            File.SetLastWriteTimeUtc(Path.Combine(m_strApp, s), New DateTime(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc))
        Next
    End Sub

    Private Sub startServer()
        ' No port is given, so the server takes the default 1500, the port the program connects
        ' to.
        m_server = New UpdateServer.UpdateServer(m_strServe, "2.0.1", "거래처 검색 개선")
    End Sub

    Private Function serverLog() As String
        ' Serve threads add to m_log concurrently, so it is read under the same lock they take.
        SyncLock m_server.m_log
            Return String.Join(",", CType(m_server.m_log.ToArray(GetType(String)), String()))
        End SyncLock
    End Function

    <Fact>
    Public Sub NotInstalled_ShowsMessageAndCloses()
        ' Without an installation the run ends by itself; no activate is needed.
        Dim r As New UpdaterRun
        Assert.True(r.waitEnd())
        Assert.Contains("설치되어 있지 않습니다", r.allMessages())
    End Sub

    <Fact>
    Public Sub ServerDown_ShowsMessageAndCloses()
        install()
        Dim r As New UpdaterRun
        Assert.True(r.waitEnd())
        Assert.Contains("업데이트 서버에 연결할 수 없습니다", r.allMessages())
    End Sub

    <Fact>
    Public Sub TwoNewerFiles_AreDownloadedInstalledAndRecorded_SecondRunFindsNothing()
        install()
        startServer()
        Dim r As New UpdaterRun
        ' Nothing activates the window under Xvfb, so the check starts only after this call.
        r.activate()
        Assert.True(r.waitText("lbMsg", "사용가능한 업데이트가 있습니다."), r.allMessages())
        Assert.Contains("거래처 검색 개선", r.text("txtBox"))
        Assert.Contains("a.dll", r.text("txtBox"))
        Assert.Contains("b.txt", r.text("txtBox"))
        r.click("btnUpdate")
        ' lbMsg takes the message after the log's last DoEvents, so the update's handler has ended when it shows
        Assert.True(r.waitText("lbMsg", "업데이트가 정상적으로 수행되었습니다."), r.text("txtBox") & r.allMessages())
        Assert.Equal(100000, New FileInfo(Path.Combine(m_strApp, "a.dll")).Length)
        Assert.Equal("new b", File.ReadAllText(Path.Combine(m_strApp, "b.txt")))
        ' After the update the temporary update folder is gone.
        Assert.False(Directory.Exists(Path.Combine(m_strApp, "update")))
        Assert.Contains("LastUpdateVersion=2.0.1", File.ReadAllText(Path.Combine(m_strApp, "quamenex.ini")))
        r.click("btn종료")
        Assert.True(r.waitEnd())
        ' A successful update shows no message box at all.
        Assert.Equal("", r.allMessages())

        ' The second run uses the same server and the now updated files. The UpdaterRun
        ' constructor has reset m_bFirstTime again.
        Dim r2 As New UpdaterRun
        r2.activate()
        Assert.True(r2.waitText("lbMsg", "사용가능한 업데이트가 없습니다."), r2.allMessages())
        ' Enabled is read through Invoke, on the form's thread.
        Assert.False(r2.m_form.Invoke(New Func(Of Boolean)(Function() r2.ctl("btnUpdate").Enabled)))
        r2.click("btn종료")
        Assert.True(r2.waitEnd())
    End Sub

    <Fact>
    Public Sub NoticeLinkStartsTheOpenerAndKeepsRunning_Close_DuringSession_LogsOut()
        install()
        startServer()
        Dim r As New UpdaterRun
        r.activate()
        Assert.True(r.waitText("lbMsg", "사용가능한 업데이트가 있습니다."), r.allMessages())
        Assert.Equal("http://www.homepage.example/Notice/List.asp", Ui.Opened(Sub() r.link("llb만상자료실에가기")))
        Assert.False(r.ended, r.allMessages())
        r.click("btn종료")
        Assert.True(r.waitEnd())
        ' RQLOGOUT reaches the server thread after the form has closed, so the log is given time
        ' to record it.
        Thread.Sleep(300)
        Assert.EndsWith("RQGETFLIST,RQLOGOUT", serverLog())
    End Sub

    ' The ERP's way (no frmUpdate, a background thread): login alone fills list, version and summary before
    ' m_LoginDone; the auth-number check is refused; a file the server lacks fails without hanging.
    <Fact>
    Public Sub ErpCheck_LoginFillsList_AuthNumberRefused_UnknownFileFails()
        install()
        startServer()
        ' There is no UpdaterRun here, so the Shared flags it resets are cleared by hand.
        clsPacket.m_bUpdateError = False
        clsPacket.m_bClosing = False
        Dim upd As New clsUpdate(New Form, m_strApp)
        Dim sock As New Sockets.Socket(Sockets.AddressFamily.InterNetwork, Sockets.SocketType.Stream, Sockets.ProtocolType.Tcp)
        upd.connect(New IPEndPoint(IPAddress.Loopback, 1500), sock)
        Assert.False(clsPacket.m_bUpdateError)
        ' The event is reset first, so the immediate WaitOne(0) proves that this login, before
        ' returning, set it.
        clsUpdate.m_LoginDone.Reset()
        upd.loginToUpdateServer(upd, False)
        Assert.True(clsUpdate.m_LoginDone.WaitOne(0))
        ' The served folder holds exactly a.dll and b.txt.
        Assert.Equal(2, upd.m_listUpdateFile.Count)
        Assert.Equal("2.0.1", clsUpdate.m_strSourceManSangVersion)
        Assert.Equal("거래처 검색 개선", clsPacket.m_strUpdateContents)
        ' The server answers RQCHKANO with a refusal. That gives False without marking an update
        ' error (next assert).
        Assert.False(upd.checkANo("1234-5678"))
        Assert.False(clsPacket.m_bUpdateError)
        Dim fi As New clsFileInfo
        fi.FName = "nothere.dll"
        Dim list As New ArrayList
        list.Add(fi)
        upd.setFileInfo(list)
        Directory.CreateDirectory(upd.m_strTargetUpdateDir)
        ' The server answers START_CODE for an unknown name with INVALID_CODE, so downloadFile
        ' returns False rather than waiting for chunks.
        Assert.False(upd.downloadFile(upd))
        upd.logout()
        upd.close()
        Thread.Sleep(300)
        ' The server logs a subcommand beside RQGETFILE. END_CODE falls into its closing branch.
        Assert.Contains("RQCHKANO,RQGETFILE START_CODE,RQGETFILE END_CODE,RQLOGOUT", serverLog())
    End Sub
End Class
