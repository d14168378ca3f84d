Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

'******************************************************************************************
' Name: clsFileInfo
' Desc: 업데이트 서버가 알려준 파일 하나 (이름, 크기, 수정시각 UTC)
'******************************************************************************************
Public Class clsFileInfo
    ''' <summary>
    ''' Name is a path relative to both the install folder and the update folder, where it is joined
    ''' with Path.Combine.
    ''' </summary>
    Public FName As String
    Public FSize As Long
    ''' <summary>
    ''' Built from the server's tick count as a UTC value and compared with UTC write times; it is
    ''' also stamped onto the downloaded file.
    ''' </summary>
    Public FTime As DateTime
End Class

'******************************************************************************************
' Name: clsUpdate
' Desc: 업데이트 서버(TCP 1500)에 접속하여 로그인, 버전정보, 파일목록, 파일받기, 설치를 한다.
'       frmUpdate(업데이트 프로그램)와 frmMain(ERP의 업데이트 검사 thread)이 함께 쓴다.
'       frmUpdate에서는 그 폼의 timer가 시간제한이고 pb1, lbStatus, lbStatus2, btnUpdate, lbMsg를 갱신한다.
'******************************************************************************************
Public Class clsUpdate
    ''' <summary>
    ''' Sent to the server at login; an empty stored value falls back to the file version of
    ''' telreno.exe.
    ''' </summary>
    Public Shared m_strTargetManSangVersion As String = ""  ' 설치된 버전
    Public Shared m_strSourceManSangVersion As String = ""  ' 서버의 버전
    Public Shared m_bViewErrorMsg As Boolean = True
    ''' <summary>
    ''' Set in the Finally of loginToUpdateServer, so a thread waiting on it is released whether
    ''' login succeeded or not; nothing in this class resets it.
    ''' </summary>
    Public Shared m_LoginDone As New ManualResetEvent(False)

    Public m_listUpdateFile As New ArrayList
    Public m_currFileInfo As clsFileInfo
    ''' <summary>
    ''' Index into the list given to setFileInfo; the caller must keep it within that list's range.
    ''' </summary>
    Public m_nCurrentIndex As Integer
    Public m_strTargetUpdateDir As String

    Private m_strAppPath As String
    Private m_dlg As frmUpdate          ' 업데이트 프로그램일 때만
    Private m_sock As Socket
    ''' <summary>
    ''' Byte count reported by receiveCallback for the current receive; 0 stands for a closed
    ''' connection or a failed EndReceive.
    ''' </summary>
    Private m_nRcv As Integer
    ''' <summary>
    ''' Used only when there is no frmUpdate, or when the call is off its UI thread; on the form's
    ''' thread the form timers apply instead.
    ''' </summary>
    Private Const WAIT_LIMIT As Integer = 30000  ' 폼 timer가 없을 때(ERP thread)의 시간제한(ms)

    Public Sub New(ByVal owner As Object, ByVal strAppPath As String)
        ' TryCast yields Nothing for any owner that is not a frmUpdate, and that Nothing selects
        ' the blocking wait and disables every screen update below.
        m_dlg = TryCast(owner, frmUpdate)
        m_strAppPath = strAppPath
        m_strTargetUpdateDir = Path.Combine(strAppPath, "update")
    End Sub

    Public Sub getTargetMansangVersion()
        m_strTargetManSangVersion = cls환경설정.getLastUpdateVersion()
        Dim strExe As String = Path.Combine(m_strAppPath, "telreno.exe")
        If m_strTargetManSangVersion = "" And File.Exists(strExe) Then
            ' Appending an empty string turns a Nothing FileVersion into an empty string.
            m_strTargetManSangVersion = FileVersionInfo.GetVersionInfo(strExe).FileVersion & ""
        End If
    End Sub

    Private Sub setError(ByVal strMsg As String)
        ' The flag is shared, so after this every request returns Nothing without sending until
        ' connect clears it.
        clsPacket.m_bUpdateError = True
        If m_bViewErrorMsg Then MsgBox(strMsg, MsgBoxStyle.Critical)
    End Sub

    '******************************************************************************************
    ' 대기: 업데이트 프로그램의 UI thread에서는 메시지를 돌리며 기다리고 폼 timer가 시간제한이 된다.
    ' 다른 thread(ERP)에서는 WAIT_LIMIT 만큼 기다린다.
    '******************************************************************************************
    Private Sub waitFor(ByVal ev As ManualResetEvent, ByVal t As System.Windows.Forms.Timer, ByVal nInterval As Integer)
        ' Off the form's UI thread the event is waited on without pumping messages, and a timeout
        ' only sets the error flag; the caller then finds no data or a cleared counter.
        If m_dlg Is Nothing OrElse m_dlg.InvokeRequired Then
            If Not ev.WaitOne(WAIT_LIMIT, False) Then setError("업데이트 서버로 부터 응답이 없습니다.")
            Exit Sub
        End If
        t.Interval = nInterval
        t.Start()
        ' The 10 ms waits keep the form repainting and handling input; the loop ends only when the
        ' event is set, while the timer started above runs alongside it.
        Do Until ev.WaitOne(10, False)
            Application.DoEvents()
        Loop
        t.Stop()
    End Sub

    Private Function timerOf(ByVal strName As String) As System.Windows.Forms.Timer
        ' With no form every name yields Nothing, which waitFor never uses because it takes the
        ' blocking branch first.
        If m_dlg Is Nothing Then Return Nothing
        Select Case strName
            Case "connect" : Return m_dlg.timerConnect
            Case "send" : Return m_dlg.timerSend
            Case "getfile" : Return m_dlg.timerGetFile
        End Select
        ' Any name other than connect, send or getfile, including the default "receive", uses the
        ' receive timer.
        Return m_dlg.timerReceive
    End Function

    Public Sub connect(ByVal ep As IPEndPoint, ByVal sock As Socket)
        ' Clears the error left by any earlier session; this is the only place the flag is cleared
        ' here.
        clsPacket.m_bUpdateError = False
        m_sock = sock
        Try
            clsPacket.m_connectDone.Reset()
            sock.BeginConnect(ep, AddressOf connectCallback, Nothing)
            waitFor(clsPacket.m_connectDone, timerOf("connect"), 10000)
            ' Connect failures are swallowed in connectCallback, so success is judged only by
            ' Connected after the wait.
            If Not sock.Connected Then setError("업데이트 서버에 접속할 수 없습니다.")
        Catch ex As Exception
            setError(ex.Message)
        End Try
    End Sub
    Private Sub connectCallback(ByVal ar As IAsyncResult)
        Try
            ' Exceptions are ignored here because connect reports the failure through
            ' sock.Connected.
            m_sock.EndConnect(ar)
        Catch ex As Exception
        End Try
        clsPacket.m_connectDone.Set()
    End Sub

    Private Function sendPacket(ByVal p As clsPacket) As Boolean
        Dim buf() As Byte = p.toBytes()
        clsPacket.m_sndDone.Reset()
        ' The whole buffer is handed to one BeginSend; a failure is reported through the shared
        ' error flag set in sendCallback.
        m_sock.BeginSend(buf, 0, buf.Length, SocketFlags.None, AddressOf sendCallback, Nothing)
        waitFor(clsPacket.m_sndDone, timerOf("send"), 10000)
        Return Not clsPacket.m_bUpdateError
    End Function
    Private Sub sendCallback(ByVal ar As IAsyncResult)
        Try
            m_sock.EndSend(ar)
        Catch ex As Exception
            clsPacket.m_bUpdateError = True
        End Try
        clsPacket.m_sndDone.Set()
    End Sub

    Private Function receiveBytes(ByVal buf() As Byte, ByVal t As System.Windows.Forms.Timer) As Boolean
        Dim nOff As Integer = 0
        ' A single receive may return fewer bytes than requested, so the loop keeps asking for the
        ' rest; for a 10-byte body arriving as 4 and then 6 bytes, nOff goes 0, 4, 10.
        Do While nOff < buf.Length
            clsPacket.m_rcvDone.Reset()
            ' Cleared before every receive so that a wait that ends without the callback running
            ' counts as a lost connection.
            m_nRcv = 0
            m_sock.BeginReceive(buf, nOff, buf.Length - nOff, SocketFlags.None, AddressOf receiveCallback, Nothing)
            waitFor(clsPacket.m_rcvDone, t, 30000)
            ' Zero bytes means the peer closed or EndReceive failed.
            If m_nRcv <= 0 Or clsPacket.m_bUpdateError Then
                setError("업데이트 서버와 연결이 끊겼습니다.")
                Return False
            End If
            nOff += m_nRcv
        Loop
        Return True
    End Function
    Private Sub receiveCallback(ByVal ar As IAsyncResult)
        Try
            m_nRcv = m_sock.EndReceive(ar)
        Catch ex As Exception
            m_nRcv = 0
        End Try
        clsPacket.m_rcvDone.Set()
    End Sub

    '******************************************************************************************
    ' 요청 하나를 보내고 그 응답(명령 + 1)을 받는다. 실패하면 Nothing (m_bUpdateError 설정)
    '******************************************************************************************
    Private Function request(ByVal cmd As CommandSequence, ByVal subCmd As SUBCMD_CODE, Optional ByVal data() As Byte = Nothing, Optional ByVal strTimer As String = "receive") As clsPacket
        ' A closing form or an earlier error stops every later request before anything is sent.
        If clsPacket.m_bClosing Or clsPacket.m_bUpdateError Then Return Nothing
        Try
            If Not sendPacket(New clsPacket(cmd, subCmd, RESULT_CODE.NULL_CODE, data)) Then Return Nothing
            ' The 4-byte length prefix is read first, and the body is then read as exactly that
            ' many bytes.
            Dim head(3) As Byte
            If Not receiveBytes(head, timerOf(strTimer)) Then Return Nothing
            Dim n As Integer = clsPacket.getLength(head)
            ' getLength returns -1 when the length is below the 6-byte header or above header plus
            ' MAX_SIZE, so the body allocation stays bounded.
            If n < 0 Then
                setError("업데이트 서버가 잘못된 자료를 보냈습니다.")
                Return Nothing
            End If
            Dim body(n - 1) As Byte
            If Not receiveBytes(body, timerOf(strTimer)) Then Return Nothing
            Dim p As clsPacket = clsPacket.fromBytes(body)
            ' Each reply must carry the request command plus one; any other command ends the
            ' session with an error.
            If p.m_cmd <> cmd + 1 Then
                setError("업데이트 서버가 잘못된 응답을 보냈습니다.")
                Return Nothing
            End If
            Return p
        Catch ex As Exception
            setError(ex.Message)
        End Try
        Return Nothing
    End Function

    '******************************************************************************************
    ' 로그인하고 버전정보와 파일목록을 받는다. bDisplay: 업데이트 프로그램의 화면에 결과를 보인다.
    ' 어떤 결과든 끝나면 m_LoginDone을 알린다.
    '******************************************************************************************
    Public Sub loginToUpdateServer(ByVal upd As clsUpdate, ByVal bDisplay As Boolean)
        Try
            upd.m_listUpdateFile.Clear()
            ' Login, version and file list run in order even after a rejection, but setError
            ' raises the shared flag, so the later requests return Nothing and the file list comes
            ' back empty.
            Dim p As clsPacket = upd.request(CommandSequence.RQLOGIN, SUBCMD_CODE.NULL_CODE, clsPacket.makeData(m_strTargetManSangVersion))
            If Not p Is Nothing AndAlso p.m_result <> RESULT_CODE.OK_CODE Then upd.setError("업데이트 서버가 로그인을 거부하였습니다.")
            p = upd.request(CommandSequence.RQVERINFO, SUBCMD_CODE.NULL_CODE)
            If Not p Is Nothing Then
                Dim r As BinaryReader = p.getReader()
                ' Version and summary are read as two length-prefixed strings in that order.
                m_strSourceManSangVersion = r.ReadString()
                clsPacket.m_strUpdateContents = r.ReadString()
            End If
            Dim nTotal As Long = upd.getUpdateFileList()
            If bDisplay And Not upd.m_dlg Is Nothing And Not clsPacket.m_bUpdateError Then
                If upd.m_listUpdateFile.Count > 0 Then
                    upd.disUpdateFileContents(upd, nTotal)
                    upd.m_dlg.lbMsg.Text = "사용가능한 업데이트가 있습니다."
                Else
                    upd.m_dlg.lbMsg.Text = "사용가능한 업데이트가 없습니다."
                End If
                ' Update stays enabled when files are left in the update folder from an earlier
                ' download, even if nothing new is listed.
                upd.m_dlg.btnUpdate.Enabled = upd.m_listUpdateFile.Count > 0 Or upd.existFileIntoUpdateDir
            End If
        Finally
            m_LoginDone.Set()
        End Try
    End Sub

    ' 서버의 파일목록 중 설치된 것보다 새로운 파일만 m_listUpdateFile에 넣고, 그 크기 합계를 돌려준다
    Public Function getUpdateFileList() As Long
        Dim nTotal As Long = 0
        m_listUpdateFile.Clear()
        Dim p As clsPacket = request(CommandSequence.RQGETFLIST, SUBCMD_CODE.NULL_CODE)
        If p Is Nothing Then Return 0
        Dim r As BinaryReader = p.getReader()
        Dim n As Integer = r.ReadInt32()
        For i As Integer = 1 To n
            Dim fi As New clsFileInfo
            fi.FName = r.ReadString()
            fi.FSize = r.ReadInt64()
            fi.FTime = New DateTime(r.ReadInt64(), DateTimeKind.Utc)
            Dim strInst As String = Path.Combine(m_strAppPath, fi.FName)
            ' The 2-second allowance keeps files whose times differ only slightly from being
            ' fetched again; with server time T, a local time of T-1s is skipped and T-3s is
            ' listed.
            If Not File.Exists(strInst) OrElse File.GetLastWriteTimeUtc(strInst) < fi.FTime.AddSeconds(-2) Then
                m_listUpdateFile.Add(fi)
                nTotal += fi.FSize
            End If
        Next
        Return nTotal
    End Function

    Public Sub disUpdateFileContents(ByVal upd As clsUpdate, ByVal nTotalSize As Long)
        If upd.m_dlg Is Nothing Then Exit Sub
        Dim s As String = "업데이트 버전: " + m_strSourceManSangVersion + ControlChars.CrLf + _
                          "요약 내용: " + ControlChars.CrLf + clsPacket.m_strUpdateContents + ControlChars.CrLf + _
                          "업데이트 파일:" + ControlChars.CrLf
        For Each fi As clsFileInfo In upd.m_listUpdateFile
            s += "  " + fi.FName + " (" + fi.FSize.ToString("#,0") + " bytes)" + ControlChars.CrLf
        Next
        With upd.m_dlg
            .txtBox.Text = s
            ' The maximum is kept between 1 and Int32.MaxValue, so a total of 0 gives 1 and a
            ' total above 2 GB is capped.
            .pb1.Maximum = CInt(Math.Max(1, Math.Min(nTotalSize, Integer.MaxValue)))
            .pb1.Value = 0
            .lbStatus.Text = upd.m_listUpdateFile.Count.ToString() + "개 파일, " + nTotalSize.ToString("#,0") + " bytes"
            .lbStatus2.Text = ""
        End With
    End Sub

    Public Sub setFileInfo(ByVal list As ArrayList)
        ' Late-bound under Option Strict Off; an index outside the list throws.
        m_currFileInfo = list(m_nCurrentIndex)
    End Sub

    '******************************************************************************************
    ' 현재 파일을 m_strTargetUpdateDir에 받는다. RQGETFILE START(이름) -> GET/NEXT (CONT..DONE) -> END
    '******************************************************************************************
    Public Function downloadFile(ByVal upd As clsUpdate) As Boolean
        If clsPacket.m_bClosing Then Return False
        clsPacket.m_bGetFileError = False
        clsPacket.m_bWaitGetFile = True
        Dim fi As clsFileInfo = upd.m_currFileInfo
        Dim strFile As String = Path.Combine(upd.m_strTargetUpdateDir, fi.FName)
        If Not upd.m_dlg Is Nothing Then upd.m_dlg.lbStatus2.Text = fi.FName
        Try
            ' FileMode.Create truncates any earlier partial copy of this file.
            Using fs As New FileStream(strFile, FileMode.Create)
                Dim p As clsPacket = upd.request(CommandSequence.RQGETFILE, SUBCMD_CODE.START_CODE, clsPacket.makeData(fi.FName), "getfile")
                ' A refused START leaves the error flag set, so the loop is skipped, but END is
                ' still sent below.
                If p Is Nothing OrElse p.m_result <> RESULT_CODE.OK_CODE Then clsPacket.m_bGetFileError = True
                Dim subCmd As SUBCMD_CODE = SUBCMD_CODE.GET_CODE
                Do Until clsPacket.m_bGetFileError
                    ' The first chunk is requested with GET and every later one with NEXT; CONT
                    ' means more data follows and DONE marks the last chunk.
                    p = upd.request(CommandSequence.RQGETFILE, subCmd, Nothing, "getfile")
                    If p Is Nothing OrElse (p.m_result <> RESULT_CODE.CONT_CODE And p.m_result <> RESULT_CODE.DONE_CODE) Then
                        clsPacket.m_bGetFileError = True
                        Exit Do
                    End If
                    fs.Write(p.m_data, 0, p.m_data.Length)
                    If Not upd.m_dlg Is Nothing Then
                        With upd.m_dlg
                            ' Progress is clamped to the maximum so that a server sending more
                            ' than the listed size cannot push the value out of range.
                            .pb1.Value = CInt(Math.Min(.pb1.Maximum, .pb1.Value + p.m_data.Length))
                            .lbStatus.Text = .pb1.Value.ToString("#,0") + " / " + .pb1.Maximum.ToString("#,0") + " bytes"
                        End With
                    End If
                    If p.m_result = RESULT_CODE.DONE_CODE Then Exit Do
                    subCmd = SUBCMD_CODE.NEXT_CODE
                Loop
                ' Sent whether the download succeeded or failed; its reply is ignored.
                upd.request(CommandSequence.RQGETFILE, SUBCMD_CODE.END_CODE, Nothing, "getfile")
            End Using
            ' The server's time is stamped only on a complete download; copyFileFromUpdateDir
            ' carries it to the installed file so the next list comparison treats it as current.
            If Not clsPacket.m_bGetFileError Then File.SetLastWriteTimeUtc(strFile, fi.FTime)
        Catch ex As Exception
            clsPacket.m_bGetFileError = True
            upd.setError(ex.Message)
        End Try
        clsPacket.m_bWaitGetFile = False
        ' Both the download flag and the session error count, so a transport failure inside
        ' request also yields False.
        downloadFile = Not (clsPacket.m_bGetFileError Or clsPacket.m_bUpdateError)
        If downloadFile And Not upd.m_dlg Is Nothing Then frmUpdate.addlog("완료.")
    End Function

    Public ReadOnly Property existFileIntoUpdateDir() As Boolean
        Get
            ' Files from an earlier download that are still in the folder make this True.
            Return Directory.Exists(m_strTargetUpdateDir) AndAlso Directory.GetFiles(m_strTargetUpdateDir).Length > 0
        End Get
    End Property

    ' 받은 파일을 설치 폴더에 덮어쓴다. 실행 중인 업데이트 프로그램 자신은 quamenex.new로 두면 ERP가 바꿔 넣는다.
    Public Sub copyFileFromUpdateDir()
        For Each strFile As String In Directory.GetFiles(m_strTargetUpdateDir)
            Dim strName As String = Path.GetFileName(strFile)
            ' The name check ignores case, so QUAMENEX.EXE is also written as quamenex.new.
            If String.Compare(strName, "quamenex.exe", True) = 0 Then strName = "quamenex.new"
            Dim strTarget As String = Path.Combine(m_strAppPath, strName)
            File.Copy(strFile, strTarget, True)
            ' Copies the downloaded file's write time onto the installed file, which keeps
            ' getUpdateFileList from listing it again.
            File.SetLastWriteTimeUtc(strTarget, File.GetLastWriteTimeUtc(strFile))
        Next
    End Sub

    Public Sub deleteFileFromUpdateDir()
        ' Removes the folder and everything in it; Directory.Delete throws if the folder does not
        ' exist.
        Directory.Delete(m_strTargetUpdateDir, True)
    End Sub

    ' 인증번호를 서버에 확인한다. 서버가 OK로 답할 때만 True
    Public Function checkANo(ByVal strANo As String) As Boolean
        ' Appending an empty string sends an empty string when strANo is Nothing.
        Dim p As clsPacket = request(CommandSequence.RQCHKANO, SUBCMD_CODE.NULL_CODE, clsPacket.makeData(strANo & ""))
        Return Not p Is Nothing AndAlso p.m_result = RESULT_CODE.OK_CODE
    End Function

    Public Sub logout()
        Try
            If Not m_sock Is Nothing AndAlso m_sock.Connected Then
                ' Sent synchronously without waiting for a reply, and any failure is ignored.
                m_sock.Send(New clsPacket(CommandSequence.RQLOGOUT, SUBCMD_CODE.NULL_CODE, RESULT_CODE.NULL_CODE).toBytes())
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub close()
        Try
            m_sock.Shutdown(SocketShutdown.Both)
        Catch ex As Exception
        End Try
        ' m_sock is assigned in connect, so connect must have been called before close.
        m_sock.Close()
    End Sub
End Class
