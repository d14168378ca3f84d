' Builds the employee master screen: it sets up the read-only employee grid, resets the input
' controls, fills the grid through m_직원마스터 and copies a selected grid row back into m_직원마스터.
' setAuthority first disables the toolbar, then re-enables tools one by one from the permission
' record read through m_사용권한. A missing record or a deny permission throws out of setAuthority
' instead of being reported. Most other routines catch their own exceptions and report them
' through Common.disErrMsg using ScreenId.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents spread직원마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents pnlInputItem As System.Windows.Forms.Panel
    ''' <summary>
    ''' Search filter for discarded records; displaySpread직원마스터 passes its state to loadSpread직원마스터,
    ''' unlike chk폐기여부, which is a dialog field.
    ''' </summary>
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Dialog field that initFirstDialogItems enables only for privileged users and initDialogItems
    ''' resets to unchecked.
    ''' </summary>
    Friend WithEvents chk폐기여부 As System.Windows.Forms.CheckBox
#End Region

#Region " 화면 공통변수 "
    ''' <summary>
    ''' Used both as the title for error messages and, through cls공통.getScrId, as the key for the
    ''' permission lookup in setAuthority, so editing this text changes which permission record is
    ''' read.
    ''' </summary>
    Public Const ScreenId As String = "6500-직원정보 관리"
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean

    ''' <summary>
    ''' Zero-based grid column indexes, used both when styling the columns and when
    ''' getValueSpread직원마스터 reads a row; initSpread직원마스터 loops 0 through COL_ID, so a column added
    ''' after COL_ID would not be styled or locked unless that bound changes.
    ''' </summary>
    Public Const COL_사용자아이디 As Integer = 0
    Public Const COL_사용자암호 As Integer = 1
    Public Const COL_직원번호 As Integer = 2
    Public Const COL_직원명 As Integer = 3
    Public Const COL_직원직급 As Integer = 4
    Public Const COL_직원직책 As Integer = 5
    Public Const COL_직원부서 As Integer = 6
    Public Const COL_직원입사일자 As Integer = 7
    Public Const COL_직원재직여부 As Integer = 8
    Public Const COL_직원퇴사일자 As Integer = 9
    Public Const COL_직원사용권한 As Integer = 10
    Public Const COL_직원주민번호 As Integer = 11
    Public Const COL_직원생일 As Integer = 12
    Public Const COL_직원전화번호 As Integer = 13
    Public Const COL_직원긴급연락처 As Integer = 14
    Public Const COL_직원우편번호 As Integer = 15
    Public Const COL_직원주소 As Integer = 16
    Public Const COL_직원전자우편 As Integer = 17
    Public Const COL_직원급여통장 As Integer = 18
    Public Const COL_직원비고 As Integer = 19
    Public Const COL_폐기여부 As Integer = 20
    Public Const COL_등록일자 As Integer = 21
    Public Const COL_등록자 As Integer = 22
    Public Const COL_최종수정일자 As Integer = 23
    Public Const COL_최종수정자 As Integer = 24
    Public Const COL_ID As Integer = 25
    ''' <summary>
    ''' One past COL_ID (25 + 1 = 26), matching the 26 columns 0..25; passed to loadSpread직원마스터 as
    ''' the column count.
    ''' </summary>
    Public Const COL_COUNT As Integer = 26

    ''' <summary>
    ''' Handed unchanged to loadSpread직원마스터 together with COL_COUNT.
    ''' </summary>
    Public strFieldArray() As String
    ''' <summary>
    ''' Serves two roles here: it loads the grid, and it receives one row's values in
    ''' getValueSpread직원마스터.
    ''' </summary>
    Private m_직원마스터 As cls직원마스터
    ''' <summary>
    ''' Permission object that setAuthority fills with a screen number and user ID before reading
    ''' its record.
    ''' </summary>
    Private m_사용권한 As cls사용권한
    Private m_bDoEvents As Boolean
#End Region

    ''''''''''''''' 프린트 관련 정의
    Const FSIZE_제목 As Integer = 5
    Const FSIZE_거래처 As Double = 3.3
    Const FSIZE_자료타이틀 As Double = 3.3
    Dim FSIZE_자료 As Single
    Const FSIZE_상호 As Integer = 4
    Const FSIZE_페이지 As Double = 3.3
    Const FSIZE_DEMO As Integer = 50
    Dim base_x, base_y, current_row As Integer
    Dim start_y, end_y As Integer
    Dim data_step As Integer
    Dim page_no As Integer
    Dim _pen As System.Drawing.Pen
    Dim font1, font제목, font거래처, font자료타이틀, font자료 As Font
    Dim font상호, font페이지, fontDemo As Font
    Dim brush As SolidBrush
    Dim lgBrush As SolidBrush
    Dim demoBrush As SolidBrush
    Const 행자료_개수 As Integer = 20
    Dim str행자료() As String

    Private m_bFirstRun As Boolean

