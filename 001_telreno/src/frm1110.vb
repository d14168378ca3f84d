''' <summary>
''' A Windows Forms screen that lists 견적서유형 records in an upper grid and, for the selected record,
''' its 항목 rows in a lower grid. On Load it runs one fixed sequence: permission check and toolbar
''' enabling, tooltips, grid layout, restoring the chk기타 column setting, and creating the two data
''' objects. The first Activated event then copies the search controls into m_견적서유형 and fills the
''' upper grid. It selects row 0 and passes that row's 유형번호 to m_견적서유형항목 to fill the lower grid.
''' Toolbar clicks are ignored until Load has finished, and closing the form saves the chk기타
''' setting.
''' </summary>
Public Class frm1110
    Inherits System.Windows.Forms.Form
    '화면ID
    Public Const SCR_ID As String = "1100-견적관리"

    ''' <summary>
    ''' Holds the configuration key names; the 기타 key is the one loadConfig reads and saveConfig
    ''' writes to keep chk기타 between sessions.
    ''' </summary>
    Private Class cls개별변수명
        '환경설정 할 개별 변수명
        '환경설정 저장시 사용할 변수명
        Public Const 기타 As String = "열명_기타"
    End Class


    '호출폼 ID
    Public m_strCallerID As String = ""
    'Form 로드 에러 발생 여부
    Public m_b오류발생 As Boolean = False

    '사용권한 Class
    Private m_사용권한 As New cls사용권한("")
    'Form 초기화 완료 여부
    Private m_bDoEvents As Boolean = False

    '데이타 Class
    Private m_견적서유형 As cls견적서유형
    ''' <summary>
    ''' Both data objects are created in initVars, which runs after the permission check and grid
    ''' setup; everything after initFirst assumes they exist.
    ''' </summary>
    Private m_견적서유형항목 As cls견적서유형항목

    ''' <summary>
    ''' InitializeComponent must run before Load, because every init step reads or writes designer
    ''' controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Columns 3 to 9 and 11 of the upper grid follow chk기타, while columns 0, 1, 2 and 10 stay
    ''' visible; called from initSpread and again after loadConfig so the restored setting takes
    ''' effect.
    ''' </summary>
    Private Sub setVisible유형()
        With Me.spread견적서유형.ActiveSheet
            .Columns(3).Visible = Me.chk기타.Checked
            .Columns(4).Visible = Me.chk기타.Checked
            .Columns(5).Visible = Me.chk기타.Checked
            .Columns(6).Visible = Me.chk기타.Checked
            .Columns(7).Visible = Me.chk기타.Checked
            .Columns(8).Visible = Me.chk기타.Checked
            .Columns(9).Visible = Me.chk기타.Checked
            .Columns(11).Visible = Me.chk기타.Checked
        End With
    End Sub
    ''' <summary>
    ''' Gives both grids the same base layout: every column locked, text cells, auto-sort with no
    ''' sort arrow, vertically centred. A few columns are then overridden with checkbox or integer
    ''' cells; any exception is reported here and not rethrown, so Load continues.
    ''' </summary>
    Private Sub initSpread()
        Dim lstr_문자열셋 As String = ""

        Try

            Dim ltxt_문자열셀 As New FarPoint.Win.Spread.CellType.TextCellType
            Dim lchk_체크박스 As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim ln_일반셀 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim ln_순서 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim ln_수량셀 As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim ln_금액셀 As New FarPoint.Win.Spread.CellType.NumberCellType

            '문자열 설정
            ltxt_문자열셀.WordWrap = True

            ' Zero decimal places makes ln_순서 show whole numbers; it is used for the order-type
            ' columns in both grids.
            ln_순서.DecimalPlaces = 0
            cls공통.setNumCellValue(ln_일반셀, 0)

            '수량 또는 단가
            cls공통.setNumCellValue_qty(ln_수량셀, 0)
            cls공통.setNumCellValue_price(ln_금액셀, 0)

            With Me.spread견적서유형
                .AllowEditOverflow = True
                With .ActiveSheet
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    Dim ln_col As Integer

                    ' The bound 11 covers the upper grid's 12 columns; columns 0 and 11 receive
                    ' their own cell types after the loop.
                    For ln_col = 0 To 11 '열의수-1
                        .Columns(ln_col).Locked = True
                        .Columns(ln_col).CellType = ltxt_문자열셀
                        .Columns(ln_col).AllowAutoSort = True
                        .Columns(ln_col).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(ln_col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next ln_col
                    .Columns(0).CellType = lchk_체크박스
                    ' Column 0 becomes a checkbox and column 11 an integer column, overriding the
                    ' text type the loop set.
                    .Columns(11).CellType = ln_순서
                    setVisible유형()
                End With
                cls공통.spread키재정의(Me.spread견적서유형, False)
            End With

            ltxt_문자열셀.WordWrap = False


            With Me.spread견적서유형항목
                .AllowEditOverflow = True
                With .ActiveSheet
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    Dim ln_col As Integer

                    ' The bound 12 covers the lower grid's 13 columns; columns 1 and 12 are then
                    ' switched to integer cells.
                    For ln_col = 0 To 12 '열의수-1
                        .Columns(ln_col).Locked = True
                        .Columns(ln_col).CellType = ltxt_문자열셀
                        .Columns(ln_col).AllowAutoSort = True
                        .Columns(ln_col).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(ln_col).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center

                    Next ln_col
                    .Columns(1).CellType = ln_순서
                    .Columns(12).CellType = ln_순서


                End With
                cls공통.spread키재정의(Me.spread견적서유형항목, False)
            End With

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    Private Sub setToolTips()
        With Me.ToolbarsManager.Tools
            .Item("신규").SharedProps.ToolTipText = "신규 견적서를 작성합니다."
            .Item("수정").SharedProps.ToolTipText = "선택한 견적서를 수정합니다."
            .Item("조회").SharedProps.ToolTipText = "선택한 견적서를 조회합니다."
            .Item("폐기").SharedProps.ToolTipText = "선택한 견적서를 폐기합니다." & vbCrLf & "폐기된 자료는 복구할 수 없습니다."
            .Item("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        End With

        ToolTip1.SetToolTip(Me.sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(Me.btn검색, clsToolTip.MSG_검색)

        ToolTip1.SetToolTip(Me.schk전체, "사용여부에 관계없이 모든 유형을 검색합니다.")
        ToolTip1.SetToolTip(Me.schk사용, "출력된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(Me.schk사용안함, "매출된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(Me.schk폐기여부, "폐기된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(Me.chk기타, "등록일자 등 기타 열을 표시합니다.")
    End Sub
    ''' <summary>
    ''' Switches seven tools together; 닫기 and 일마감 are not touched here.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With Me.ToolbarsManager
            .Tools("신규").SharedProps.Enabled = bVal
            .Tools("수정").SharedProps.Enabled = bVal
            .Tools("조회").SharedProps.Enabled = bVal
            .Tools("폐기").SharedProps.Enabled = bVal

            .Tools("견적유형").SharedProps.Enabled = bVal
            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("견적서").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Starts with all seven tools disabled and enables each one only for the matching permission.
    ''' A missing permission record or a 거부권한 throws, and Load catches the exception, sets m_b오류발생
    ''' and closes the form.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)

        With Me.m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 = True Then
                '거부권한
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                '개별권한
                If .have추가권한 Then
                    Me.ToolbarsManager.Tools.Item("신규").SharedProps.Enabled = True
                End If
                If .have수정권한 Then
                    Me.ToolbarsManager.Tools.Item("수정").SharedProps.Enabled = True
                End If
                If .have폐기권한 Then
                    Me.ToolbarsManager.Tools.Item("폐기").SharedProps.Enabled = True
                End If
                If .have조회권한 Then
                    Me.ToolbarsManager.Tools.Item("조회").SharedProps.Enabled = True
                End If
                If .have인쇄권한 Then
                    Me.ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools.Item("견적서").SharedProps.Enabled = True
                End If
                If .have마감작업 Then
                    ' 일마감 is outside enableAllButton, so only this check changes it; 모든권한 below
                    ' does not.
                    Me.ToolbarsManager.Tools.Item("일마감").SharedProps.Enabled = True
                End If

                '특별권한
                If .have모든권한 = True Then
                    ' 모든권한 re-enables all seven tools regardless of the individual checks above.
                    enableAllButton(True)
                End If
            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    '컨트롤 환경설정 load/save
    Private Sub loadConfig()
        Dim strTemp As String

        '기타열
        strTemp = cls공통.checknull(cls환경설정.getConfigString만상폴더(cls개별변수명.기타, cls공통.getScrId(SCR_ID)), "S")
        ' Defaults to unchecked, so an empty or unrecognised stored value leaves the extra columns
        ' hidden.
        Me.chk기타.Checked = False
        ' saveConfig stores Trim(Checked), which gives "True" or "False"; the lowercase comparison
        ' accepts the value it writes.
        If strTemp.ToLower = "true" Then
            Me.chk기타.Checked = True
        End If
    End Sub

    '컨트롤 환경설정 load/save
    Private Sub saveConfig()
        '기타열
        cls환경설정.setConfigString만상폴더(cls개별변수명.기타, Trim(Me.chk기타.Checked), cls공통.getScrId(SCR_ID))
    End Sub

    Private Sub init검색결과()
        Me.lb전표개수.Text = ""
    End Sub
    Private Sub set검색결과()
        init검색결과()
        ' A count of 0 leaves the label empty; for example, 1234 is shown as "1,234".
        If Me.m_견적서유형.검색결과_n자료개수 <> 0 Then
            Me.lb전표개수.Text = Format(Me.m_견적서유형.검색결과_n자료개수, "#,##0")
        End If
    End Sub

    ''' <summary>
    ''' loadConfig must run before setVisible유형, or the columns would reflect the designer's
    ''' checkbox state rather than the saved one.
    ''' </summary>
    Private Sub initDialogItems()
        loadConfig()
        setVisible유형()
        Me.sed검색어.Text = ""
    End Sub

    Private Sub initVars()
        Me.m_견적서유형 = New cls견적서유형(SCR_ID)
        Me.m_견적서유형항목 = New cls견적서유형항목(SCR_ID)
    End Sub

    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub load영업담당자()
    End Sub

    ''' <summary>
    ''' setAuthority runs first, so a refused user stops before any other setup; its exceptions
    ''' reach the Load handler uncaught here.
    ''' </summary>
    Private Sub initFirst()
        setAuthority()    '사용권한조회
        setToolTips()     '버튼등 툴팁설정
        initSpread()      '스프레드 초기화
        initDialogItems() '화면구성요소 초기화
        initVars()        '자료담는 객체 초기화
        set배경색상()     '컨트롤별 배경색 설정
        load영업담당자()
    End Sub

    Private Sub initForms()
        initFirst()
    End Sub

    ''' <summary>
    ''' Copies the search box and the four checkboxes into m_견적서유형; it must run before loadSpread유형
    ''' for the search to use the current controls.
    ''' </summary>
    Private Sub get검색조건()
        With Me.m_견적서유형
            .검색조건_str검색어 = cls공통.checknull(Me.sed검색어.Text, "S")
            .검색조건_b전체 = Me.schk전체.Checked
            .검색조건_b사용 = Me.schk사용.Checked
            .검색조건_b사용안함 = Me.schk사용안함.Checked
            .검색조건_b폐기여부 = Me.schk폐기여부.Checked
        End With
    End Sub
    ''' <summary>
    ''' Reads the type number from column 1 of the given row and loads that record; a row past the
    ''' end returns and leaves the previous 유형번호 in place.
    ''' </summary>
    Private Sub getRowValue유형(ByVal row As Integer)
        With Me.spread견적서유형.ActiveSheet
            '범위체크
            If .RowCount <= row Then
                Exit Sub
            End If

            Me.m_견적서유형.유형번호 = CType(cls공통.checknull(.GetValue(row, 1), "N"), Integer)
            Me.m_견적서유형.read레코드(0)
        End With
    End Sub
    Private Sub display항목(ByVal row As Integer)
        With Me.spread견적서유형.ActiveSheet
            ' An empty upper grid or an out-of-range row clears the lower grid instead of loading
            ' items.
            If .RowCount <= 0 Or .RowCount <= row Then
                Me.spread견적서유형항목.ActiveSheet.RowCount = 0
                Exit Sub
            End If
            getRowValue유형(row)
            With Me.m_견적서유형항목
                ' The item search takes the type number as a string, so 유형번호 7 becomes "7".
                .검색조건_유형번호 = CStr(Me.m_견적서유형.유형번호)
                .loadSpread유형항목(Me.spread견적서유형항목)
            End With
        End With
    End Sub
    ''' <summary>
    ''' Fills the upper grid, makes row 0 active and shows its items, then updates the count label.
    ''' Errors are shown, not rethrown.
    ''' </summary>
    Private Sub process검색()
        Try
            Me.Cursor = Cursors.WaitCursor

            get검색조건()
            Me.m_견적서유형.loadSpread유형(Me.spread견적서유형)

            If spread견적서유형.ActiveSheet.RowCount > 0 Then
                spread견적서유형.ActiveSheet.ActiveRowIndex = 0
                display항목(0)
            End If

            set검색결과()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Placed after the Try block, so the cursor is restored even when the search fails.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub process신규()
    End Sub
    Private Sub process조회()
    End Sub
    Private Sub process수정()
    End Sub
    Private Sub process폐기()
    End Sub
    Private Sub process견적유형()
    End Sub
    Private Sub process엑셀저장()

    End Sub
    Private Sub process견적서()

    End Sub
    ''' <summary>
    ''' Close raises Closing, which saves the chk기타 setting.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one Load triggers after a failed start.
    ''' </summary>
    Private Sub frm1110_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        saveConfig()
    End Sub

    Private Sub frm1110_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Clears this screen's work status whenever the form loses activation.
        cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm1110_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Resets the idle timer that the screen-saver start time tracks.
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now '활동성 체크
    End Sub
    ''' <summary>
    ''' Makes the initial search run only on the first activation; later activations only refresh
    ''' status and the idle timer.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Blocks a nested run if Activated fires again while this handler is still executing.
    ''' </summary>
    Private m_bRunning As Boolean = False
    Private Sub frm1110_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim blnloadingFail As Boolean = False

        '활동성 체크
        g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        If Me.m_bRunning = True Then Exit Sub
        m_bRunning = True

        Try
            cls작업상태.update작업상태(SCR_ID, "")
            '네트워크 인증체크
            If g_작업환경.m_b로컬IP = True Or g_작업환경.m_b네트워크사용가능 = True Then
                '체크 통과
            Else
                ' Set before throwing so the Catch block can tell this failure apart and close the
                ' form; other errors are only displayed.
                blnloadingFail = True
                Throw New Exception("네트워크 연결 사용기간이 만료되었습니다." & vbNewLine & vbNewLine & _
                                    "로컬 컴퓨터에만 연결이 가능합니다." & vbNewLine & vbNewLine & _
                                    "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & vbNewLine & _
                                    "연결하여 사용할 수 있습니다." & vbNewLine)
            End If

            '개별로직
            If Me.m_bFirstRun Then '최초 실행
                Me.sed검색어.Focus()

                ' Cleared before the search, so a later activation never repeats it even if this
                ' one fails.
                Me.m_bFirstRun = False
                process검색()
            End If

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            If blnloadingFail Then
                Me.Close()
            End If
        End Try

        ' Reset after Try/Catch so that an error does not block later activations.
        Me.m_bRunning = False
    End Sub

    ''' <summary>
    ''' m_bDoEvents stays False during initialisation, so toolbar clicks are ignored until it
    ''' succeeds. On failure, m_b오류발생 is set for the caller and the form closes.
    ''' </summary>
    Private Sub frm1110_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim b로딩성공 As Boolean = True
        m_bDoEvents = False

        Try
            initForms()
        Catch ex As Exception
            b로딩성공 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If b로딩성공 = False Then
            Me.m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Ignores clicks made before Load completed or after a failed load; tool keys not listed
        ' below do nothing.
        If Not m_bDoEvents Then Exit Sub

        Select Case e.Tool.Key
            Case "신규" : process신규()
            Case "수정" : process수정()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "견적유형" : process견적유형()
            Case "엑셀파일로저장" : process엑셀저장()
            Case "견적서" : process견적서()
            Case "닫기" : process닫기()
        End Select
    End Sub

End Class
