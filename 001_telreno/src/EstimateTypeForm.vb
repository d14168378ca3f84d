''' <summary>
''' Shows a master grid of 유형 rows and a detail grid of 항목 rows that belong to the selected 유형,
''' filtered by the search panel. Load runs initFirst once to apply permissions, tooltips, grid
''' layout, the saved 기타 setting and the data objects; the first Activated event then runs the
''' initial search, and later searches come from the search button. process검색 copies the filter
''' controls into m_견적서유형, fills the master grid and shows the items of row 0, and each cell move in
''' the master grid reloads the detail grid for the new row. The shared m_bDoEvents flag stays False
''' until Load succeeds, and checkbox handlers lower it while they change each other. The 기타
''' checkbox state is read from config during Load and written back on Closing.
''' </summary>
Public Class EstimateTypeForm

#Region " 폼 분석 04.견적서 "

    ''' <summary>
    ''' Holds the config key that loadConfig and saveConfig use for the 기타 checkbox state.
    ''' </summary>
    Private Class cls개별변수명
        Public Const 기타 As String = "열명_기타"
    End Class

#End Region

#Region " 화면 변수 선언 "

    ''' <summary>
    ''' Passed to disErrMsg, cls작업상태 and the data object constructors, and through getScrId to the
    ''' permission and config lookups.
    ''' </summary>
    Public Const SCR_ID As String = "1120-견적서 유형"
    Public m_strCallerID As String = ""       ' 부모폼호출시 입력(화면에디지인,찾기)
    ''' <summary>
    ''' Set to True only when Load fails, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    ''' <summary>
    ''' Checked by the checkbox, button, grid and toolbar handlers. It stays False until Load
    ''' finishes without error, and it is briefly False while a checkbox handler changes the other
    ''' checkboxes, so their handlers return at once.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Both data objects are Nothing until initVars runs. The 항목 object takes its 유형번호 filter from
    ''' the 유형 object.
    ''' </summary>
    Private m_견적서유형 As cls견적서유형
    Private m_견적서유형항목 As cls견적서유형항목
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " 화면 내에서 사용하는 사용자 함수 선언 "


#Region " 화면 초기화 관련 함수 "
    ''' <summary>
    ''' Shows or hides master columns 3 to 9 and 11 together with chk기타 and leaves the other columns
    ''' as they are. It runs once in initSpread and again in initDialogItems after loadConfig has
    ''' set the checkbox.
    ''' </summary>
    Private Sub setVisible유형()
        With spread견적서유형.ActiveSheet
            .Columns(3).Visible = chk기타.Checked
            .Columns(4).Visible = chk기타.Checked
            .Columns(5).Visible = chk기타.Checked
            .Columns(6).Visible = chk기타.Checked
            .Columns(7).Visible = chk기타.Checked
            .Columns(8).Visible = chk기타.Checked
            .Columns(9).Visible = chk기타.Checked
            .Columns(11).Visible = chk기타.Checked
        End With
    End Sub
    ''' <summary>
    ''' Makes both grids read-only and sortable with hidden sort arrows, then overrides a few
    ''' columns with checkbox or whole-number cell types. Errors are shown here and not rethrown, so
    ''' a failure in grid setup does not stop initFirst.
    ''' </summary>
    Private Sub initSpread()

        Dim strProc As String = ""

        Try
            Dim style As FarPoint.Win.Spread.CellType.TextCellType       ' 스타일
            Dim chk사용여부 As FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim num순서 As FarPoint.Win.Spread.CellType.NumberCellType
            Dim num사용 As FarPoint.Win.Spread.CellType.NumberCellType
            Dim num수량 As FarPoint.Win.Spread.CellType.NumberCellType
            Dim num단가 As FarPoint.Win.Spread.CellType.NumberCellType
            Dim i As Integer

            ' 스타일정의. -----------------------------------------------------------------------------
            style = New FarPoint.Win.Spread.CellType.TextCellType()
            chk사용여부 = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
            num사용 = New FarPoint.Win.Spread.CellType.NumberCellType()
            num순서 = New FarPoint.Win.Spread.CellType.NumberCellType()
            num수량 = New FarPoint.Win.Spread.CellType.NumberCellType()
            num단가 = New FarPoint.Win.Spread.CellType.NumberCellType()
            style.WordWrap = True
            num순서.DecimalPlaces = 0
            Call setNumCellValue(num사용, 0)                 ' 소숫점에 따라 값 설정.
            Call setNumCellValue_qty(num수량, 0)             ' 소숫점에 따라 값 설정.
            Call setNumCellValue_price(num단가, 0)           ' 소숫점에 따라 값 설정.

            With spread견적서유형
                .AllowEditOverflow = True

                With .ActiveSheet

                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    ' Master columns 0 to 11 are locked, so cells cannot be edited in place.
                    ' Header clicks still sort.
                    For i = 0 To 11
                        .Columns(i).Locked = True
                        .Columns(i).CellType = style
                        .Columns(i).AllowAutoSort = True                    ' 자동정렬(sort)
                        .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None     ' soft버튼 모양 않보이게...
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                    ' These override the shared text style. Column 0 becomes a checkbox, and
                    ' column 11 becomes a number cell with DecimalPlaces 0.
                    .Columns(0).CellType = chk사용여부
                    .Columns(11).CellType = num순서

                    setVisible유형()

                End With

                Call spread키재정의(spread견적서유형, False)

            End With

            style.WordWrap = False

            With spread견적서유형항목

                .AllowEditOverflow = True

                With .ActiveSheet

                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    ' The detail grid has columns 0 to 12 and gets the same locked, sortable text
                    ' setup as the master grid.
                    For i = 0 To 12
                        .Columns(i).Locked = True
                        .Columns(i).CellType = style
                        .Columns(i).AllowAutoSort = True                    ' 자동정렬(sort)
                        .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None     ' soft버튼 모양 않보이게...
                        .Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                    ' Detail columns 1 and 12 reuse the whole-number cell type from the master
                    ' grid.
                    .Columns(1).CellType = num순서
                    .Columns(12).CellType = num순서

                End With

                Call spread키재정의(spread견적서유형항목, False)

            End With

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    Private Sub setToolTips()
        ToolbarsManager.Tools("신규").SharedProps.ToolTipText = "신규 견적서를 작성합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 견적서를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 견적서를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 견적서를 폐기합니다." & vbCrLf & "폐기된 자료는 복구할 수 없습니다."

        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = MSG_닫기

        ToolTip1.SetToolTip(sed검색어, MSG_검색어)
        ToolTip1.SetToolTip(btn검색, MSG_검색)

        ToolTip1.SetToolTip(schk전체, "사용여부에 관계없이 모든 유형을 검색합니다.")
        ToolTip1.SetToolTip(schk사용, "출력된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(schk사용안함, "매출된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(schk폐기여부, "폐기된 견적서를 검색합니다.")

        ToolTip1.SetToolTip(chk기타, "등록일자 등 기타 열을 표시합니다.")

    End Sub
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager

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
    ''' Starts with every listed tool disabled and enables each one only when its right is granted;
    ''' 모든권한 re-enables the whole enableAllButton set. 닫기 is never disabled here. 견적유형 is enabled
    ''' only through 모든권한, and 일마감 only through have마감작업. Both throw paths propagate through
    ''' initFirst to Load, which then closes the form.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)
        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디
            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have추가권한 Then ToolbarsManager.Tools("신규").SharedProps.Enabled = True
                If .have수정권한 Then ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                If .have폐기권한 Then ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                If .have조회권한 Then ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                If .have인쇄권한 Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("견적서").SharedProps.Enabled = True
                End If
                If .have마감작업 Then ToolbarsManager.Tools("일마감").SharedProps.Enabled = True

                If .have모든권한 Then Call enableAllButton(True)

            Else
                ' read사용권한레코드 함수가 실행되는 동안 오류가 발생한 경우 거부되어야 함. 함수 안에서
                '   에러메시지를 뿌림.
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
    Private Sub loadConfig()
        ' Only a stored value equal to "true" (case-insensitive) checks the box. Any other value
        ' leaves the extra columns hidden.
        Dim str기타 As String = checknull(cls환경설정.getConfigString만상폴더(cls개별변수명.기타, getScrId(SCR_ID)), "S")

        chk기타.Checked = False
        If str기타.ToLower = "true" Then chk기타.Checked = True

    End Sub
    Private Sub saveConfig()
        ' Trim on a Boolean yields "True" or "False". loadConfig lowercases the stored value
        ' before comparing, so "True" reads back as checked.
        Call cls환경설정.setConfigString만상폴더(cls개별변수명.기타, Trim(chk기타.Checked), getScrId(SCR_ID))
    End Sub
    Private Sub init검색결과()
        lb전표개수.Text = ""
    End Sub
    ''' <summary>
    ''' Clears the count label first, so zero results leave it blank rather than showing "0". For
    ''' example, 1234 rows display as "1,234".
    ''' </summary>
    Private Sub set검색결과()

        Call init검색결과()
        If m_견적서유형.검색결과_n자료개수 = 0 Then Exit Sub

        lb전표개수.Text = Format(m_견적서유형.검색결과_n자료개수, "#,##0")

    End Sub
    Private Sub initDialogItems()
        Call loadConfig()
        Call setVisible유형()
        sed검색어.Text = ""

    End Sub
    ''' <summary>
    ''' Runs after initSpread and initDialogItems. Nothing earlier in initFirst may touch these
    ''' objects.
    ''' </summary>
    Private Sub initVars()
        m_견적서유형 = New cls견적서유형(SCR_ID)
        m_견적서유형항목 = New cls견적서유형항목(SCR_ID)
    End Sub
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub load영업담당자()
    End Sub
    Private Sub initFirst()
        Call setAuthority()          ' 반드시 실행, 다른 과정 실행전에 실행되어야 함.
        Call setToolTips()

        Call initSpread()
        Call initDialogItems()
        Call initVars()

        Call set배경색상()        ' 색상설졍
        Call load영업담당자()
    End Sub
    Private Sub initForms()
        ' 대화상자,콤보박스 SET
        Call initFirst()
    End Sub


    ''' <summary>
    ''' Copies the panel controls into the 검색조건 properties before loadSpread유형 reads them.
    ''' </summary>
    Private Sub get검색조건()

        With m_견적서유형
            .검색조건_str검색어 = checknull(Me.sed검색어.Text, "S")                 ' 검색어
            .검색조건_b전체 = schk전체.Checked
            .검색조건_b사용 = schk사용.Checked
            .검색조건_b사용안함 = schk사용안함.Checked
            .검색조건_b폐기여부 = schk폐기여부.Checked
        End With

    End Sub
    ''' <summary>
    ''' Reads the 유형번호 from column 1 of the given row and loads that record into m_견적서유형. A row at
    ''' or past RowCount returns without changing 유형번호.
    ''' </summary>
    Private Sub getRowValue유형(ByVal row As Integer)

        If spread견적서유형.ActiveSheet.RowCount <= row Then Exit Sub

        With spread견적서유형.ActiveSheet
            m_견적서유형.유형번호 = CInt(checknull(.GetValue(row, 1), "N"))
        End With

        Call m_견적서유형.read레코드(0)
    End Sub

    Private Sub display항목(ByVal row As Integer)

        ' An empty master grid or a row past the last one clears the detail grid. For example,
        ' with RowCount 3, row 3 clears it.
        If spread견적서유형.ActiveSheet.RowCount <= 0 Or spread견적서유형.ActiveSheet.RowCount <= row Then
            spread견적서유형항목.ActiveSheet.RowCount = 0
            Exit Sub
        End If

        Call getRowValue유형(row)
        With m_견적서유형항목
            ' This must follow getRowValue유형, which sets the 유형번호 read here.
            .검색조건_유형번호 = m_견적서유형.유형번호
            Call .loadSpread유형항목(spread견적서유형항목)
        End With
    End Sub
