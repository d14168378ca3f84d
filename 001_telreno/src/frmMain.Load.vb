Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Load"
    '-----------------------------------------------------------------------------
    '설정 읽기 -> (처음 실행이면 환경설정 자동처리) -> DB연결 -> 로그인 -> 화면 초기화 -> 업데이트검사/timer
    '-----------------------------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' bFirstRun starts False, so the settings screen below opens only if check환경설정 turns it
        ' on.
        Dim bFirstRun As Boolean = False
        Try
            initFirst()
            g_작업환경.check환경설정(ScreenId, bFirstRun)
            ' Read here so that a normal start has the server information; on a first run it is
            ' read again after the settings screen has saved.
            g_작업환경.getDBServerInfo()
            If bFirstRun Then
                ' First run: the settings screen tests the connection, creates the database and its
                ' tables and saves; "0000" leaves connecting to the steps below.
                Dim dlg As New DatabaseSettingsForm
                dlg.m_strCallerID = "0000"
                dlg.m_bFirstRun = True
                dlg.m_bAutoCreateDBTable = True
                ' ShowDialog blocks until the settings screen closes. Dispose is then needed
                ' because a form shown modally is not disposed when it closes.
                dlg.ShowDialog()
                dlg.Dispose()
                ' The DB server and account as the settings screen saved them.
                g_작업환경.getDBServerInfo()
            End If
            ' Me.Close does not stop this method. The Return is what keeps the login and screen
            ' setup from running after a failed connection.
            If Not DbManager.openDB도소매관리(DbManager.g_odbcConnection, g_작업환경.작업일자, False) Then
                MsgBox("DB서버에 연결할 수 없습니다.", MsgBoxStyle.Critical)
                Me.Close()
                Return
            End If
            ' OrElse means the login runs only when the DB configuration was read. Either failure
            ' closes the form.
            If Not g_작업환경.getDBConfig(ScreenId) OrElse Not processLogin() Then
                Me.Close()
                Return
            End If
            ' The company values for the title that initForms sets first.
            g_작업환경.환경설정.get공용환경값_오류무시(g_작업환경)

            ' These objects are created only after a successful login, and before initForms runs.
            m_사용권한 = New cls사용권한(ScreenId)
            m_게시판 = New cls사내게시판
            m_결산보고서 = New 결산보고서.cls결산보고서
            m_결산보고서_전일 = New 결산보고서.cls결산보고서
            _progressDialog = New ProgressDialog
            ' The progress dialog is shown before initForms, so it is visible while the screens
            ' are set up.
            _progressDialog.Show()
            If Not initForms() Then
                Me.Close()
                Return
            End If
            createUpdateCheckThread()
            enableThread()
            ' m_bDoEvents becomes True only here, after everything else has succeeded. Every
            ' handler below that checks it ignores events raised while the form loads, including
            ' those raised when initForms sets control values.
            m_bDoEvents = True
        Catch ex As Exception
            ' Any exception during loading is reported and then closes the form.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub
#End Region