#Region " 화면초기화관련 프로세스 "

    ''' <summary>
    ''' Styles the header, row header and corner with the configured color, makes every column
    ''' 0..COL_ID a locked, auto-sortable text column, and hides the password, audit, discard flag
    ''' and ID columns. Errors are reported, not rethrown.
    ''' </summary>
    Private Sub initSpread직원마스터()
        Try
            ' One TextCellType instance is assigned to every column in the loop below.
            Dim tct As New TextCellType
            With Me.spread직원마스터.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            End With
            spread직원마스터.ActiveSheet.GrayAreaBackColor = Color.White
            Dim i As Integer
            For i = 0 To COL_ID
                ' Locked columns keep users from editing values directly in the grid.
                spread직원마스터.ActiveSheet.Columns(i).Locked = True
                spread직원마스터.ActiveSheet.Columns(i).CellType = tct
                spread직원마스터.ActiveSheet.Columns(i).AllowAutoSort = True
                spread직원마스터.ActiveSheet.Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next i
            ' Hidden columns still hold their values, which getValueSpread직원마스터 reads, e.g. COL_ID
            ' becomes m_직원마스터.ID.
            spread직원마스터.ActiveSheet.Columns(COL_사용자암호).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_등록일자).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_등록자).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_최종수정일자).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_최종수정자).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_폐기여부).Visible = False
            spread직원마스터.ActiveSheet.Columns(COL_ID).Visible = False
            cls공통.spread키재정의(Me.spread직원마스터, False)
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' A user counts as privileged if the security level is 1 or lower, or if the user ID equals
    ''' 관리자ID(). For example, level 3 with a different ID leaves the password read-only and the
    ''' permission combo, employment checkbox and discard checkbox disabled.
    ''' </summary>
    Private Sub initFirstDialogItems()
        Dim bPass사용자 As Boolean = False
        If g_작업환경.작업자보안레벨 <= 1 Then
            bPass사용자 = True
        End If
        If g_작업환경.작업자아이디 = 관리자ID() Then
            bPass사용자 = True
        End If

        ed사용자암호.ReadOnly = Not bPass사용자
        cb직원사용권한.Enabled = bPass사용자
        chk직원재직여부.Enabled = bPass사용자
        Me.chk폐기여부.Enabled = bPass사용자
    End Sub
    ''' <summary>
    ''' Clears every input control back to its defaults for a new entry.
    ''' </summary>
    Private Sub initDialogItems()
        Me.ed사용자아이디.Text = ""
        Me.ed사용자암호.Text = ""
        Me.ed직원번호.Text = ""
        Me.ed직원명.Text = ""
        Me.ed직원직급.Text = ""
        Me.ed직원직책.Text = ""
        Me.ed직원부서.Text = ""
        Me.dt직원입사일자.Value = DateTime.Now
        ' Must run before the next line, which derives the resignation date's Enabled state from
        ' this checkbox; checked means the date picker starts disabled.
        Me.chk직원재직여부.Checked = True
        Me.dt직원퇴사일자.Value = DateTime.Now
        Me.dt직원퇴사일자.Enabled = Not Me.chk직원재직여부.Checked
        ' Selecting index 0 requires the combo to already hold at least one item; on an empty
        ' ComboBox this assignment throws ArgumentOutOfRangeException.
        Me.cb직원사용권한.SelectedIndex = 0
        Me.ed직원주민번호.Text = ""
        Me.dt직원생일.Text = ""
        Me.ed직원전화번호.Text = ""
        Me.ed직원긴급연락처.Text = ""
        Me.ed직원우편번호.Text = ""
        Me.ed직원주소.Text = ""
        Me.ed직원전자우편.Text = ""
        Me.ed직원급여통장.Text = ""
        Me.ed직원비고.Text = ""
        Me.chk폐기여부.Checked = False
        Me.ed등록자.Text = ""
        Me.ed수정자.Text = ""
        Me.ed폐기자.Text = ""
    End Sub

    ''' <summary>
    ''' Maps the radio buttons to a search case (전체 0, 재직 1, 퇴사 2, default 0 when none is checked)
    ''' and returns whatever loadSpread직원마스터 returns, or False if an exception is caught.
    ''' </summary>
    Private Function displaySpread직원마스터() As Boolean
        displaySpread직원마스터 = True
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim iSearchCase As Integer
            iSearchCase = 0
            If Me.rb전체.Checked Then iSearchCase = 0
            If Me.rb재직.Checked Then iSearchCase = 1
            If Me.rb퇴사.Checked Then iSearchCase = 2
            displaySpread직원마스터 = Me.m_직원마스터.loadSpread직원마스터(Me.spread직원마스터, Me.strFieldArray, COL_COUNT, iSearchCase, Me.schk폐기여부.Checked)
            ' Focus moves to the grid only when at least one row was loaded.
            If Me.spread직원마스터.ActiveSheet.RowCount > 0 Then
                Me.spread직원마스터.Focus()
            End If
        Catch ex As Exception
            displaySpread직원마스터 = False
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Outside the Try block, so the wait cursor is cleared on both the success and the error
        ' path.
        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' Copies one grid row into m_직원마스터, trimming each text. Date columns are parsed only when
    ''' non-empty, so an empty date cell leaves that property holding whatever value it had before
    ''' this call.
    ''' </summary>
    Private Sub getValueSpread직원마스터(ByVal row As Integer)
        Try
            Me.m_직원마스터.사용자아이디 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_사용자아이디).Text, "S"))
            ' Unlike the other columns, the password text is not passed through cls공통.checknull
            ' before trimming.
            Me.m_직원마스터.사용자암호 = Trim(Me.spread직원마스터.ActiveSheet.Cells(row, COL_사용자암호).Text)
            Me.m_직원마스터.직원번호 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원번호).Text, "S"))
            Me.m_직원마스터.직원명 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원명).Text, "S"))
            Me.m_직원마스터.직원직급 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원직급).Text, "S"))
            Me.m_직원마스터.직원직책 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원직책).Text, "S"))
            Me.m_직원마스터.직원부서 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원부서).Text, "S"))
            Dim strTemp As String
            strTemp = cls공통.checknull(Trim(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원입사일자).Text), "S")
            If strTemp <> "" Then
                ' DateTime.Parse follows the current culture; text it cannot parse throws
                ' FormatException, which jumps to the Catch and leaves every later property
                ' unassigned for this row.
                Me.m_직원마스터.직원입사일자 = DateTime.Parse(strTemp)
            End If
            Me.m_직원마스터.직원재직여부 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원재직여부).Text, "S"))
            strTemp = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원퇴사일자).Text, "S"))
            If strTemp <> "" Then
                Me.m_직원마스터.직원퇴사일자 = DateTime.Parse(strTemp)
            End If
            Me.m_직원마스터.직원사용권한 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원사용권한).Text, "S"))
            Me.m_직원마스터.직원주민번호 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원주민번호).Text, "S"))
            strTemp = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원생일).Text, "S"))
            If strTemp <> "" Then
                Me.m_직원마스터.직원생일 = DateTime.Parse(strTemp)
            End If
            Me.m_직원마스터.직원전화번호 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원전화번호).Text, "S"))
            Me.m_직원마스터.직원긴급연락처 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원긴급연락처).Text, "S"))
            Me.m_직원마스터.직원우편번호 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원우편번호).Text, "S"))
            Me.m_직원마스터.직원주소 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원주소).Text, "S"))
            Me.m_직원마스터.직원전자우편 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원전자우편).Text, "S"))
            Me.m_직원마스터.직원급여통장 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원급여통장).Text, "S"))
            Me.m_직원마스터.직원비고 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_직원비고).Text, "S"))
            Me.m_직원마스터.폐기여부 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_폐기여부).Text, "S"))
            strTemp = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_등록일자).Text, "S"))
            If strTemp <> "" Then
                Me.m_직원마스터.등록일자 = DateTime.Parse(strTemp)
            End If
            Me.m_직원마스터.등록자 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_등록자).Text, "S"))
            strTemp = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_최종수정일자).Text, "S"))
            If strTemp <> "" Then
                Me.m_직원마스터.최종수정일자 = DateTime.Parse(strTemp)
            End If
            Me.m_직원마스터.최종수정자 = Trim(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_최종수정자).Text, "S"))
            ' The ID column goes through checknull with "N" and then CInt, so text CInt cannot
            ' convert throws and is handled by the Catch below.
            Me.m_직원마스터.ID = CInt(cls공통.checknull(Me.spread직원마스터.ActiveSheet.Cells(row, COL_ID).Text, "N"))
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Tool keys here must match the keys used in enableAllButton and setAuthority.
    ''' </summary>
    Private Sub setToolTips()
        Me.ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 직원정보를 추가합니다."
        Me.ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 직원정보를 수정합니다."
        Me.ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 직원정보를 조회합니다."
        Me.ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 직원정보를 폐기합니다."
        Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        Me.ToolbarsManager.Tools("미리보기").SharedProps.ToolTipText = clsToolTip.MSG_미리보기
        Me.ToolbarsManager.Tools("인쇄").SharedProps.ToolTipText = clsToolTip.MSG_인쇄
        Me.ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기
        Me.ToolTip1.SetToolTip(Me.schk폐기여부, "폐기된 직원정보를 검색합니다.")
    End Sub
    ''' <summary>
    ''' Toggles the seven action tools together; "닫기" is not among them, so closing stays available
    ''' whatever the permissions.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("미리보기").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Starts from all tools disabled and enables only those granted. For example, a record with
    ''' only view and print rights enables 조회, 엑셀파일로저장, 미리보기 and 인쇄 and leaves 추가, 수정 and 폐기 off.
    ''' The thrown exceptions are not caught here and pass to the caller.
    ''' </summary>
    Private Sub setAuthority()
        Me.setToolTips()
        Me.enableAllButton(False)
        Dim m_clsAuth As cls사용권한 = Me.m_사용권한
        ' The screen number is derived from ScreenId, and the user ID comes from the current work
        ' environment.
        m_clsAuth.화면번호 = cls공통.getScrId(ScreenId)
        m_clsAuth.사용자아이디 = g_작업환경.작업자아이디
        If m_clsAuth.read사용권한레코드() = True Then
            If m_clsAuth.have거부권한() = True Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            Else
                If m_clsAuth.have추가권한() = True Then
                    Me.ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                End If
                If m_clsAuth.have수정권한() = True Then
                    Me.ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                End If
                If m_clsAuth.have조회권한() = True Then
                    Me.ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                End If
                If m_clsAuth.have폐기권한() = True Then
                    Me.ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                End If
                ' One print permission governs three tools: Excel export, preview and print.
                If m_clsAuth.have인쇄권한() = True Then
                    Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("미리보기").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If
                ' Checked after the individual rights, so a full-rights user gets every tool
                ' enabled regardless of the checks above.
                If m_clsAuth.have모든권한() Then
                    Me.enableAllButton(True)
                End If
            End If
        Else
            Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
        End If
        ' Clears only the local reference; m_사용권한 still refers to the same object.
        m_clsAuth = Nothing
    End Sub

#End Region

End Class
