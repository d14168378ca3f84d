Option Strict Off
Option Explicit On 
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO


Partial Public Class frmUpdate

    Public SCR_ID As String = "0002-만상 업데이트"

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    '***************************************************************************************
    '
    ' Variables
    '
    '***************************************************************************************
    Private m_bDoEvents As Boolean = False
    Public Shared dlgMain As frmUpdate
    ''' <summary>
    ''' Set to the running form in frmUpdate_Load. The shared helpers (addlog, disQueueStatus and
    ''' the GetFile timer routines) reach the form's controls through it. addlog and disQueueStatus
    ''' do nothing while it is Nothing.
    ''' </summary>
    Private Shared m_CMD_SEQ As CommandSequence           ' command sequence 정보
    Private Shared m_client As System.Net.Sockets.Socket   ' client socket
    Public Shared m_threadDataProcess As Thread
    Public Shared m_threadReceive As Thread
    ''' <summary>
    ''' Created unsignaled. frmUpdate_Closing sets it so that anything waiting on it is released
    ''' when the form shuts down.
    ''' </summary>
    Private Shared m_allDone As New ManualResetEvent(False) ' waiting synchronization for receive
    Private m_update As clsUpdate
    Private m_ipHostInfo As IPHostEntry
    Private m_remoteEP As IPEndPoint
    Private Const QUEUE_SIZE As Integer = 4096
    ''' <summary>
    ''' Ring buffer of received chunks. A VB array declared with (QUEUE_SIZE) has QUEUE_SIZE + 1
    ''' slots, indices 0 to 4096. m_nStart is the next slot to read and m_nEnd the next slot to
    ''' write; the queue is empty when they are equal.
    ''' </summary>
    Private Shared m_dataQueue(QUEUE_SIZE) As MemoryStream
    Private Shared m_nStart As Integer = 0
    Private Shared m_nEnd As Integer = 0
    Private Const cMSG_업데이트_정상수행 As String = "업데이트가 정상적으로 수행되었습니다."
    Private Const cMSG_다운로드된파일로_업데이트진행 As String = "다운로드된 업데이트로 설치 중..."
    Private Const cMSG_사용가능업데이트_없음 As String = "사용가능한 업데이트가 없습니다."
    Private Const cMSG_업데이트_시작 As String = "업데이트를 시작합니다."
    Private Const cMSG_업데이트_계속 As String = "업데이트를 계속합니다."
    '******************************************************************************************
    ' Name: Main()
    ' Desc: 이 Class의 진입점
    '
    '******************************************************************************************
    <STAThread()> Public Shared Sub Main()
        ' Runs the form's message loop; from here on, everything is driven by the Load, Activated,
        ' click and timer events.
        System.Windows.Forms.Application.Run(New frmUpdate)
    End Sub   'Main

    Private Sub newUpdate()
        Dim strAppPath As String = Application.StartupPath
        ' The update helper receives this form and the startup folder. The target version it reads
        ' is shown in the title bar by initFirst.
        m_update = New clsUpdate(Me, strAppPath)
        If Not IsNothing(m_update) Then
            '********************************************************
            'strSourceDir 내재화후 추가분
            '********************************************************
            m_update.getTargetMansangVersion()
            '********************************************************
        End If
    End Sub
    Private Sub newClient()
        '********************************************************
        'Create a TCP/IP socket.
        '********************************************************
        m_client = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    End Sub
    ''' <summary>
    ''' Must run before connecting, because initForms relies on m_update and m_client created here,
    ''' and the title uses the version read by newUpdate.
    ''' </summary>
    Private Sub initFirst()
        newUpdate()
        newClient()
        '********************************************************
        btnUpdate.Enabled = False
        '********************************************************
        initQueue()
        '********************************************************
        Me.Text = "만상 업데이트 (만상 버전: " + clsUpdate.m_strTargetManSangVersion + ")"
    End Sub
    Private Function isInstalled만상() As Boolean
        Dim bRet As Boolean = False
        Dim strInstPath As String
        ' An empty or all-blank installed path from the settings class counts as not installed.
        strInstPath = Trim(cls환경설정.getInstalledPath())
        If strInstPath <> "" Then
            bRet = True
        End If
        Return bRet
    End Function
    Private Function isRun만상() As Boolean
        Dim bRet As Boolean = False
        Dim process_list() As Process
        ' Any process with this exact name counts, so one running instance is enough to block the
        ' update.
        process_list = Process.GetProcessesByName("만상")
        If process_list.Length > 0 Then
            bRet = True
        End If
        Return bRet
    End Function
    '*******************************************************************************************
    'Name   : Public Sub initForms
    'Desc   : 업데이트 접속을 위한 초기화 루틴
    '*******************************************************************************************
    Public Sub initForms()
        initFirst()
        Dim strServer, strConfServer As String
        Dim nPort As Integer
        strConfServer = Trim(cls환경설정.getUpdateServer())
        strServer = strConfServer
        ' The port is fixed at 1500. Whatever server the settings hold, the connection goes to the
        ' fixed host name below, and that host is written back to the settings at the end of this
        ' method.
        nPort = 1500
        If strConfServer <> "updateserver.example" Then
            strConfServer = "updateserver.example"
        End If
        m_ipHostInfo = Dns.Resolve(strConfServer)
        ' Only the first address returned by the lookup is used for the endpoint.
        m_remoteEP = New IPEndPoint(m_ipHostInfo.AddressList(0), nPort)
        ' Error pop-ups from the update helper are suppressed during the connect. Failure is read
        ' from clsPacket.m_bUpdateError instead, which frmUpdate_Load checks right after this
        ' method to decide whether to close the form.
        clsUpdate.m_bViewErrorMsg = False
        m_update.connect(m_remoteEP, m_client)
        If clsPacket.m_bUpdateError Then
            MsgBox("업데이트 서버에 연결할 수 없습니다." + ControlChars.CrLf + "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Information)
        End If
        cls환경설정.setUpdateServer(strConfServer)
    End Sub
    Private Shared Sub startGetFileTimer()
        Dim t As System.Windows.Forms.Timer
        t = dlgMain.timerGetFile
        ' Arms a 30-second watchdog (30000 ms). If stopGetFileTimer does not stop it first,
        ' timerGetFile_Tick reports no response and releases the send and receive waits.
        t.Interval = 30000
        t.Start()
        t = Nothing
    End Sub
    Private Shared Sub stopGetFileTimer()
        Dim t As System.Windows.Forms.Timer
        t = dlgMain.timerGetFile
        t.Stop()
        t = Nothing
    End Sub
    Private Shared Sub initQueue()
        ' Empties the ring buffer by making both indices equal; streams already stored stay in the
        ' array.
        m_nStart = 0
        m_nEnd = 0
    End Sub
    Private Shared Sub disQueueStatus()
        If Not IsNothing(dlgMain) Then
            Application.DoEvents()
        End If
    End Sub
    Private Shared Sub putQueue(ByRef ms As MemoryStream)
        ' The first case writes ahead of the reader without reaching the array end. The second
        ' case is a writer that has wrapped behind the reader and keeps a gap of at least one
        ' slot. Example: start 10, end 4096 fails the first test, so the ElseIf wraps the write to
        ' slot 0 and end becomes 1.
        If (m_nEnd >= m_nStart And m_nEnd < QUEUE_SIZE) Or (m_nEnd < m_nStart And m_nEnd + 1 < m_nStart) Then
            m_dataQueue(m_nEnd) = ms
            m_nEnd += 1
        ElseIf m_nEnd >= QUEUE_SIZE And m_nStart > 1 Then
            m_nEnd = 0
            m_dataQueue(m_nEnd) = ms
            m_nEnd += 1
        Else
            MsgBox("Overflow receive data queue", MsgBoxStyle.Critical)
        End If
        ' Pumps pending window messages after each put or get so the form stays responsive while
        ' the queue is worked.
        disQueueStatus()
    End Sub
    Private Shared Function getQueue() As MemoryStream
        Dim ms As MemoryStream
        ' Returns the oldest chunk and advances the read index, wrapping to 0 at QUEUE_SIZE.
        ' Returns Nothing when start equals end.
        If m_nStart <> m_nEnd Then
            ms = m_dataQueue(m_nStart)
            m_nStart += 1
            If m_nStart >= QUEUE_SIZE Then
                m_nStart = 0
            End If
        Else
            ms = Nothing
        End If
        disQueueStatus()
        Return ms
    End Function
    ''' <summary>
    ''' Returns True when there is nothing to update, or when every listed file downloaded and was
    ''' installed. Returns False after a failed download or any exception. bFirstTime only controls
    ''' whether the start message is logged.
    ''' </summary>
    Private Function processUpdate(ByRef upd As clsUpdate, Optional ByVal bFirstTime As Boolean = True) As Boolean
        Dim bFail As Boolean = False
        processUpdate = False
        Dim i, nDownCnt As Integer
        nDownCnt = 0
        Dim nTotalCount As Long
        Dim nCount, nRetry As Integer

        Try
            btnUpdate.Enabled = False
            ' While running, the exit button reads as stop. It is reset to exit on success or to
            ' cancel on failure.
            btn종료.Text = "중지"
            '***************************************************
            ' update파일 다운로드 폴더에서 파일이 있으면, 업데이트를 바로 실시한다.
            '***************************************************
            If upd.existFileIntoUpdateDir Then
                ' Files left in the download folder by an earlier run are installed and removed
                ' before the new list is fetched.
                addlog(cMSG_다운로드된파일로_업데이트진행)
                upd.copyFileFromUpdateDir()
                upd.deleteFileFromUpdateDir()
            End If
            '***************************************************
            '***************************************************
            ' 최초 다운로드 실시
            '***************************************************
            nTotalCount = upd.getUpdateFileList()
            If upd.m_listUpdateFile.Count > 0 Then
                upd.disUpdateFileContents(upd, nTotalCount)
            End If
            ' getUpdateFileList fills m_listUpdateFile. An empty list ends the method as a
            ' success, without creating the download folder or touching the version setting.
            If upd.m_listUpdateFile.Count <= 0 Then
                processUpdate = True
                GoTo END_UPDATE
            End If
            If bFirstTime Then
                addlog(cMSG_업데이트_시작)
            End If
            ' The download folder must exist before any file is fetched; CreateDirectory does
            ' nothing if it is already there.
            System.IO.Directory.CreateDirectory(upd.m_strTargetUpdateDir)
            '***************************************************

            processUpdate = True
            nRetry = 0
            nCount = upd.m_listUpdateFile.Count
            For i = 0 To (nCount - 1)
                ' setFileInfo reads the entry at m_nCurrentIndex, so the index is set first.
                ' downloadFile then works on m_currFileInfo.
                upd.m_nCurrentIndex = i
                upd.setFileInfo(upd.m_listUpdateFile)
                '**********************************************************
                addlog((i + 1).ToString() + "/" + CStr(nCount) + " [" + upd.m_currFileInfo.FName + "] 다운로드 중...", False)
                nRetry = 0
                ' Each file gets up to three attempts. After the third failure nRetry is 3, the
                ' log says the download failed, and the jump skips the remaining files with the
                ' result False.
                Do
                    processUpdate = upd.downloadFile(upd)
                    If processUpdate Then
                        Exit Do
                    End If
                    nRetry += 1
                    If nRetry >= 3 Then
                        addlog("다운로드 실패.")
                        GoTo QUIT_UPDATE
                    End If
                Loop
                If processUpdate = True Then
                    nDownCnt += 1
                End If
            Next
QUIT_UPDATE:
            ' The downloaded files are copied into place and the temporary copies deleted only
            ' when every file succeeded.
            If processUpdate Then
                addlog("업데이트 설치 중...", False)
                upd.copyFileFromUpdateDir()
                addlog("완료.")

                addlog("임시 파일 삭제 중...", False)
                upd.deleteFileFromUpdateDir()
                addlog("완료.")
            End If
            If Not processUpdate Then
                MsgBox("업데이트 다운로드 중 네트웍 오류가 발생되었습니다." + ControlChars.CrLf + "다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                ' The shared error flag makes a later click on the update button report a lost
                ' connection instead of retrying.
                clsPacket.m_bUpdateError = True
                btn종료.Text = "취소"
                GoTo END_UPDATE
            End If

            btn종료.Text = "종료"
            addlog(cMSG_업데이트_정상수행)
            lbMsg.Text = cMSG_업데이트_정상수행
            ' The source version is stored as the last applied version only on this fully
            ' successful path.
            cls환경설정.setLastUpdateVersion(clsUpdate.m_strSourceManSangVersion)
        Catch e As Exception
            ' Any exception makes the result False and shows the full exception text.
            processUpdate = False
            MsgBox(e.ToString(), MsgBoxStyle.Critical)
            btn종료.Text = "취소"
            clsPacket.m_bUpdateError = True
        End Try
END_UPDATE:
        ' The update button is re-enabled only after a failure, so it stays disabled once a run
        ' succeeds.
        If Not processUpdate Then
            btnUpdate.Enabled = True
        End If
    End Function
    'strMsg    : 로그에 기록할 문자열
    'bCRLF     : ControlChars.CrLf을 추가할 것인지 말지
    Public Shared Sub addlog(ByVal strMsg As String, Optional ByVal bCRLF As Boolean = True)
        ' Does nothing until frmUpdate_Load has set dlgMain.
        If Not IsNothing(dlgMain) Then
            With dlgMain
                .txtBox.AppendText(strMsg)
                If bCRLF Then
                    .txtBox.AppendText(ControlChars.CrLf)
                End If
                ' Putting the caret past the end and scrolling to it keeps the newest line
                ' visible. DoEvents repaints the box while UI-thread work such as processUpdate is
                ' still running.
                .txtBox.SelectionStart = Integer.MaxValue
                .txtBox.ScrollToCaret()
                Application.DoEvents()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Shared, so the login in frmUpdate_Activated happens once even though Activated fires every
    ''' time the window regains focus.
    ''' </summary>
    Private Shared m_bFirstTime As Boolean = True
    Private Sub frmUpdate_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Flags are raised and every wait handle is set before logging out. Any code blocked on
        ' connect, send, receive or the local wait is then released and sees a closing, failed
        ' state instead of staying blocked.
        clsPacket.m_bClosing = True
        clsUpdate.m_bViewErrorMsg = False

        m_allDone.Set()
        clsPacket.m_connectDone.Set()
        clsPacket.m_sndDone.Set()
        clsPacket.m_rcvDone.Set()
        '************************************************************
        clsPacket.m_bGetFileError = True
        clsPacket.m_bUpdateError = True

        If clsPacket.m_bWaitGetFile Then
        End If

        ' Logout is attempted whenever a socket object exists, even if the connection failed.
        If Not IsNothing(m_client) Then
            m_update.logout()
        End If
    End Sub

    Private Sub frmUpdate_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If m_bFirstTime = True Then
                m_bFirstTime = False
                ' Login runs on the first activation, after Load has connected. If the error flag
                ' is set afterwards, the update button is disabled and the exit button reads as
                ' exit.
                m_update.loginToUpdateServer(Me.m_update, True)
                '*****************************************************************
                If clsPacket.m_bUpdateError Then
                    btnUpdate.Enabled = False
                    btn종료.Text = "종료"
                End If
                '*****************************************************************
            End If
        Catch ex As System.Net.Sockets.SocketException
            MsgBox("ERROR: " + ex.ErrorCode.ToString() + ControlChars.CrLf + ex.ToString(), MsgBoxStyle.Critical)
            clsPacket.m_bUpdateError = True
        Catch ex As System.Exception
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
            clsPacket.m_bUpdateError = True
        End Try
    End Sub

    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        ' Must be set before anything logs, since addlog and the timer helpers go through dlgMain.
        dlgMain = Me
        '*****************************************************************
        Try
            ' Two preconditions are checked before any connection: the main application must be
            ' installed and must not be running. Either failure closes the form.
            If Not isInstalled만상() Then
                MsgBox("이 컴퓨터에는 만상이 설치되어 있지 않습니다." + ControlChars.CrLf + _
                    "만상을 설치한 후 만상업데이트를 실행하시기 바랍니다." + ControlChars.CrLf + ControlChars.CrLf + _
                      "이미 만상을 설치한 경우에는 만상 설치가 잘못된 경우일 수 있습니다." + ControlChars.CrLf + _
                      "만상을 제거한 후 다시 설치하시기 바랍니다.", MsgBoxStyle.Exclamation)
                Me.Close()
                Exit Sub
            End If

            If isRun만상() Then
                MsgBox("만상이 실행 중이면 업데이트를 수행할 수 없습니다." + ControlChars.CrLf + _
                       "만상을 종료하여 주십시오.", MsgBoxStyle.Exclamation)
                Me.Close()
                Exit Sub
            End If

            initForms()

            ' initForms reports a failed connect only through this flag.
            If clsPacket.m_bUpdateError Then
                Me.Close()
                Exit Sub
            End If
        Catch ex As System.Net.Sockets.SocketException
            clsPacket.m_bUpdateError = True
            MsgBox("ERROR: " + ex.ErrorCode.ToString() + ControlChars.CrLf + ex.ToString(), MsgBoxStyle.Critical)
        Catch ex As System.Exception
            clsPacket.m_bUpdateError = True
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
            Me.Close()
            Exit Sub
        End Try

        ' Reached after a successful init and also after a SocketException, which is caught
        ' without closing the form. Only from here on do the guarded click handlers respond.
        m_bDoEvents = True
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        ' Ignores clicks until frmUpdate_Load has finished.
        If Not m_bDoEvents Then Exit Sub

        ' A connection error recorded earlier blocks the update and turns the form into exit-only.
        If clsPacket.m_bUpdateError Then
            btnUpdate.Enabled = False
            btn종료.Text = "종료"
            MsgBox("업데이트 서버와 연결이 끊겼습니다." + ControlChars.CrLf + "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Information)
            Exit Sub
        End If

        processUpdate(m_update)
    End Sub

    Private Sub timerConnect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerConnect.Tick
        ' Connect watchdog. It stops itself so the message shows once, releases the connect wait
        ' and marks the error.
        timerConnect.Stop()
        MsgBox("업데이트 서버에 접속할 수 없습니다." + ControlChars.CrLf + "인터넷 환경을 확인한 후 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_connectDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub btn종료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn종료.Click
        Me.Close()
    End Sub

    Private Sub llb만상자료실에가기_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상자료실에가기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        openWebPage("http://www.homepage.example/Notice/List.asp")
    End Sub

    Private Sub timerSend_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSend.Tick
        ' Send watchdog. It stops itself, releases the send wait and marks the error.
        timerSend.Stop()
        MsgBox("네트웍 전송에 실패하였습니다." + ControlChars.CrLf + "다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_sndDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub timerReceive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerReceive.Tick
        ' Receive watchdog. It stops itself, releases the receive wait and marks the error.
        timerReceive.Stop()
        MsgBox("네트웍 수신에 실패하였습니다." + ControlChars.CrLf + "다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_rcvDone.Set()
        clsPacket.m_bUpdateError = True
    End Sub

    Private Sub timerGetFile_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerGetFile.Tick
        ' File-request watchdog started by startGetFileTimer. Unlike the other watchdogs, it
        ' releases both the send and receive waits.
        timerGetFile.Stop()
        MsgBox("업데이트 서버로 부터 응답이 업습니다." + ControlChars.CrLf + "잠시 후에 다시 시도하여 주십시오.", MsgBoxStyle.Critical)
        clsPacket.m_bUpdateError = True
        clsPacket.m_sndDone.Set()
        clsPacket.m_rcvDone.Set()
    End Sub

    Private Sub btnRQLOGOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRQLOGOUT.Click
        ' Manual logout, available once Load has completed.
        If Not m_bDoEvents Then Exit Sub
        m_update.logout()
    End Sub
End Class
