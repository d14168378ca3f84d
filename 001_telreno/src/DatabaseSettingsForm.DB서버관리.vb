' These handlers on the settings form manage the local database server: they detach and rename its
' data file, restore a backup over the current database, show the server password and port, change
' the password or port, and check plugin license keys. Each handler first tests the form-wide
' m_bDoEvents flag and returns when it is False, so clicks are ignored while that flag is down.
' launch8110 lowers the flag itself for the length of a restore. Password and port changes first
' pass validIP, which requires the configured server to be a local address. A port change closes
' the program's own connections, stops the service, writes the port, and restarts it, polling the
' service status in between.
Imports System.ServiceProcess

Partial Public Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

#Region "     상수 선언 "
    ''' <summary>
    ''' Passed as the screen identifier to cls자료관리 and to cls데이터테이블.changePassword.
    ''' </summary>
    Public Const ScreenId As String = "7010-환경설정"
#End Region

#Region "     변수 선언"
#End Region

#Region "     메시지 상수 선언"
    ' 플러그인 인증키 요청
    Private Const cMSG_플러그인_인증키요청 As String = "telreno 플러그인은 온라인상에서 플러그인을 구입하시면 자동으로 인증키 요청이 실행됩니다."
#End Region

    ''' <summary>
    ''' On success detach is disabled and rename and re-attach are enabled, so the same file cannot
    ''' be detached twice. On failure rename stays disabled, so a file that was never detached is
    ''' not offered for renaming.
    ''' </summary>
    Private Sub llb만상DB분리하기_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상DB분리하기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        If cls자료관리.detach만상DB파일(g_작업환경.DB명) Then
            llb만상DB분리하기.Enabled = False
            llb분리DB파일명변경.Enabled = True
            llb기존만상DB연결하기.Enabled = True
            MsgBox("만상DB가 정상적으로 분리되었습니다.", MsgBoxStyle.Information)
        Else
            llb분리DB파일명변경.Enabled = False
            MsgBox("만상DB를 분리하지 못하였습니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' After a successful rename all three links are disabled, so this form offers neither
    ''' detaching again nor re-attaching under the old name. On failure the links keep their state,
    ''' so the rename can be retried.
    ''' </summary>
    Private Sub llb분리DB파일명변경_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb분리DB파일명변경.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        If cls자료관리.rename만상DB파일(g_작업환경.DB명) Then
            llb기존만상DB연결하기.Enabled = False
            llb만상DB분리하기.Enabled = False
            llb분리DB파일명변경.Enabled = False
            MsgBox("분리된 DB파일명을 정상적으로 변경하였습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        Else
            MsgBox("분리된 DB파일명을 변경하지 못하였습니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Restores a backup chosen by the user. It runs only when the engine check passes, and it asks
    ''' for a Yes twice, once before and once after the file is chosen, because the restore deletes
    ''' the current database. It is also reached from llb자료복원.
    ''' </summary>
    Public Sub launch8110()

        If g_작업환경.검사_MSDE사용여부() = False Then
            ' String.Format puts the feature name into {0}, and style 48 is the exclamation icon.
            MsgBox(String.Format("이 {0}은(는) MSDE(Microsoft SQL Server Desktop Engine)를" + vbCrLf + _
                                 "사용하는 경우에만 지원합니다." + vbCrLf, _
                                  "자료복원 기능"), 48)
            Exit Sub
        End If

        If MsgBox("주의!!!" + vbCrLf + vbCrLf + _
                   "백업된 자료를 복원하는 작업입니다. 이 작업을 실행하면" + vbCrLf + _
                   "기존 telreno DB를 삭제한 후 백업본으로 복원합니다." + vbCrLf + _
                   "그러므로 기존 DB는 사용할 수 없게됩니다." + vbCrLf + vbCrLf + _
                   "복원 작업을 실행하시겠습니까?", vbExclamation + vbYesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Dim strFilename As String = ""
        Dim bResult As Boolean = False
        Dim ofdFileOpenDialog As New OpenFileDialog

        With ofdFileOpenDialog
            .DefaultExt = ""
            ' Setting FileName to the backup folder plus "*.*" opens the dialog in that folder
            ' with every file listed. Cancel leaves strFilename empty, and the next check exits.
            .FileName = cls작업환경.백업저장폴더 + "\" + "*.*"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then strFilename = ofdFileOpenDialog.FileName
        End With

        If strFilename = "" Then Exit Sub

        If MsgBox("최종 확인 !" + vbCrLf + "자료를 복원하면 기존자료는 삭제됩니다." + vbCrLf + vbCrLf + _
                  "정말로 복원하시겠습니까?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If


        Try
            ' Lowering the flag blocks this form's other handlers, including the ValueChanged
            ' handlers that setDialogItems could trigger while it refills controls. The flag is
            ' raised again after the Try, because exceptions are caught inside it.
            m_bDoEvents = False
            Me.Cursor = Cursors.WaitCursor
            Dim o자료관리 As New cls자료관리(ScreenId)
            ' When restore returns False nothing further runs and no message is shown here.
            If o자료관리.restore(strFilename) Then

                Me.Cursor = Cursors.Default

                ' After a restore the form leaves first-run mode and allows config loading.
                ' process저장하기 runs before the settings are read back. setDialogItems refills the
                ' controls only when get환경설정값 returns True.
                Me.m_bFirstRun = False
                Me.m_bCanLoadConfig = True

                process저장하기()

                bResult = g_작업환경.환경설정.get환경설정값(g_작업환경, m_bFirstRun, m_bCanLoadConfig)
                If bResult Then
                    bResult = setDialogItems()
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub llb자료복원_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb자료복원.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        launch8110()
    End Sub

    ''' <summary>
    ''' The password is read through the decoding getter under key DB_PWD2, and the port comes from
    ''' the DB포트 setting. A blank port falls back to getMSDEPort. Brackets around each value make an
    ''' empty value visible in the message.
    ''' </summary>
    Private Sub do암호및포트보기()
        Dim str암호 As String = ""
        Dim str포트 As String = ""

        str암호 = cls환경설정.getConfigString만상폴더WithDecode("DB_PWD2")
        str포트 = Trim(cls환경설정.getConfigString만상폴더("DB포트", ""))
        If (str포트 = "") Then
            str포트 = Trim(cls시스템환경.getMSDEPort())
        End If

        MsgBox("DB서버암호=[" + str암호 + "]" + vbCrLf + _
               "DB서버포트=[" + str포트 + "]", MsgBoxStyle.Information)
    End Sub

    Private Sub llbDB서버암호보기_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDB서버암호보기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        do암호및포트보기()
    End Sub

    ''' <summary>
    ''' get설정값 runs before the check, so the address tested is whatever it leaves in g_작업환경.DB서버.
    ''' The function returns False after a warning when that address is not local.
    ''' </summary>
    Function validIP() As Boolean
        get설정값()
        If cls환경설정.IsLocalIP(g_작업환경.DB서버) = False Then
            MsgBox("선택한 작업은 이 컴퓨터에 설치된 DB서버(MSDE)에만 해당됩니다." + vbCrLf + _
                   "다른 컴퓨터에 MSDE가 설치된 경우 그 컴퓨터에서 이 작업을" + vbCrLf + _
                   "실행하십시오.", 48)
            Return False
        End If
        Return True
    End Function

    Private Sub pmDB서버암호변경_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmDB서버암호변경.Click
        If Not m_bDoEvents Then Exit Sub

        If validIP() = False Then Exit Sub

        ' A password change also needs checkDB서버연결 to succeed.
        If checkDB서버연결() = False Then
            MsgBox("연결테스트 작업이 필요합니다. 먼저 <연결테스트>를 수행하십시오.", 48)
            Exit Sub
        End If

        Try

            ' The dialog reports m_bSuccess and m_str암호 after ShowDialog closes. changePassword
            ' runs only on success, and the notice about the file in the backup folder appears
            ' only when changePassword returns True.
            Dim dlg As New PasswordChangeForm
            With dlg
                .ShowDialog()
                If .m_bSuccess Then
                    Dim str암호 As String = .m_str암호
                    If cls데이터테이블.changePassword(ScreenId, str암호) Then
                        MsgBox("변경된 암호는 [" + cls작업환경.백업저장폴더 + "\만상_보안이벤트.txt]" + vbCrLf + _
                                "파일에 저장되었습니다. 이 파일을 안전한 곳에 보관하여 주십시오." + vbCrLf + vbCrLf + _
                                 "보관하신 후에는 반드시 삭제하여 주십시오." + vbCrLf + _
                                  "삭제후 휴지통을 비우거나 <SHIFT>키를 누른 상태에서 삭제하여 주십시오.", 48)
                    End If

                End If

            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub pmDB서버포트변경_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pmDB서버포트변경.Click
        If Not m_bDoEvents Then Exit Sub

        If validIP() = False Then Exit Sub

        If MsgBox("이 작업은 DB서버의 포트를 변경하는 작업입니다." + vbCrLf + _
            "이 작업을 수행하면 이 컴퓨터의 DB서버에 연결된" + vbCrLf + _
            "사용자 및 프로그램은 연결이 끊어지게됩니다." + vbCrLf + _
            "그러므로 이 작업을 실행하기 전에 이 컴퓨터의" + vbCrLf + _
            "DB서버에 접속한 모든 작업을 종료하십시오." + vbCrLf + vbCrLf + _
            "이 작업을 실행하시겠습니까?", vbExclamation + vbYesNo) <> MsgBoxResult.Yes Then
            Exit Sub
        End If


        ' One progress dialog is shown while connections close, hidden while the modal
        ' PortChangeForm is open, and reused for the stop, change and start stages.
        Dim fMsg As New ProgressDialog
        fMsg.setMsg("DB연결을 닫는 중입니다...", False, False)
        fMsg.Show()
        ' The program's two connections are closed before the service stops.
        DbManager.closeDB도소매관리()
        DbManager.closeDB작업상태()
        fMsg.Visible = False

        Dim w As New PortChangeForm
        Try
            w.ShowDialog()

            If w.m_bSuccess Then
                Dim str포트 As String = w.m_str포트

                fMsg.setMsg("MSDE 서비스 중지 중...", False, False)
                fMsg.Visible = True
                System.Windows.Forms.Application.DoEvents()

                ' The service is addressed as "MSSQL$" plus the instance name, the naming used for
                ' named SQL Server instances, on the local machine. Using disposes the controller
                ' on every exit.
                Using msdeService As New ServiceController("MSSQL$" + MSDE기본인스턴스(), "127.0.0.1")
                    msdeService.Refresh()

                    ' When the service can stop, Stop is requested unless it is already Stopped.
                    ' When it cannot, the code proceeds only if it is already Stopped or
                    ' StopPending, as when a stop is already under way. Any other status throws.
                    If (msdeService.CanStop) Then
                        If (msdeService.Status <> ServiceControllerStatus.Stopped) Then
                            msdeService.Stop()
                        End If
                    ElseIf msdeService.Status <> ServiceControllerStatus.Stopped AndAlso msdeService.Status <> ServiceControllerStatus.StopPending Then
                        Throw New InvalidOperationException("MSDE 서비스를 중지할 수 없습니다.")
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    ' ServiceController caches Status until Refresh is called, so each pass refreshes
                    ' it. DoEvents keeps the progress dialog painting while the stop completes. A stop
                    ' or start still pending after two minutes ends the wait with an error.
                    Dim t대기한도 As Date = Now.AddMinutes(2)
                    Do While msdeService.Status <> ServiceControllerStatus.Stopped
                        System.Windows.Forms.Application.DoEvents()
                        msdeService.Refresh()
                        If Now > t대기한도 Then Throw New InvalidOperationException("MSDE 서비스를 중지할 수 없습니다.")
                    Loop

                    fMsg.setMsg("MSDE 포트를 변경하고 있습니다...", False, False)
                    System.Windows.Forms.Application.DoEvents()

                    ' DB포트 is saved only when changeMSDEPort returns True, but the service is
                    ' restarted either way.
                    If cls시스템환경.changeMSDEPort(str포트) Then
                        cls환경설정.setConfigString만상폴더("DB포트", str포트, "")
                    End If

                    fMsg.setMsg("MSDE 서비스 시작 중...", False, False)
                    System.Windows.Forms.Application.DoEvents()
                    msdeService.Start()
                    t대기한도 = Now.AddMinutes(2)
                    ' A Stopped status also ends this wait with an error, since a service that
                    ' falls back to Stopped after Start will not reach Running. The two-minute
                    ' limit counts from the Start request.
                    Do While msdeService.Status <> ServiceControllerStatus.Running
                        System.Windows.Forms.Application.DoEvents()
                        msdeService.Refresh()
                        If msdeService.Status = ServiceControllerStatus.Stopped OrElse Now > t대기한도 Then Throw New InvalidOperationException("MSDE 서비스를 시작하지 못하였습니다.")
                    Loop

                    fMsg.setMsg("MSDE가 시작되었습니다.", False, False)

                    ' The port box changes only after the service reports Running, so any
                    ' exception leaves the old port shown.
                    edDB_포트.Text = str포트
                End Using
            End If

        Catch ex As Exception
            ' The dialog is hidden and the cursor reset before the error message appears. The
            ' cleanup after the Try runs on both paths.
            fMsg.Visible = False
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        w.Dispose()
        fMsg.Visible = False
        fMsg.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub llbDB서버포트보기_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbDB서버포트보기.LinkClicked
        If Not m_bDoEvents Then Exit Sub
        do암호및포트보기()
    End Sub

    ''' <summary>
    ''' This handler and the next two have no Handles clause, so they run only if attached with
    ''' AddHandler. All three show the same message.
    ''' </summary>
    Private Sub lnkG마켓인증키요청_LinkClicked(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    Private Sub lnk다나와인증키요청_LinkClicked(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    Private Sub lnk에누리인증키요청_LinkClicked(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If Not m_bDoEvents Then Exit Sub
        MsgBox(cMSG_플러그인_인증키요청, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Checks run in this order: required user fields, then a non-empty key, then valid인증키4 on the
    ''' trimmed business number, name and key. Only a key that passes is stored in g_작업환경 and the
    ''' spread grid, and 적용 is enabled. The check button stays hidden until the key is edited again.
    ''' </summary>
    Private Sub btn독립몰인증키확인_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn독립몰인증키확인.Click
        If m_bDoEvents = False Then Exit Sub

        If check사용자필수항목() = False Then Exit Sub

        ' 입력한 값 확인 
        If Trim(ed독립몰인증키.Text) = "" Then
            MsgBox("독립몰 인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed독립몰인증키.Focus()
            Exit Sub
        Else
            If g_작업환경.환경설정.valid인증키4(Trim(ed사업자번호.Text), Trim(ed상호.Text), _
                                              Trim(ed독립몰인증키.Text)) = False Then
                MsgBox("독립몰 인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        g_작업환경.플러그인_독립몰인증키 = Trim(ed독립몰인증키.Text)
        updateSpreadValue(spread공용환경, "플러그인_독립몰연동인증키", g_작업환경.플러그인_독립몰인증키)
        ' 인증키 가 확인되었으면
        btn적용.Enabled = True
        MsgBox("독립몰 인증키가 확인되었습니다. 올바른 인증키입니다.", _
               MsgBoxStyle.Information)
        btn독립몰인증키확인.Visible = False
    End Sub

    Private Sub UltraLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UltraLabel2.Click
    End Sub

    ''' <summary>
    ''' Editing a key shows and enables its check button again, so an edited key must be checked
    ''' again before use. The handler does nothing while m_bDoEvents is False.
    ''' </summary>
    Private Sub ed인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed인증키.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        btn인증키확인.Visible = True
        btn인증키확인.Enabled = True
    End Sub

    Private Sub ed독립몰인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed독립몰인증키.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        btn독립몰인증키확인.Visible = True
        btn독립몰인증키확인.Enabled = True
    End Sub

    Private Sub edG마켓인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edG마켓인증키.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        btnG마켓인증키확인.Visible = True
        btnG마켓인증키확인.Enabled = True
    End Sub

    Private Sub ed다나와인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed다나와인증키.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        btn다나와인증키확인.Visible = True
        btn다나와인증키확인.Enabled = True
    End Sub

    Private Sub ed에누리인증키_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed에누리인증키.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        btn에누리인증키확인.Visible = True
        btn에누리인증키확인.Enabled = True
    End Sub

    ''' <summary>
    ''' This follows the same order and effects as the independent-mall check, but validates with
    ''' valid인증키2.
    ''' </summary>
    Private Sub btn디어몰인증키확인_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn디어몰인증키확인.Click
        If m_bDoEvents = False Then Exit Sub

        If check사용자필수항목() = False Then Exit Sub

        ' 입력한 값 확인
        If Trim(ed디어몰인증키.Text) = "" Then
            MsgBox("디어몰인증키가 입력되지 않았습니다.", MsgBoxStyle.Critical)
            ed디어몰인증키.Focus()
            Exit Sub
        Else
            If g_작업환경.환경설정.valid인증키2(Trim(ed사업자번호.Text), Trim(ed상호.Text), _
                                              Trim(ed디어몰인증키.Text)) = False Then
                MsgBox("디어몰인증키가 올바르지 않습니다.", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        ' 인증키 가 확인되었으면
        g_작업환경.플러그인_디어몰인증키 = Trim(ed디어몰인증키.Text)
        updateSpreadValue(spread공용환경, "플러그인_디어몰인증키", g_작업환경.플러그인_디어몰인증키)
        btn적용.Enabled = True
        MsgBox("디어몰인증키가 확인되었습니다. 올바른 디어몰인증키입니다.", _
               MsgBoxStyle.Information)
        btn디어몰인증키확인.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the web page used to request a license key.
    ''' </summary>
    Private Sub llb인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb인증키요청.LinkClicked
        If m_bDoEvents = False Then Exit Sub

        openWebPage("http://www.vendor.example/MyPage/code_preinsert.asp")
    End Sub
End Class