#End Region


#Region " 우선실행 "
    ''' <summary>
    ''' Order matters: get the filters, fill the master grid, select row 0, then show its items and
    ''' the count. If the search fails, the error is shown and the form stays open.
    ''' </summary>
    Private Sub process검색()
        Try
            Me.Cursor = Cursors.WaitCursor

            Call get검색조건()

            Call m_견적서유형.loadSpread유형(spread견적서유형)

            ' 내용보이기.
            If spread견적서유형.ActiveSheet.RowCount > 0 Then
                spread견적서유형.ActiveSheet.ActiveRowIndex = 0
            End If
            ' Called even when the search found nothing. In that case display항목 empties the detail
            ' grid.
            Call display항목(0)

            Call set검색결과()

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Sits outside Try, so the cursor is restored after an error too.
        Me.Cursor = Cursors.Default
    End Sub

#End Region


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
    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

#Region " 이벤트 처리 함수 "


    '-------------------------------------------------------------
    'Form Event
    '-------------------------------------------------------------
    Private Sub frm1120_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Persists chk기타 so the next opening shows the same extra columns.
        Call saveConfig()
    End Sub

    Private Sub frm1120_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Called with an empty second argument both here and on activation.
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub
    Private Sub frm1120_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' 마지막 입력시간 셋.
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub

    ''' <summary>
    ''' m_bFirstRun limits the initial search to the first activation. m_bRunning stops re-entry if
    ''' Activated fires again before the handler has finished.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_bRunning As Boolean = False
    Private Sub frm1120_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Dim b종료 As Boolean = False

        ' 마지막 입력시간 셋.
        g_작업환경.화면보호기_시작시간 = Now()
        If m_bRunning = True Then Exit Sub

        m_bRunning = True
        Try

            ' 작업상태 변수 설정을 위해 아래 추가 
            Call cls작업상태.update작업상태(SCR_ID, "")


            ' 네트워크 연결 확인
            If g_작업환경.m_b로컬IP = False And g_작업환경.m_b네트워크사용가능 = False Then
                ' Marks this error as fatal, so the Catch below closes the form after the message.
                ' Other errors leave the form open.
                b종료 = True
                Throw New Exception("네트워크 연결 사용기간이 만료되었습니다." & vbCrLf & vbCrLf & "로컬 컴퓨터에만 연결이 가능합니다." & vbCrLf & vbCrLf & "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & vbCrLf & "연결하여 사용할 수 있습니다." & vbCrLf)
            End If

            ' The flag is cleared before the search runs, so a failing search is not retried on
            ' every later activation.
            If m_bFirstRun = True Then
                Call sed검색어.Focus()
                m_bFirstRun = False
                Call process검색()
            End If

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            If b종료 = True Then Me.Close()
        End Try

        ' Reset outside Try, so an exception cannot leave later activations blocked.
        m_bRunning = False

    End Sub

    Private Sub frm1120_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim bSuccess As Boolean = True

        ' Keeps handlers inert while initForms sets up controls.
        m_bDoEvents = False
        Try
            Call initForms()
        Catch ex As Exception
            bSuccess = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' On failure the form closes with m_bDoEvents still False, so no handler acts in between.
        If Not bSuccess Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True

    End Sub

    ''' <summary>
    ''' Checking 전체 unchecks 사용 and 사용안함, with the flag lowered so their handlers do nothing.
    ''' Unchecking a box changes nothing else, so all of them may end up unchecked. 폐기여부 is
    ''' independent.
    ''' </summary>
    Private Sub schk전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk전체.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If schk전체.Checked Then
                schk사용.Checked = False
                schk사용안함.Checked = False
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Checking 사용 unchecks 전체. 사용 and 사용안함 can both be checked.
    ''' </summary>
    Private Sub schk사용_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk사용.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If schk사용.Checked Then
                schk전체.Checked = False
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Same rule as 사용: checking 사용안함 unchecks 전체.
    ''' </summary>
    Private Sub schk사용안함_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk사용안함.CheckedChanged
        If Not m_bDoEvents Then Exit Sub
        Try
            m_bDoEvents = False
            If schk사용안함.Checked Then
                schk전체.Checked = False
            End If
        Catch ex As Exception
        End Try
        m_bDoEvents = True
    End Sub

    '-------------------------------------------------------------
    'Click Event
    '-------------------------------------------------------------
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub
        Call process검색()
    End Sub
    ''' <summary>
    ''' Fires on every cell move, including moves within the same row, and reloads the detail grid
    ''' for e.NewRow.
    ''' </summary>
    Private Sub spread견적서유형_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread견적서유형.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        Call display항목(e.NewRow)
    End Sub
    ''' <summary>
    ''' Only the four listed keys are dispatched. Other tool keys, such as 조회, fall through the
    ''' Select and do nothing.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub

        Dim strTool As String = e.Tool.Key

        Select Case strTool
            Case "신규" : Call process신규()
            Case "수정" : Call process수정()
            Case "폐기" : Call process폐기()
            Case "닫기" : Call process닫기()

        End Select

    End Sub

#End Region

#Region " Data Binding 관련 사용자함수 영역 "

#End Region

End Class
