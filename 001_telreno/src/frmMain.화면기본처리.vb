' Partial frmMain members that set up the main window once a user is known. set기능사용여부 shows, hides
' or disables tabs and toolbar tools based on login, administrator status and g_작업환경 flags, and
' throws when no user is set. setTitle and setDB서버정보 fill the caption and server labels from
' g_작업환경 and the shared ODBC connection. The verify functions pass ScreenId to cls데이터테이블 for
' environment and screen-info refresh. setProcessMsg pushes messages to _progressDialog while
' startup work runs.
Imports System.ServiceProcess
Imports MySql.Data.MySqlClient
Imports merchant.DB


Partial Public Class frmMain : Inherits System.Windows.Forms.Form

#Region " 멤버변수 영역 "

#End Region

#Region " 화면 기본처리 "

    ''' <summary>
    ''' Everything below the user check assumes 작업자아이디 is set; with an empty ID, only a few tools
    ''' are hidden before the exception, so the debug and disabled-menu blocks never run.
    ''' </summary>
    Private Sub set기능사용여부()
        Dim sTBLNAME As String = cls상품마스터.TBLNAME_상품마스터
        Dim bEnabled As Boolean = False  ' ※ 기능 사용가능 여부
        Dim bVisible As Boolean = False  ' ※ 기능 숨기기/보이기 여부

        '-----------------------------------------------------------------------
        ' 사내게시판 탭 사용여부 
        If g_작업환경.b사내게시판_사용여부 Then
            MainTabControl.Tabs.Item("사내게시판").Visible = True
        Else
            MainTabControl.Tabs.Item("사내게시판").Visible = False
        End If

        '-----------------------------------------------------------------------
        ' 로그인 처리 - 작업자가 있을 경우만 사용가능

        If g_작업환경.작업자아이디 <> "" Then
            set플러그인사용여부()

            '-----------------------------------------------------------------------
            ' 클라이언트 - 서버 변환작업
            bVisible = False
            ToolbarManager.Tools("2320").SharedProps.Visible = bVisible

            '-----------------------------------------------------------------------
            ' 관리자 전용메뉴

            bVisible = False
            bVisible = False
            ' The stored ID is lowercased before being compared with 관리자ID(), so a mixed-case
            ' login still matches a lowercase administrator ID.
            If g_작업환경.작업자아이디.ToLower = 관리자ID() Then
                bVisible = True
            End If

            ToolbarManager.Tools("직원정보").SharedProps.Visible = bVisible
            MainTabControl.Tabs.Item("작업로그").Visible = bVisible
            ToolbarManager.Tools("6500").SharedProps.Visible = bVisible
            ToolbarManager.Tools("7011").SharedProps.Visible = bVisible
            ToolbarManager.Tools("7012").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8000").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8001").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8002").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8003").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8004").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8005").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8100").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8110").SharedProps.Visible = bVisible
            ' 8120 and 8130 stay hidden even for the administrator, unlike the tools above that
            ' follow bVisible.
            ToolbarManager.Tools("8120").SharedProps.Visible = False
            ToolbarManager.Tools("8130").SharedProps.Visible = False

            ToolbarManager.Tools("9003").SharedProps.Visible = bVisible

            '간단매입-2012-12-11 추가 시작
            bVisible = False
            ' Repeats the administrator test so this group can be changed on its own; bVisible was
            ' reset just above.
            If g_작업환경.작업자아이디.ToLower = 관리자ID() Then
                bVisible = True
            End If

            ToolbarManager.Tools("8036").SharedProps.Visible = bVisible
            ToolbarManager.Tools("8037").SharedProps.Visible = bVisible
            ' 8038 and 8039 are forced hidden for every user, whatever bVisible holds.
            ToolbarManager.Tools("8038").SharedProps.Visible = False  '2044 매출환출 건별입력 사용안함
            ToolbarManager.Tools("8039").SharedProps.Visible = False  '2045 매입환출 건별입력 사용안함
            ToolbarManager.Tools("8040").SharedProps.Visible = bVisible

            '간단매입-2012-12-11 추가 끝

            '-----------------------------------------------------------------------
            ' 장돌뱅이 사용여부
            bVisible = g_작업환경.b장돌뷰어_사용여부
            ' Visibility follows the setting directly, and the tooltip is only assigned when the
            ' tool is shown.
            ToolbarManager.Tools("9500").SharedProps.Visible = bVisible
            If bVisible Then
                ToolbarManager.Tools("9500").SharedProps.ToolTipText = "[장돌 뷰어]는 장돌뱅이의 장부를 조회하기 위한 것입니다." + vbCrLf & _
                    "이 기능이 필요하지 않은 경우 우측 하단의 장돌뷰어 사용" + vbCrLf & "을 언체크하십시오."
            End If

        Else
            ToolbarManager.Tools("환경설정").SharedProps.Visible = False
            ToolbarManager.Tools("직원정보").SharedProps.Visible = False

            '관리자 전용메뉴
            ToolbarManager.Tools("6500").SharedProps.Visible = False

            '백업메뉴
            ToolbarManager.Tools("7000").SharedProps.Visible = False
            ToolbarManager.Tools("7010").SharedProps.Visible = False
            ToolbarManager.Tools("7011").SharedProps.Visible = False

            '마법사
            ToolbarManager.Tools("8000").SharedProps.Visible = False
            ToolbarManager.Tools("9000").SharedProps.Visible = False


            ' Raised after hiding settings, staff, backup and wizard tools, so the caller must
            ' handle the failure; the form is left with those tools hidden.
            Throw New Exception("사용자가 지정되지 않았습니다.")
        End If

        '디버깅메뉴
        bVisible = False
        ' bVisible is fixed at False, so the debug and test tabs and tool 9000 are hidden for
        ' every logged-in user, administrator included.
        MainTabControl.Tabs.Item("debug").Visible = bVisible
        MainTabControl.Tabs.Item("test").Visible = bVisible
        MainTabControl.Tabs.Item("test2").Visible = bVisible
        ToolbarManager.Tools("9000").SharedProps.Visible = bVisible

        '-----------------------------------------------------------------------
        ' ※ 임시로 사용이 중지된 메뉴 모음

        bEnabled = False  ' ※ 기능 숨기기

        ' Tools set only with Enabled stay visible but greyed out, while those also given Visible
        ' disappear from the menu.
        ToolbarManager.Tools("1000").SharedProps.Enabled = bEnabled

        ToolbarManager.Tools("3040").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3040").SharedProps.Visible = bEnabled
        ToolbarManager.Tools("3100").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3100").SharedProps.Visible = bEnabled
        ToolbarManager.Tools("3110").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3115").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3120").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3130").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3140").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3150").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3320").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3330").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("3320").SharedProps.Visible = bEnabled
        ToolbarManager.Tools("3330").SharedProps.Visible = bEnabled

        ToolbarManager.Tools("5200").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("5320").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("5320").SharedProps.Visible = bEnabled

        ToolbarManager.Tools("7012").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("7012").SharedProps.Visible = bEnabled

        ToolbarManager.Tools("7020").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("7020").SharedProps.Visible = bEnabled

        ' 8120 and 8130 were already hidden in the logged-in branch; here they are also disabled.
        ToolbarManager.Tools("8120").SharedProps.Enabled = bEnabled
        ToolbarManager.Tools("8130").SharedProps.Enabled = bEnabled

    End Sub

    ''' <summary>
    ''' Builds the caption as screen id, product name, version, then the company name; for example
    ''' "&lt;id&gt;-&lt;product&gt;(灣商) (&lt;version&gt;) - &lt;상호&gt;", with the DB server and name
    ''' inserted before the company name only for the administrator.
    ''' </summary>
    Private Sub setTitle()
        Dim sTitle As String
        Dim sLoginID As String

        '타이틀에 설정할 문자열을 추가할때는 이 함수를 수정하십시오.
        ' sTitle = sTitle & "  -  추가하고자 하는 문자열을 포함하는 변수"
        sTitle = cls공통.getScrId(ScreenId) & "-" & Application.ProductName & "(灣商)" & " (" & Application.ProductVersion & ")"

        sLoginID = g_작업환경.작업자아이디.ToLower
        If sLoginID = 관리자ID() Then
            sTitle = sTitle & "-(DB서버='" & g_작업환경.DB서버 & "',DB명='" & g_작업환경.DB명 & "')"
        End If

        sTitle = sTitle & " - " & g_작업환경.회사정보.상호

        Me.Text = sTitle
    End Sub

    Private Sub setDB서버정보()
        ' Unknown DB types leave the type label blank but still read version and driver below.
        Select Case g_작업환경.DB종류
            Case "MSSQL"
                Me.lb서버종류.Text = "Microsoft SQL Server"

                ' A non-empty segment 1 from splitting the server name on a backslash, as in a
                ' named instance such as "HOST\INSTANCE", switches the label to MSDE.
                If cls공통.getsplitvalue(g_작업환경.DB서버, "\", 1) <> "" Then
                    Me.lb서버종류.Text = "MSDE(Microsoft SQL Server Desktop Engine)"
                End If

            Case "MYSQL"
                Me.lb서버종류.Text = "MySQL Server"

            Case "ORACLE"
                Me.lb서버종류.Text = "Oracle"

            Case Else
                Me.lb서버종류.Text = ""

        End Select

        ' Reading ServerVersion from an OdbcConnection requires it to be open, so this must run
        ' after DbManager has connected.
        Me.lb서버버전.Text = DbManager.g_odbcConnection.ServerVersion
        Me.lb드라이버.Text = DbManager.g_odbcConnection.Driver

    End Sub

    Private Function verify환경변수() As Boolean
        Dim clsDT As New cls데이터테이블("")

        ' Returns the result of cls데이터테이블's environment add-and-refresh for this screen.
        verify환경변수 = clsDT.기본환경설정추가및기본값갱신(ScreenId)

    End Function

    Private Function verify화면정보() As Boolean
        Dim clsDT As New cls데이터테이블("")

        ' Returns the result of the screen-info refresh for ScreenId.
        verify화면정보 = clsDT.기본화면정보갱신(ScreenId)

    End Function

    Private Sub save상호()
        ' Both values go through setConfigString만상폴더 with the same third argument "0001".
        cls환경설정.setConfigString만상폴더("상호", g_작업환경.회사정보.상호, "0001")
        cls환경설정.setConfigString만상폴더("사업자번호", g_작업환경.회사정보.사업자번호, "0001")
    End Sub


    Private Sub setProcessMsg(ByVal strMsg As String, Optional ByVal bExit As Boolean = False)
        ' The two False arguments are passed as given; bExit is forwarded from the caller.
        _progressDialog.setMsg(strMsg, bExit, False)

        ' DoEvents lets the progress dialog repaint and process input while long work continues on
        ' the UI thread.
        System.Windows.Forms.Application.DoEvents()

    End Sub

#End Region

#Region " 화면 각종 toopTip "

    ''' <summary>
    ''' Only the two login links get tooltips here; toolbar tooltips are set in set기능사용여부.
    ''' </summary>
    Private Sub setTooltips()

        Me.ToolTip1.SetToolTip(Me.llb다른ID로그인, "다른 아이디로 로그인합니다.")


        ' The logout tooltip explains that the screen saver logs out only after a timeout, so
        ' manual logout covers short absences.
        Me.ToolTip1.SetToolTip(Me.llb로그아웃, _
            "로그아웃 상태로 전환합니다." + vbCrLf + _
            vbCrLf + _
            "만상의 화면보호 기능은 일정시간이 지나면 로그아웃되어" + vbCrLf + _
            "다른 사람이 사용할 수 없도록 보호되지만" + vbCrLf + _
            "잠시 자리를 비울때는 보호할 수 없습니다." + vbCrLf + _
            vbCrLf + _
            "이런 경우 로그아웃을 실행하여 화면을 보호할 수 있습니다." _
        )

    End Sub

#End Region


End Class
