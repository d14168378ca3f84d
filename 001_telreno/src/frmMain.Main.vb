' Starts the main form and runs its start-up and background update work. Main runs a new frmMain;
' initFirst stores that form in the shared dlgMain and m_frmMain, restores its saved size and
' position, sets the date pickers and prepares the spread sheets. threadCheckUpdate_Method loops
' on a background thread. Each pass connects to the update server, logs in and waits on shared
' reset events for the login and plug-in checks, shows whether updates exist through
' dlgMain.Invoke, and then sleeps two hours. Other helpers copy the bulletin board record to and
' from the dialog controls and enable or hide toolbar and explorer items.
Imports System.Math
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region

    ''' <summary>
    ''' Runs a new frmMain as the application's message loop; the update thread reaches the same
    ''' instance through dlgMain once initFirst has stored it.
    ''' </summary>
    Shared Sub Main() 'Shared members belong to the class rather than an instance of the class.
        System.Windows.Forms.Application.Run(New frmMain())
    End Sub

    ''' <summary>
    ''' Compared with 0 before each validANO call in the update loop; validANO runs on any pass
    ''' where this count is still 0.
    ''' </summary>
    Private Shared m_nCheckANoCount As Integer = 0 ' 플러그인 버전 확인은 한번만 하기
    ''' <summary>
    ''' Starts unsignaled. The update thread resets it, calls validANO and then blocks on WaitOne
    ''' until something sets it.
    ''' </summary>
    Private Shared m_validANoDone As New System.Threading.ManualResetEvent(False)

    '-- 업데이트를 하지 않도록 설정
    Private Shared m_b업데이트가능 As Boolean = True

    '-- 업데이트날짜시간이 현재 시스템 시간보다 크면 false로 설정하여
    '-- 이후 Set통계 Thread에서 실행하지 않고 종료되도록 한다.
    Public Shared m_bCanRunSet작업통계 As Boolean = True
    Public Shared m_bCanRunCheckDB As Boolean = True
    Public Shared m_bCanRunCheckUpdate As Boolean = True
    Public Shared m_bCanRun작업상태갱신 As Boolean = True

    '***** 갱신이 제대로 되지 않아 timer 종료시 강제로 실행하도록 한다.
    Public Shared m_bRunCheckDB As Boolean = False

    Private Shared bFirstTime As Boolean = True

    ''' <summary>
    ''' Win32 message numbers for the end-session query, key-down and mouse-move messages.
    ''' </summary>
    Private Shared WM_QUERYENDSESSION As Integer = &H11
    Private Shared WM_KEYDOWN As Integer = &H100
    Private Shared WM_MOUSEMOVE As Integer = &H200

    Private Shared systemShutdown As Boolean = False

    ''' <summary>
    ''' Builds the shared update object for the start-up folder and asks it for the target version.
    ''' Returns False, after a message box, if either step throws; the caller then sets m_b2100사용가능
    ''' to True.
    ''' </summary>
    Private Function newUpdate() As Boolean
        Dim bRtn As Boolean = False

        Try
            m_update = New clsUpdate(Me, Application.StartupPath)
            If Not m_update Is Nothing Then
                clsUpdate.m_bViewErrorMsg = False
                m_update.getTargetMansangVersion()
                bRtn = True
            End If
        Catch ex As Exception
            bRtn = False
            MsgBox("quamenex 객체를 만들 수 없습니다." + vbCrLf + vbCrLf + _
                   "그러므로 quamenex 기능을 사용할 수 없습니다.", vbOKOnly + vbInformation)
        End Try
        Return bRtn
    End Function

    ''' <summary>
    ''' Puts a new IPv4 TCP stream socket into the shared m_client; the update loop calls this at
    ''' the start of every pass. A creation failure shows a message and returns False for that pass
    ''' only.
    ''' </summary>
    Private Function newClient() As Boolean
        Dim bRtn As Boolean = False

        Try
            m_client = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, _
                                                  System.Net.Sockets.SocketType.Stream, _
                                                  System.Net.Sockets.ProtocolType.Tcp)
            bRtn = True
        Catch ex As Exception
            bRtn = False
            MsgBox("네트워크 소켓 객체를 만들 수 없습니다." + vbCrLf + vbCrLf + _
                   "이런 경우 quamenex 기능을 사용할 수 없습니다.", vbOKOnly + vbInformation)
        End Try
        Return bRtn
    End Function
    ''' <summary>
    ''' Copies quamenex.new over quamenex.exe in the start-up folder when the .new file exists. Copy
    ''' leaves the .new file in place, so every later pass repeats the swap while it remains. IO
    ''' errors are swallowed without notice.
    ''' </summary>
    Private Shared Sub install만상업데이트()
        Dim oProcesses() As Process
        Dim strAppPath As String = Application.StartupPath
        Dim strAppNewName As String = strAppPath + "\quamenex.new"
        Dim strAppOldName As String = strAppPath + "\quamenex.exe"

        ' A running quamenex process holds its exe open, so the swap is skipped and tried again on
        ' the next pass.
        oProcesses = System.Diagnostics.Process.GetProcessesByName("quamenex")
        If oProcesses.Length > 0 Then
            Exit Sub
        End If

        Try
            If System.IO.File.Exists(strAppNewName) Then
                System.IO.File.Delete(strAppOldName)
                System.IO.File.Copy(strAppNewName, strAppOldName)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Body of the background update thread; it never exits and starts each new pass two hours
    ''' after the previous one finished.
    ''' </summary>
    Shared Sub threadCheckUpdate_Method()
        Dim strData As String
        Dim strActionMessage As String
        Dim lWaitSec As Long
        ' If the update object cannot be built, m_b2100사용가능 is set to True and the loop still
        ' starts.
        If Not dlgMain.newUpdate() Then
            g_작업환경.m_b2100사용가능 = True
        End If

        Do While (True)
            ' A socket failure sets the same flag and skips straight to the two-hour wait.
            If Not dlgMain.newClient() Then
                g_작업환경.m_b2100사용가능 = True
            Else
                dlgMain.Invoke(Sub() dlgMain.lbNotice2.Text = "업데이트 검사 중...")
                ' After connecting over m_client, clsPacket.m_bUpdateError decides whether the
                ' rest of the pass runs; on error only the notice label is cleared before
                ' sleeping.
                m_update.connect(dlgMain.m_remoteEP, m_client)
                If Not clsPacket.m_bUpdateError Then
                    ' The exe swap is tried before login on every pass whose connection succeeded.
                    install만상업데이트()
                    ' Reset before login starts, so WaitOne blocks until this login completes
                    ' rather than returning at once on a signal left over from the previous pass.
                    clsUpdate.m_LoginDone.Reset()
                    m_update.loginToUpdateServer(m_update, False)
                    clsUpdate.m_LoginDone.WaitOne()
                    ' 플러그인 버전 확인은 한번만 하기
                    If m_nCheckANoCount = 0 Then
                        ' Same reset-then-wait pattern as the login: the event is cleared first,
                        ' so only validANO's own signal releases this thread.
                        m_validANoDone.Reset()
                        dlgMain.validANO()
                        m_validANoDone.WaitOne()
                    End If

                    ' 업데이트 알림
                    dlgMain.Invoke(Sub() dlgMain.lbNotice.Text = "")
                    dlgMain.Invoke(Sub() dlgMain.edNoticeContents.Text = "")
                    ' And evaluates both operands. The notice appears only when the update file
                    ' list is non-empty and m_b업데이트가능 is True; when that flag is False neither
                    ' branch runs and the notice stays cleared.
                    If m_update.m_listUpdateFile.Count > 0 And m_b업데이트가능 Then
                        strActionMessage = "사용가능한 업데이트가 있습니다."
                        dlgMain.Invoke(Sub() dlgMain.pnlUpdateInfo.Visible = True)
                        dlgMain.Invoke(Sub() dlgMain.lbUpdateInfo.Text = strActionMessage)
                        dlgMain.Invoke(Sub() dlgMain.pnl업데이트알림.Visible = True)

                        strData = strActionMessage
                        dlgMain.Invoke(Sub() dlgMain.lbNotice.Text = strData)
                        ' Shows the source version from clsUpdate and the update summary from
                        ' clsPacket on separate lines.
                        dlgMain.Invoke(Sub() dlgMain.edNoticeContents.Text = "업데이트 버전: " + clsUpdate.m_strSourceManSangVersion + vbCrLf _
                                                      + "요약 내용: " + vbCrLf + clsPacket.m_strUpdateContents)
                    ElseIf m_b업데이트가능 Then
                        dlgMain.Invoke(Sub() dlgMain.pnl업데이트알림.Visible = False)
                        strData = "사용가능한 업데이트가 없습니다."
                        dlgMain.Invoke(Sub() dlgMain.lbNotice2.Text = strData)
                    End If

                    dlgMain.Invoke(Sub() dlgMain.lbNotice2.Text = "업데이트 검사 완료.")

                    ' Cleared at the end of every pass that reached the server.
                    dlgMain.m_bExplicitUpdateCheck = False

                    System.Threading.Thread.Sleep(200)
                    m_update.logout()
                    m_update.close()

                    ' Keeps the completion message visible for 10 seconds before clearing it.
                    System.Threading.Thread.Sleep(10000)
                    If dlgMain.lbNotice2.Text <> "" Then
                        dlgMain.Invoke(Sub() dlgMain.lbNotice2.Text = "")
                    End If
                End If

                dlgMain.Invoke(Sub() dlgMain.lbNotice2.Text = "")
            End If

            ' 7200 s × 1000 = 7,200,000 ms, which fits in an Integer, so CInt succeeds and the
            ' thread sleeps two hours.
            lWaitSec = 7200
            System.Threading.Thread.Sleep(CInt(lWaitSec * 1000))
        Loop
    End Sub

    Private Sub display일시()
        ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting the time; removing the Z
        ' leaves the local clock time in panel 3.
        Me.MainStatusBar.Panels.Item(3).Text = System.DateTime.Now.ToString("u").Replace("Z", "")
    End Sub

    '***** 폼에 대한 정보를 config 파일에 저장한다.
    Private Sub saveFormConfig()
        ' Each value is stored under its own key for this screen's id; loadFormConfig reads back
        ' the same four keys.
        cls환경설정.setConfigString만상폴더("Left", CStr(Me.Left), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("Top", CStr(Me.Top), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("Width", CStr(Me.Width), cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더("Height", CStr(Me.Height), cls공통.getScrId(ScreenId))
    End Sub
    '***** config 파일에서 폼의 정보를 가져온다
    Private Sub loadFormConfig()
        Dim lPos As Integer
        ' Val returns 0 for a missing or non-numeric entry, so the form opens at the left edge. A
        ' saved Left at or beyond the primary screen width also resets to 0; for example, 2500 on
        ' a 1920-wide screen becomes 0.
        lPos = CInt(Val(cls환경설정.getConfigString만상폴더("Left", cls공통.getScrId(ScreenId))))
        If lPos < 0 Then lPos = 0
        If lPos >= Screen.PrimaryScreen.Bounds.Width Then lPos = 0
        Me.Left = lPos

        lPos = CInt(Val(cls환경설정.getConfigString만상폴더("Top", cls공통.getScrId(ScreenId))))
        If lPos < 0 Then lPos = 0
        If lPos >= Screen.PrimaryScreen.Bounds.Height Then lPos = 0
        Me.Top = lPos

        lPos = CInt(Val(cls환경설정.getConfigString만상폴더("Width", cls공통.getScrId(ScreenId))))
        ' Width and height are not checked against the screen; zero, negative or missing values
        ' fall back to 984 by 644.
        If lPos <= 0 Then lPos = 984
        Me.Width = lPos

        lPos = CInt(Val(cls환경설정.getConfigString만상폴더("Height", cls공통.getScrId(ScreenId))))
        If lPos <= 0 Then lPos = 644
        Me.Height = lPos
    End Sub
    ''' <summary>
    ''' Stores this form in the shared dlgMain and m_frmMain, which threadCheckUpdate_Method uses,
    ''' so it must run before that thread does.
    ''' </summary>
    Private Sub initFirst()
        dlgMain = Me
        m_frmMain = Me

        loadFormConfig()

        '현재날짜를 입력한다.
        Me.dt작업일자.Value = System.DateTime.Now
        ' The work date goes into g_작업환경 as soon as the picker is set.
        g_작업환경.set작업일자(dt작업일자.Value)

        Me.dt시작일자.Value = System.DateTime.Now
        Me.dt종료일자.Value = dt시작일자.Value

        Me.dt시작일자_작업로그.Value = System.DateTime.Now
        ' Both end pickers copy dt시작일자, so each range starts as today to today.
        Me.dt종료일자_작업로그.Value = dt시작일자.Value

        cls환경설정.copyConfigString도소매관리2만상()

        '업데이트 알림은 무조건 check하지 않은 상태로 시작한다.
        Me.pnl업데이트알림.Visible = False
        Me.lbNotice.Text = ""
        Me.edNoticeContents.Text = ""

        Me.pnlUpdateInfo.Visible = False
        Me.lbUpdateInfo.Text = ""
        Me.pnl라이센스안내.Visible = False

        initSpread()
    End Sub

    ''' <summary>
    ''' Applies the g_작업환경 spread colour to the headers and corners of five sheets, sets their gray
    ''' areas to white, and colours the search and title panels.
    ''' </summary>
    Private Sub set배경색상()
        With Me.spread사내게시판.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With Me.spread작업통계.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With Me.spread작업상태.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With Me.spread작업로그.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With Me.spread시재.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        Me.pnl사내게시판_검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl사내게시판_제목.BackColor = g_작업환경.윈도우_배경색상

        Me.pnl작업상태_검색조건.BackColor = g_작업환경.검색조건_배경색상
        Me.pnl작업로그_검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub initSpread()
        '*** 스프레드의 모든 칼럼을 text로 하고 데이터를 출력하면 숫자 칼럼의 경우 오른쪽 정렬이 되지 않는다.
        '*** 이런 이유로 cell type을 Num type으로 해서 데이터를 출력하면 문제가 된다. 
        '*** (스프레드에도 값이 Number로 저장이 되어 Text로 검색이 되지 않는다)
        '*** 이럴 경우 text를 오른쪽 정렬하면 약간 보기에 이상할 수 있어서 찾은 방법이 
        '*** cell type을 NumCellType으로 하여 주고 display format을 255로 해서 출력해 주면 된다.

        '*** 위와 같은 처리를 해주려면 NumCellType이나 CurrencyCellType은 모두 초기화를 해야 한다.
        '*** 초기화를 하지 않으면 DecimalPlace 옵션에 의해서 상기와 같은 현상에 빠지게 된다. (정수도 소수점 이하로 표시된다.)
        '*** DecimalPlace와 display format을 같이 사용하면 소수점이마 표시되므로 전부 0으로 해야 한다.

        Dim nCol As Integer

        ' One TextCellType instance is shared by every column that receives it.
        Dim textcelltype1 As New TextCellType()
        Dim chkctype1 As New CheckBoxCellType()
        chkctype1.ThreeState = False

        '-----------------------------------------------------------------
        Dim numcellType1 As NumberCellType = New NumberCellType()
        ' Column 0 first gets numcellType1 with cls공통's settings and is then given numcellType2
        ' below, so numcellType2 is the type it keeps.
        cls공통.setNumCellValue(numcellType1, 0)
        Dim numcellType2 As NumberCellType = New NumberCellType()
        numcellType2.DecimalPlaces = 0

        ' Every 작업상태 column becomes centred text; unlike the bulletin board sheet, its columns get
        ' no auto sort.
        For nCol = 0 To Me.spread작업상태.ActiveSheet.ColumnCount - 1
            Me.spread작업상태.ActiveSheet.Columns(nCol).CellType = textcelltype1
            Me.spread작업상태.ActiveSheet.Columns(nCol).VerticalAlignment = CellVerticalAlignment.Center
        Next

        '공지사항 spread 관련 처리
        With Me.spread사내게시판.ActiveSheet
            For nCol = 0 To .ColumnCount - 1
                .Columns(nCol).CellType = textcelltype1
                .Columns(nCol).AllowAutoSort = True
                .Columns(nCol).VerticalAlignment = CellVerticalAlignment.Center
            Next

            '숫자 Cell이 있을 경우 
            .Columns(0).CellType = numcellType1
            ' Columns 10 to 14 become two-state check boxes, so the sheet needs at least 15
            ' columns or the column indexer throws.
            .Columns(13).CellType = chkctype1
            .Columns(10).CellType = chkctype1
            .Columns(11).CellType = chkctype1
            .Columns(12).CellType = chkctype1
            .Columns(14).CellType = chkctype1

            '숫자 Cell이 있을 경우 
            .Columns(0).CellType = numcellType2

            '등록시간 속성에 따라서 칼럼 폭을 조정한다.
            .Columns(3).Visible = Me.chk사내게시판_등록시간.Checked
            .Columns(0).Visible = False

            Dim spread2 As FarPoint.Win.Spread.FpSpread
            spread2 = Me.spread사내게시판
            ' The spread goes to setInputMap through a local variable and is then written back to
            ' the field.
            cls공통.setInputMap(spread2, True)
            Me.spread사내게시판 = spread2
        End With

    End Sub


    Private Sub init사내게시판_검색조건()
        '*** 검색조건 처리
        '*** 자료 종류 선택
        Me.scb사내게시판_자료종류.Text = "전체"

        Dim nDays As Integer = 0
        ' A configured span of 0 falls back to 3 days. The range runs that many days on each side
        ' of now; 3 gives now minus 3 days to now plus 3 days.
        nDays = g_작업환경.사내게시판_검색일수
        If nDays = 0 Then
            nDays = 3
        End If

        Me.sdt사내게시판_시작일자.Value = Date.Now.Subtract(New TimeSpan(nDays, 0, 0, 0))
        Me.sdt사내게시판_종료일자.Value = Date.Now.Add(New TimeSpan(nDays, 0, 0, 0))
        Me.sed사내게시판_검색어.Text = ""

        Me.sed사내게시판_자료개수.Text = ""

    End Sub
    Private Sub init사내게시판_DialogItems()
        '*** 자료 종류 선택
        Me.cb사내게시판_자료종류.Text = cls사내게시판.get자료종류명2_공지사항()

        Me.ed사내게시판_대상자.Text = "전체"
        Me.ed사내게시판_참조자.Text = ""
        Me.chk사내게시판_항상표시.Checked = False
        Me.chk사내게시판_완료여부.Checked = False
        Me.chk사내게시판_보류여부.Checked = False
        Me.chk사내게시판_취소여부.Checked = False
        Me.chk사내게시판_폐기여부.Checked = False

        Me.ed사내게시판_제목.Text = ""
        Me.dt사내게시판_등록일자.Value = System.DateTime.Now
        Me.dt사내게시판_등록시간.Value = System.DateTime.Now
        Me.dt사내게시판_예정일시.Value = System.DateTime.Now

        Me.ed사내게시판_완료일시.Text = ""
        Me.ed사내게시판_폐기자.Text = ""
        Me.ed사내게시판_폐기일시.Text = ""
        Me.ed사내게시판_내용.Text = ""
    End Sub

    ''' <summary>
    ''' Copies m_게시판 into the dialog. A flag string of "1" checks its box and any other value clears
    ''' it. The completion and discard times are shown only when their flag is "1"; otherwise the
    ''' text box is emptied.
    ''' </summary>
    Private Sub set사내게시판_DialogItems()
        Dim chkbValue As Boolean
        Dim date1 As String
        With m_게시판
            '*** 자료 종류 선택
            Me.cb사내게시판_자료종류.Text = cls사내게시판.get자료종류명2(.자료종류)

            Me.ed사내게시판_대상자.Text = .대상자
            Me.ed사내게시판_참조자.Text = .참조자
            chkbValue = False
            If .항상표시 = "1" Then chkbValue = True
            Me.chk사내게시판_항상표시.Checked = chkbValue
            chkbValue = False
            If .완료여부 = "1" Then chkbValue = True
            Me.chk사내게시판_완료여부.Checked = chkbValue
            chkbValue = False
            If .보류여부 = "1" Then chkbValue = True
            Me.chk사내게시판_보류여부.Checked = chkbValue
            chkbValue = False
            If .취소여부 = "1" Then chkbValue = True
            Me.chk사내게시판_취소여부.Checked = chkbValue
            chkbValue = False
            If .폐기여부 = "1" Then chkbValue = True
            Me.chk사내게시판_폐기여부.Checked = chkbValue

            Me.ed사내게시판_제목.Text = .제목
            Me.dt사내게시판_등록일자.Value = .등록일자
            Me.dt사내게시판_등록시간.Value = .등록일시
            Me.dt사내게시판_예정일시.Value = .예정일시

            date1 = ""
            If .완료여부 = "1" Then
                date1 = .완료일시.ToString("u").Replace("Z", "")
            End If
            Me.ed사내게시판_완료일시.Text = date1

            Me.ed사내게시판_폐기자.Text = .폐기자
            date1 = ""
            If .폐기여부 = "1" Then
                date1 = .폐기일시.ToString("u").Replace("Z", "")
            End If
            Me.ed사내게시판_폐기일시.Text = date1

            Me.ed사내게시판_내용.Text = .내용
        End With
    End Sub

    '사내게시판 Dialog의 Item들의 값을 m_게시판에 대입하여 준다.
    Private Sub get사내게시판_DialogItems()
        Dim date1 As String
        With m_게시판
            '*** 자료 종류 선택

            If .ID = 0 Then
                .initData()
            End If

            ' The author is filled with the current worker only when empty, so editing a record
            ' keeps its original author.
            If .등록자 = "" Then
                .등록자 = g_작업환경.작업자명
            End If

            .자료종류 = CStr(Me.cb사내게시판_자료종류.Value)

            .대상자 = Me.ed사내게시판_대상자.Text
            .참조자 = Me.ed사내게시판_참조자.Text
            .항상표시 = "0"
            If Me.chk사내게시판_항상표시.Checked Then
                .항상표시 = "1"
            End If
            .완료여부 = "0"
            If Me.chk사내게시판_완료여부.Checked Then
                .완료여부 = "1"
            End If
            .보류여부 = "0"
            If Me.chk사내게시판_보류여부.Checked Then
                .보류여부 = "1"
            End If
            .취소여부 = "0"
            If Me.chk사내게시판_취소여부.Checked Then
                .취소여부 = "1"
            End If
            .폐기여부 = "0"
            If Me.chk사내게시판_폐기여부.Checked Then
                .폐기여부 = "1"
            End If

            ' Only the title and body pass through DbManager.EStr; the other text fields are
            ' stored as typed.
            .제목 = DbManager.EStr(Me.ed사내게시판_제목.Text)
            .내용 = DbManager.EStr(Me.ed사내게시판_내용.Text)
            .등록일자 = Me.dt사내게시판_등록일자.Value
            .등록일시 = Me.dt사내게시판_등록시간.Value
            .예정일시 = Me.dt사내게시판_예정일시.Value

            If .완료여부 = "1" Then
                date1 = Me.ed사내게시판_완료일시.Text
                ' An empty completion time is parsed as 0001-01-01, the minimum Date. Any other
                ' text that is not a date makes Date.Parse throw.
                If date1 = "" Then
                    date1 = "0001-01-01"
                End If
                .완료일시 = Date.Parse(date1)
            End If
            If .폐기여부 = "1" Then
                .폐기자 = Me.ed사내게시판_폐기자.Text
                date1 = Me.ed사내게시판_폐기일시.Text
                If date1 = "" Then
                    date1 = "0001-01-01"
                End If
                .폐기일시 = Date.Parse(date1)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Clears the status text, refreshes the clock panel, empties the search boxes, sets the log
    ''' row limit to 300 and resets both bulletin board control groups.
    ''' </summary>
    Private Sub initDialogItems()
        Me.MainStatusBar.Panels(0).Text = ""
        display일시()

        Me.ed검색어.Text = ""
        Me.ed검색어_작업로그.Text = ""
        Me.ed작업내용_작업로그.Text = ""

        Me.ed최대개수_작업로그.Text = "300"
        Me.init사내게시판_검색조건()

        Me.init사내게시판_DialogItems()
    End Sub
    ''' <summary>
    ''' Turns off the toolbar and m_bDoEvents while the tools change. Both are restored after the
    ''' Try block, so they come back even when a step throws and the error is shown.
    ''' </summary>
    Private Sub set플러그인사용여부()
        Dim bDoEventsBackup As Boolean = Me.m_bDoEvents
        Dim bRtn As Boolean = False

        Try
            Me.m_bDoEvents = False
            Me.ToolbarManager.Enabled = False
            Me.ToolbarManager.ActiveTool = Nothing

            ' Each tool key comes from getScrId. If a key is missing from Tools, the indexer
            ' throws and every later setting in this block is skipped.
            Dim tb2ScrId As String = cls공통.getScrId("2810-디어몰 매출관리")
            Dim tb3ScrId As String = cls공통.getScrId("2910-G마켓 매출관리")
            Dim tb4ScrId As String = cls공통.getScrId("2920-다나와 매출관리")
            Dim tb5ScrId As String = cls공통.getScrId("2930-에누리 매출관리")
            Dim tb6ScrId As String = cls공통.getScrId("2010-매입전표 일괄처리")
            Dim tb7ScrId As String = cls공통.getScrId("2020-매출전표 일괄처리")
            Dim tb8ScrId As String = cls공통.getScrId("2200-A/S 관리대장")

            bRtn = False
            Me.ToolbarManager.Tools(tb3ScrId).SharedProps.Enabled = bRtn
            Me.ToolbarManager.Tools(tb3ScrId).SharedProps.Visible = bRtn

            bRtn = True
            Me.ToolbarManager.Tools(tb4ScrId).SharedProps.Enabled = bRtn
            Me.ToolbarManager.Tools(tb4ScrId).SharedProps.Visible = bRtn

            ' 엔누리에서 디어버튼으로 변경 처리 
            bRtn = False
            Me.ToolbarManager.Tools(tb5ScrId).SharedProps.Enabled = bRtn
            Me.ToolbarManager.Tools(tb5ScrId).SharedProps.Visible = bRtn

            bRtn = True
            Me.ToolbarManager.Tools(tb6ScrId).SharedProps.Enabled = bRtn
            Me.ToolbarManager.Tools(tb7ScrId).SharedProps.Enabled = bRtn

            ' bRtn is True here, so ExplorerBar items 2010 and 2020 under group 2000 are enabled
            ' along with the matching toolbar tools.
            If bRtn Then
                Me.ExplorerBar.Groups("2000").Items("2010").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
                Me.ExplorerBar.Groups("2000").Items("2020").Settings.Enabled = Infragistics.Win.DefaultableBoolean.True
            Else
                Me.ExplorerBar.Groups("2000").Items("2010").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
                Me.ExplorerBar.Groups("2000").Items("2020").Settings.Enabled = Infragistics.Win.DefaultableBoolean.False
            End If

            bRtn = True
            ' Only Enabled is set for tb2 and tb8; their Visible setting stays as it was.
            Me.ToolbarManager.Tools(tb2ScrId).SharedProps.Enabled = bRtn

            bRtn = True
            Me.ToolbarManager.Tools(tb8ScrId).SharedProps.Enabled = bRtn
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.ToolbarManager.Enabled = True
        Me.m_bDoEvents = bDoEventsBackup

    End Sub

End Class