#Region "Menu"
    '-----------------------------------------------------------------------------
    '메뉴: 도구의 Key에 해당하는 launchNNNN을 실행한다.
    '-----------------------------------------------------------------------------
    Private Sub ToolbarManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        ' Menu clicks do nothing until loading has finished.
        If m_bDoEvents = False Then Return
        Select Case e.Tool.Key
            Case "3160", "3170", "3180"
                ' The second part of the caption, split on "-", with "대장" removed, is passed on.
                ' For example, "X-Y대장" gives "Y".
                launch3160(e.Tool.Key, Split(e.Tool.SharedProps.Caption, "-")(1).Replace("대장", ""))
            ' A key and a caption-style key can reach the same screen, so "7010" and "환경설정" both
            ' open the settings dialog.
            Case "7010", "환경설정"
                launch7010()
            Case "6500", "직원정보"
                launch6500()
            Case Else
                ' Any other key is turned into a private, parameterless instance method named
                ' "launch" plus the key. For example, key "8004" finds launch8004. Keys that have
                ' no such method are ignored, because method is Nothing for them.
                Dim method As System.Reflection.MethodInfo = Me.GetType().GetMethod("launch" & e.Tool.Key, System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance, Nothing, Type.EmptyTypes, Nothing)
                If Not method Is Nothing Then method.Invoke(Me, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' The dialog is ensured, tagged with the caller screen, and shown only if it is hidden, so a
    ''' repeated click reuses the open window. It gets focus only if it reported no error. On
    ''' failure it is disposed and the error is shown. Errors from Dispose are swallowed so that the
    ''' message still appears.
    ''' </summary>
    Private Sub launch7010() '환경설정
        Try
            Dialog.EnsureDialog7010()
            Dialog7010.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog7010.Visible = False Then
                Dialog7010.Show()
            End If
            If Dialog7010.m_b오류발생 = False Then
                Dialog7010.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog7010 Is Nothing = False Then
                    Dialog7010.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same ensure, show and focus pattern as launch7010, for the 6500 dialog.
    ''' </summary>
    Private Sub launch6500() '직원정보
        Try
            Dialog.EnsureDialog6500()
            Dialog6500.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog6500.Visible = False Then
                Dialog6500.Show()
            End If
            If Dialog6500.m_b오류발생 = False Then
                Dialog6500.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog6500 Is Nothing = False Then
                    Dialog6500.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    ''' <summary>
    ''' This follows the same pattern as launch7010; the menu reaches it through the reflection
    ''' lookup for key "8004".
    ''' </summary>
    Private Sub launch8004() '차기이월
        Try
            Dialog.EnsureDialog8004()
            Dialog8004.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog8004.Visible = False Then
                Dialog8004.Show()
            End If
            If Dialog8004.m_b오류발생 = False Then
                Dialog8004.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog8004 Is Nothing = False Then
                    Dialog8004.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub
#End Region

#Region "Timer"
    Private Sub timer_시간표시_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_시간표시.Tick
        ' Every tick redraws the date and time display.
        display일시()
    End Sub

    ' Starts the update check again when a re-login stopped it.
    Private Sub Timer_업데이트검사_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_업데이트검사.Tick
        If m_threadCheckUpdate Is Nothing Then createUpdateCheckThread()
    End Sub

    Private Sub timer_작업상태갱신_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer_작업상태갱신.Tick
        ' The refresh is skipped while loading, and whenever m_bCanRun작업상태갱신 is False.
        If m_bDoEvents = False Or m_bCanRun작업상태갱신 = False Then Return
        ' This screen's own status is written first, and then the status list is searched again.
        cls작업상태.update작업상태(ScreenId, "")
        process검색_작업상태()
    End Sub
#End Region

#Region "Events"
    Private Sub btn사내게시판_갱신_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_갱신.Click, pm사내게시판_추가.Click, pm사내게시판_추가_초기화포함.Click
        If m_bDoEvents = False Then Return
        ' The refresh button saves as 갱신. Both popup items save as 추가.
        process사내게시판저장(IIf(sender Is btn사내게시판_갱신, DbManager.cls기록종류.갱신, DbManager.cls기록종류.추가))
        ' "추가(초기화 포함)" also clears the entry fields for the next post.
        If sender Is pm사내게시판_추가_초기화포함 Then init사내게시판_DialogItems()
    End Sub

    ' A change of a search condition searches again.
    Private Sub btn사내게시판_검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_검색.Click, scb사내게시판_자료종류.SelectedIndexChanged, schk사내게시판_보류.CheckedChanged, schk사내게시판_완료.CheckedChanged, schk사내게시판_취소.CheckedChanged, schk사내게시판_폐기.CheckedChanged
        If m_bDoEvents = False Then Return
        process검색_사내게시판()
    End Sub

    Private Sub chk사내게시판_등록시간_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사내게시판_등록시간.CheckedChanged
        ' Column index 3 of the board sheet is shown only while the checkbox is checked.
        spread사내게시판.ActiveSheet.Columns(3).Visible = chk사내게시판_등록시간.Checked
    End Sub

    Private Sub spread사내게시판_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread사내게시판.LeaveCell
        ' A NewRow below 0 means no row is being entered, so nothing is loaded.
        If m_bDoEvents = False Or e.NewRow < 0 Then Return
        ' The values of the newly entered row are read first, so that set사내게시판_DialogItems fills
        ' the entry fields from that row.
        getValueSpread사내게시판(e.NewRow)
        set사내게시판_DialogItems()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Return
        process검색_작업상태()
    End Sub

    Private Sub btn검색_작업로그_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색_작업로그.Click
        If m_bDoEvents = False Then Return
        process검색_작업로그()
    End Sub

    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown, ed검색어_작업로그.KeyDown
        If m_bDoEvents = False Or e.KeyCode <> Keys.Enter Then Return
        ' Enter searches the list that belongs to the box it was pressed in: the status list for
        ' ed검색어, otherwise the work log.
        If sender Is ed검색어 Then process검색_작업상태() Else process검색_작업로그()
    End Sub

    ' 작업통계 and 당일시재 are read from 결산보고서 when their tab is opened.
    Private Sub MainTabControl_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles MainTabControl.SelectedTabChanged
        If m_bDoEvents = False Then Return
        ' The other tabs do not reload statistics when they are selected.
        If e.Tab.Key = "작업통계" OrElse e.Tab.Key = "당일시재" Then set작업통계()
    End Sub

    Private Sub dt작업일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt작업일자.ValueChanged
        If m_bDoEvents = False Then Return
        ' The new date is stored in the global environment first, and only then are the statistics
        ' read again.
        g_작업환경.set작업일자(dt작업일자.Value)
        set작업통계()
    End Sub

    Private Sub llb환경설정_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb환경설정.LinkClicked
        If m_bDoEvents = False Then Return
        launch7010()
    End Sub

    Private Sub llb만상웹사이트_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상웹사이트.LinkClicked
        If m_bDoEvents = False Then Return
        openWebPage("http://www.vendor-site.example/")
    End Sub

    ' Checks the key again (after it was entered in 7010-환경설정) and shows the result.
    Private Sub btn인증키확인_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn인증키확인.Click
        If m_bDoEvents = False Then Return
        ' m_bDoEvents is cleared while set작업설정 runs, so that events raised by the controls it
        ' changes are ignored. It is restored afterwards.
        m_bDoEvents = False
        set작업설정()
        m_bDoEvents = True
    End Sub

    ' The server state is the state of the connection whenever the settings page is drawn.
    Private Sub tp작업설정_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles tp작업설정.Paint
        ' Painting can happen before any connection exists, and the label is left unchanged then.
        If DbManager.g_odbcConnection Is Nothing Then Return
        ' The label shows "연결됨" only when the connection is Open. Every other state shows "연결 끊김".
        lb서버상태.Text = IIf(DbManager.g_odbcConnection.State = ConnectionState.Open, "연결됨", "연결 끊김")
    End Sub

    ' The hidden test tabs (debug, test, test2) are opened for the administrator.
    Private Sub UltraLabel6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UltraLabel6.Click
        ' The login ID is lowercased and compared with 관리자ID(). Nothing happens for other users or
        ' while loading.
        If m_bDoEvents = False Or g_작업환경.작업자아이디.ToLower <> 관리자ID() Then Return
        MainTabControl.Tabs.Item("debug").Visible = True
        MainTabControl.Tabs.Item("test").Visible = True
        MainTabControl.Tabs.Item("test2").Visible = True
    End Sub

    Private Sub btnRQLOGOUT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRQLOGOUT.Click
        ' m_update can be Nothing, for example before any update check has created it, so the
        ' click is ignored then.
        If m_bDoEvents = False Or m_update Is Nothing Then Return
        m_update.logout()
    End Sub
#End Region

End Class
