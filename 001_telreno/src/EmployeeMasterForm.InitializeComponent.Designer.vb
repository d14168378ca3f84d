Partial Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmployeeMasterForm))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액등록")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4790a617-9007-46a4-92bb-ea51651ca013")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool5 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool6 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.spread직원마스터_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pm삭제 = New System.Windows.Forms.MenuItem
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.pnl검색조건 = New System.Windows.Forms.GroupBox
        Me.rb전체 = New System.Windows.Forms.RadioButton
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.rb재직 = New System.Windows.Forms.RadioButton
        Me.rb퇴사 = New System.Windows.Forms.RadioButton
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnlInputItem = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.cb직원사용권한 = New System.Windows.Forms.ComboBox
        Me.chk직원재직여부 = New System.Windows.Forms.CheckBox
        Me.dt직원입사일자 = New System.Windows.Forms.DateTimePicker
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed사용자아이디 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed사용자암호 = New System.Windows.Forms.TextBox
        Me.ed직원번호 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed직원명 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed직원직급 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed직원직책 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed직원부서 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt직원퇴사일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed직원주민번호 = New System.Windows.Forms.TextBox
        Me.dt직원생일 = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed직원전화번호 = New System.Windows.Forms.TextBox
        Me.ed직원긴급연락처 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed직원우편번호 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed직원주소 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ed직원전자우편 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.ed직원급여통장 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed직원비고 = New System.Windows.Forms.TextBox
        Me.dt등록일자 = New System.Windows.Forms.DateTimePicker
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.dt수정일자 = New System.Windows.Forms.DateTimePicker
        Me.ed폐기자 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.dt폐기일자 = New System.Windows.Forms.DateTimePicker
        Me.spread직원마스터 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.btn신규번호 = New Infragistics.Win.Misc.UltraButton
        CType(Me.spread직원마스터_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.pnlInputItem.SuspendLayout()
        CType(Me.spread직원마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spread직원마스터_Sheet1
        '
        Me.spread직원마스터_Sheet1.Reset()
        Me.spread직원마스터_Sheet1.ColumnCount = Me.COL_COUNT
        Me.spread직원마스터_Sheet1.RowCount = 1
        Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 7).ParseFormatString = "yyyy-MM-dd"
        Me.spread직원마스터_Sheet1.Cells.Get(0, 7).Text = "2004-12-12"
        Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo = CType(CultureInfo1.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).ParseFormatString = "yyyy-MM-dd"
        Me.spread직원마스터_Sheet1.Cells.Get(0, Me.COL_직원생일).Text = "2004-12-12"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용자아이디"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용자암호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "직원번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "직원명"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "직급"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "직책"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "부서"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "입사일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "재직여부"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "퇴사일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원사용권한).Text = "사용권한"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원주민번호).Text = "주민번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원생일).Text = "생일"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원전화번호).Text = "전화번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원긴급연락처).Text = "긴급연락처"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원우편번호).Text = "우편번호"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원주소).Text = "주소"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원전자우편).Text = "전자우편"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원급여통장).Text = "급여통장"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_직원비고).Text = "비고"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "폐기여부"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_등록일자).Text = "등록일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_등록자).Text = "등록자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_최종수정일자).Text = "최종수정일자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_최종수정자).Text = "최종수정자"
        Me.spread직원마스터_Sheet1.ColumnHeader.Cells.Get(0, Me.COL_ID).Text = "ID"
        Me.spread직원마스터_Sheet1.Columns.Get(0).Label = "사용자아이디"
        Me.spread직원마스터_Sheet1.Columns.Get(0).Width = 101.0!
        Me.spread직원마스터_Sheet1.Columns.Get(1).Label = "사용자암호"
        Me.spread직원마스터_Sheet1.Columns.Get(1).Width = 87.0!
        Me.spread직원마스터_Sheet1.Columns.Get(2).Label = "직원번호"
        Me.spread직원마스터_Sheet1.Columns.Get(2).Width = 111.0!
        Me.spread직원마스터_Sheet1.Columns.Get(3).Label = "직원명"
        Me.spread직원마스터_Sheet1.Columns.Get(3).Width = 74.0!
        Me.spread직원마스터_Sheet1.Columns.Get(7).Label = "입사일자"
        Me.spread직원마스터_Sheet1.Columns.Get(7).Width = 71.0!
        Me.spread직원마스터_Sheet1.Columns.Get(9).Label = "퇴사일자"
        Me.spread직원마스터_Sheet1.Columns.Get(9).Width = 70.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원생일).Label = "생일"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원생일).Width = 70.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원전화번호).Label = "전화번호"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원전화번호).Width = 115.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원긴급연락처).Label = "긴급연락처"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원긴급연락처).Width = 97.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원우편번호).Label = "우편번호"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_직원우편번호).Width = 65.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_최종수정일자).Label = "최종수정일자"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_최종수정일자).Width = 101.0!
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_최종수정자).Label = "최종수정자"
        Me.spread직원마스터_Sheet1.Columns.Get(Me.COL_최종수정자).Width = 72.0!
        Me.spread직원마스터_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread직원마스터_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread직원마스터_Sheet1.SheetName = "Sheet1"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'pm삭제
        '
        Me.pm삭제.Enabled = False
        Me.pm삭제.Index = 4
        Me.pm삭제.Text = "폐기"
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "신규"
        '
        'pm수정
        '
        Me.pm수정.Index = 1
        Me.pm수정.Text = "수정"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.rb전체)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.rb재직)
        Me.pnl검색조건.Controls.Add(Me.rb퇴사)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(944, 41)
        Me.pnl검색조건.TabIndex = 32
        Me.pnl검색조건.TabStop = False
        '
        'rb전체
        '
        Me.rb전체.Checked = True
        Me.rb전체.Location = New System.Drawing.Point(16, 16)
        Me.rb전체.Name = "rb전체"
        Me.rb전체.Size = New System.Drawing.Size(56, 20)
        Me.rb전체.TabIndex = 4
        Me.rb전체.TabStop = True
        Me.rb전체.Text = "전체"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(212, 16)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(96, 20)
        Me.schk폐기여부.TabIndex = 3
        Me.schk폐기여부.Text = "폐기된 자료"
        '
        'rb재직
        '
        Me.rb재직.Location = New System.Drawing.Point(72, 16)
        Me.rb재직.Name = "rb재직"
        Me.rb재직.Size = New System.Drawing.Size(56, 20)
        Me.rb재직.TabIndex = 4
        Me.rb재직.Text = "재직"
        '
        'rb퇴사
        '
        Me.rb퇴사.Location = New System.Drawing.Point(132, 16)
        Me.rb퇴사.Name = "rb퇴사"
        Me.rb퇴사.Size = New System.Drawing.Size(56, 20)
        Me.rb퇴사.TabIndex = 4
        Me.rb퇴사.Text = "퇴사"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 583)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(944, 22)
        Me.StatusBar1.TabIndex = 30
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnlInputItem
        '
        Me.pnlInputItem.Controls.Add(Me.btnAppend)
        Me.pnlInputItem.Controls.Add(Me.btnWrite)
        Me.pnlInputItem.Controls.Add(Me.cb직원사용권한)
        Me.pnlInputItem.Controls.Add(Me.chk직원재직여부)
        Me.pnlInputItem.Controls.Add(Me.dt직원입사일자)
        Me.pnlInputItem.Controls.Add(Me.chk폐기여부)
        Me.pnlInputItem.Controls.Add(Me.ed사용자아이디)
        Me.pnlInputItem.Controls.Add(Me.Label3)
        Me.pnlInputItem.Controls.Add(Me.Label4)
        Me.pnlInputItem.Controls.Add(Me.ed사용자암호)
        Me.pnlInputItem.Controls.Add(Me.ed직원번호)
        Me.pnlInputItem.Controls.Add(Me.Label1)
        Me.pnlInputItem.Controls.Add(Me.Label2)
        Me.pnlInputItem.Controls.Add(Me.ed직원명)
        Me.pnlInputItem.Controls.Add(Me.Label5)
        Me.pnlInputItem.Controls.Add(Me.ed직원직급)
        Me.pnlInputItem.Controls.Add(Me.Label6)
        Me.pnlInputItem.Controls.Add(Me.ed직원직책)
        Me.pnlInputItem.Controls.Add(Me.Label7)
        Me.pnlInputItem.Controls.Add(Me.ed직원부서)
        Me.pnlInputItem.Controls.Add(Me.Label8)
        Me.pnlInputItem.Controls.Add(Me.Label9)
        Me.pnlInputItem.Controls.Add(Me.dt직원퇴사일자)
        Me.pnlInputItem.Controls.Add(Me.Label10)
        Me.pnlInputItem.Controls.Add(Me.Label11)
        Me.pnlInputItem.Controls.Add(Me.ed직원주민번호)
        Me.pnlInputItem.Controls.Add(Me.dt직원생일)
        Me.pnlInputItem.Controls.Add(Me.Label12)
        Me.pnlInputItem.Controls.Add(Me.Label13)
        Me.pnlInputItem.Controls.Add(Me.ed직원전화번호)
        Me.pnlInputItem.Controls.Add(Me.ed직원긴급연락처)
        Me.pnlInputItem.Controls.Add(Me.Label14)
        Me.pnlInputItem.Controls.Add(Me.Label15)
        Me.pnlInputItem.Controls.Add(Me.ed직원우편번호)
        Me.pnlInputItem.Controls.Add(Me.Label16)
        Me.pnlInputItem.Controls.Add(Me.ed직원주소)
        Me.pnlInputItem.Controls.Add(Me.Label17)
        Me.pnlInputItem.Controls.Add(Me.ed직원전자우편)
        Me.pnlInputItem.Controls.Add(Me.Label18)
        Me.pnlInputItem.Controls.Add(Me.ed직원급여통장)
        Me.pnlInputItem.Controls.Add(Me.Label19)
        Me.pnlInputItem.Controls.Add(Me.ed직원비고)
        Me.pnlInputItem.Controls.Add(Me.dt등록일자)
        Me.pnlInputItem.Controls.Add(Me.Label20)
        Me.pnlInputItem.Controls.Add(Me.ed등록자)
        Me.pnlInputItem.Controls.Add(Me.ed수정자)
        Me.pnlInputItem.Controls.Add(Me.Label21)
        Me.pnlInputItem.Controls.Add(Me.dt수정일자)
        Me.pnlInputItem.Controls.Add(Me.ed폐기자)
        Me.pnlInputItem.Controls.Add(Me.Label22)
        Me.pnlInputItem.Controls.Add(Me.dt폐기일자)
        Me.pnlInputItem.Controls.Add(Me.btn신규번호)
        Me.pnlInputItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInputItem.Location = New System.Drawing.Point(0, 399)
        Me.pnlInputItem.Name = "pnlInputItem"
        Me.pnlInputItem.Size = New System.Drawing.Size(944, 184)
        Me.pnlInputItem.TabIndex = 31
        Me.pnlInputItem.Visible = False
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnAppend.Location = New System.Drawing.Point(776, 120)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 34
        Me.btnAppend.Text = "추가(F12)"
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnWrite.Location = New System.Drawing.Point(776, 148)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 35
        Me.btnWrite.Text = "기록(F12)"
        '
        'cb직원사용권한
        '
        Me.cb직원사용권한.Items.AddRange(New Object() {"사원=9", "사원=8", "대리=7", "대리=6", "대리=5", "관리자=4", "관리자=3", "관리자=2", "모든권한=1"})
        Me.cb직원사용권한.Location = New System.Drawing.Point(540, 32)
        Me.cb직원사용권한.Name = "cb직원사용권한"
        Me.cb직원사용권한.Size = New System.Drawing.Size(108, 20)
        Me.cb직원사용권한.TabIndex = 21
        Me.cb직원사용권한.Text = "ComboBox1"
        '
        'chk직원재직여부
        '
        Me.chk직원재직여부.Location = New System.Drawing.Point(460, 8)
        Me.chk직원재직여부.Name = "chk직원재직여부"
        Me.chk직원재직여부.Size = New System.Drawing.Size(80, 20)
        Me.chk직원재직여부.TabIndex = 19
        Me.chk직원재직여부.Text = "재직 여부"
        '
        'dt직원입사일자
        '
        Me.dt직원입사일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt직원입사일자.Location = New System.Drawing.Point(304, 8)
        Me.dt직원입사일자.Name = "dt직원입사일자"
        Me.dt직원입사일자.Size = New System.Drawing.Size(140, 21)
        Me.dt직원입사일자.TabIndex = 18
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(696, 80)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(80, 20)
        Me.chk폐기여부.TabIndex = 31
        Me.chk폐기여부.Text = "폐기 여부"
        '
        'ed사용자아이디
        '
        Me.ed사용자아이디.Location = New System.Drawing.Point(80, 8)
        Me.ed사용자아이디.MaxLength = 32
        Me.ed사용자아이디.Name = "ed사용자아이디"
        Me.ed사용자아이디.Size = New System.Drawing.Size(140, 21)
        Me.ed사용자아이디.TabIndex = 11
        Me.ed사용자아이디.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "사용자명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "암호:"
        '
        'ed사용자암호
        '
        Me.ed사용자암호.Location = New System.Drawing.Point(80, 32)
        Me.ed사용자암호.MaxLength = 32
        Me.ed사용자암호.Name = "ed사용자암호"
        Me.ed사용자암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed사용자암호.Size = New System.Drawing.Size(140, 21)
        Me.ed사용자암호.TabIndex = 12
        Me.ed사용자암호.Text = "TextBox1"
        '
        'ed직원번호
        '
        Me.ed직원번호.Location = New System.Drawing.Point(80, 56)
        Me.ed직원번호.MaxLength = 10
        Me.ed직원번호.Name = "ed직원번호"
        Me.ed직원번호.Size = New System.Drawing.Size(96, 21)
        Me.ed직원번호.TabIndex = 13
        Me.ed직원번호.Text = "TextBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "직원번호:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "직원명:"
        '
        'ed직원명
        '
        Me.ed직원명.Location = New System.Drawing.Point(80, 80)
        Me.ed직원명.MaxLength = 32
        Me.ed직원명.Name = "ed직원명"
        Me.ed직원명.Size = New System.Drawing.Size(140, 21)
        Me.ed직원명.TabIndex = 14
        Me.ed직원명.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 16)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "직급:"
        '
        'ed직원직급
        '
        Me.ed직원직급.Location = New System.Drawing.Point(80, 104)
        Me.ed직원직급.MaxLength = 32
        Me.ed직원직급.Name = "ed직원직급"
        Me.ed직원직급.Size = New System.Drawing.Size(140, 21)
        Me.ed직원직급.TabIndex = 15
        Me.ed직원직급.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "직책:"
        '
        'ed직원직책
        '
        Me.ed직원직책.Location = New System.Drawing.Point(80, 128)
        Me.ed직원직책.MaxLength = 32
        Me.ed직원직책.Name = "ed직원직책"
        Me.ed직원직책.Size = New System.Drawing.Size(140, 21)
        Me.ed직원직책.TabIndex = 16
        Me.ed직원직책.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "부서:"
        '
        'ed직원부서
        '
        Me.ed직원부서.Location = New System.Drawing.Point(80, 152)
        Me.ed직원부서.MaxLength = 32
        Me.ed직원부서.Name = "ed직원부서"
        Me.ed직원부서.Size = New System.Drawing.Size(140, 21)
        Me.ed직원부서.TabIndex = 17
        Me.ed직원부서.Text = "TextBox1"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(232, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(68, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "입사일자:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(232, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "퇴사일자:"
        '
        'dt직원퇴사일자
        '
        Me.dt직원퇴사일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt직원퇴사일자.Location = New System.Drawing.Point(304, 32)
        Me.dt직원퇴사일자.Name = "dt직원퇴사일자"
        Me.dt직원퇴사일자.Size = New System.Drawing.Size(140, 21)
        Me.dt직원퇴사일자.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(460, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "사용권한:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(232, 60)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "주민번호:"
        '
        'ed직원주민번호
        '
        Me.ed직원주민번호.Location = New System.Drawing.Point(304, 56)
        Me.ed직원주민번호.MaxLength = 14
        Me.ed직원주민번호.Name = "ed직원주민번호"
        Me.ed직원주민번호.Size = New System.Drawing.Size(140, 21)
        Me.ed직원주민번호.TabIndex = 22
        Me.ed직원주민번호.Text = "TextBox1"
        '
        'dt직원생일
        '
        Me.dt직원생일.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt직원생일.Location = New System.Drawing.Point(540, 56)
        Me.dt직원생일.Name = "dt직원생일"
        Me.dt직원생일.Size = New System.Drawing.Size(108, 21)
        Me.dt직원생일.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(460, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "생일:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(232, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "전화번호:"
        '
        'ed직원전화번호
        '
        Me.ed직원전화번호.Location = New System.Drawing.Point(304, 80)
        Me.ed직원전화번호.MaxLength = 32
        Me.ed직원전화번호.Name = "ed직원전화번호"
        Me.ed직원전화번호.Size = New System.Drawing.Size(140, 21)
        Me.ed직원전화번호.TabIndex = 24
        Me.ed직원전화번호.Text = "TextBox1"
        '
        'ed직원긴급연락처
        '
        Me.ed직원긴급연락처.Location = New System.Drawing.Point(540, 80)
        Me.ed직원긴급연락처.MaxLength = 32
        Me.ed직원긴급연락처.Name = "ed직원긴급연락처"
        Me.ed직원긴급연락처.Size = New System.Drawing.Size(140, 21)
        Me.ed직원긴급연락처.TabIndex = 25
        Me.ed직원긴급연락처.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(460, 84)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "긴급연락처:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(232, 108)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "우편번호:"
        '
        'ed직원우편번호
        '
        Me.ed직원우편번호.Location = New System.Drawing.Point(304, 104)
        Me.ed직원우편번호.MaxLength = 7
        Me.ed직원우편번호.Name = "ed직원우편번호"
        Me.ed직원우편번호.Size = New System.Drawing.Size(68, 21)
        Me.ed직원우편번호.TabIndex = 26
        Me.ed직원우편번호.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(388, 108)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "주소:"
        '
        'ed직원주소
        '
        Me.ed직원주소.Location = New System.Drawing.Point(432, 104)
        Me.ed직원주소.MaxLength = 128
        Me.ed직원주소.Name = "ed직원주소"
        Me.ed직원주소.Size = New System.Drawing.Size(328, 21)
        Me.ed직원주소.TabIndex = 27
        Me.ed직원주소.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(232, 132)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 16)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "전자우편:"
        '
        'ed직원전자우편
        '
        Me.ed직원전자우편.Location = New System.Drawing.Point(304, 128)
        Me.ed직원전자우편.MaxLength = FSIZE_DEMO
        Me.ed직원전자우편.Name = "ed직원전자우편"
        Me.ed직원전자우편.Size = New System.Drawing.Size(180, 21)
        Me.ed직원전자우편.TabIndex = 28
        Me.ed직원전자우편.Text = "TextBox1"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(508, 132)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "급여통장:"
        '
        'ed직원급여통장
        '
        Me.ed직원급여통장.Location = New System.Drawing.Point(580, 128)
        Me.ed직원급여통장.MaxLength = FSIZE_DEMO
        Me.ed직원급여통장.Name = "ed직원급여통장"
        Me.ed직원급여통장.Size = New System.Drawing.Size(180, 21)
        Me.ed직원급여통장.TabIndex = 29
        Me.ed직원급여통장.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(232, 156)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(68, 16)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "비고:"
        '
        'ed직원비고
        '
        Me.ed직원비고.Location = New System.Drawing.Point(304, 152)
        Me.ed직원비고.MaxLength = 128
        Me.ed직원비고.Name = "ed직원비고"
        Me.ed직원비고.Size = New System.Drawing.Size(456, 21)
        Me.ed직원비고.TabIndex = 30
        Me.ed직원비고.Text = "TextBox1"
        '
        'dt등록일자
        '
        Me.dt등록일자.Enabled = False
        Me.dt등록일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt등록일자.Location = New System.Drawing.Point(756, 8)
        Me.dt등록일자.Name = "dt등록일자"
        Me.dt등록일자.Size = New System.Drawing.Size(88, 21)
        Me.dt등록일자.TabIndex = 23
        Me.dt등록일자.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(692, 12)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "등록일자:"
        '
        'ed등록자
        '
        Me.ed등록자.Location = New System.Drawing.Point(848, 8)
        Me.ed등록자.MaxLength = 32
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.ReadOnly = True
        Me.ed등록자.Size = New System.Drawing.Size(56, 21)
        Me.ed등록자.TabIndex = 25
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'ed수정자
        '
        Me.ed수정자.Location = New System.Drawing.Point(848, 32)
        Me.ed수정자.MaxLength = 32
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.ReadOnly = True
        Me.ed수정자.Size = New System.Drawing.Size(56, 21)
        Me.ed수정자.TabIndex = 25
        Me.ed수정자.TabStop = False
        Me.ed수정자.Text = "TextBox1"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(692, 36)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "수정일자:"
        '
        'dt수정일자
        '
        Me.dt수정일자.Enabled = False
        Me.dt수정일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt수정일자.Location = New System.Drawing.Point(756, 32)
        Me.dt수정일자.Name = "dt수정일자"
        Me.dt수정일자.Size = New System.Drawing.Size(88, 21)
        Me.dt수정일자.TabIndex = 23
        Me.dt수정일자.TabStop = False
        '
        'ed폐기자
        '
        Me.ed폐기자.Location = New System.Drawing.Point(848, 56)
        Me.ed폐기자.MaxLength = 32
        Me.ed폐기자.Name = "ed폐기자"
        Me.ed폐기자.ReadOnly = True
        Me.ed폐기자.Size = New System.Drawing.Size(56, 21)
        Me.ed폐기자.TabIndex = 25
        Me.ed폐기자.TabStop = False
        Me.ed폐기자.Text = "TextBox1"
        Me.ed폐기자.Visible = False
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(692, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "폐기일자:"
        Me.Label22.Visible = False
        '
        'dt폐기일자
        '
        Me.dt폐기일자.Enabled = False
        Me.dt폐기일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt폐기일자.Location = New System.Drawing.Point(756, 56)
        Me.dt폐기일자.Name = "dt폐기일자"
        Me.dt폐기일자.Size = New System.Drawing.Size(88, 21)
        Me.dt폐기일자.TabIndex = 23
        Me.dt폐기일자.TabStop = False
        Me.dt폐기일자.Visible = False
        '
        'spread직원마스터
        '
        Me.spread직원마스터.ContextMenu = Me.ContextMenu1
        Me.spread직원마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread직원마스터.Location = New System.Drawing.Point(0, 68)
        Me.spread직원마스터.Name = "spread직원마스터"
        Me.spread직원마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread직원마스터_Sheet1})
        Me.spread직원마스터.Size = New System.Drawing.Size(944, 331)
        Me.spread직원마스터.TabIndex = 10
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.pm수정, Me.pm조회, Me.MenuItem5, Me.pm삭제})
        '
        'pm조회
        '
        Me.pm조회.Index = 2
        Me.pm조회.Text = "조회"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utbm1"
        ButtonTool1.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, StateButtonTool3, ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = 6
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool5.SharedProps.Caption = "폐기(F4)"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool6.SharedProps.Caption = "엑셀저장"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool7.SharedProps.Caption = "명세서(F9)"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool8.SharedProps.Caption = "계산서(F10)"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool9.SharedProps.Caption = "기초잔액등록"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance7.Image = 5
        PopupMenuTool1.SharedProps.AppearancesSmall.Appearance = Appearance7
        PopupMenuTool1.SharedProps.Caption = "신규"
        PopupMenuTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool16.InstanceProps.IsFirstInGroup = True
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        PopupMenuTool1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23})
        Appearance8.ForeColor = System.Drawing.Color.Red
        ButtonTool24.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool24.SharedProps.Caption = "입금전표"
        ButtonTool24.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance9.ForeColor = System.Drawing.Color.Blue
        ButtonTool25.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool25.SharedProps.Caption = "출금전표"
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool26.SharedProps.Caption = "매입전표"
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool27.SharedProps.Caption = "매출전표"
        ButtonTool27.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool28.SharedProps.Caption = "대체전표"
        ButtonTool29.SharedProps.Caption = "AS입고"
        ButtonTool30.SharedProps.Caption = "AS출고"
        ButtonTool31.SharedProps.Caption = "AS교체"
        ButtonTool32.SharedProps.Caption = "AS선출고"
        ButtonTool33.SharedProps.Caption = "데모수탁"
        ButtonTool34.SharedProps.Caption = "데모위탁"
        ButtonTool35.SharedProps.Caption = "판매수탁"
        ButtonTool36.SharedProps.Caption = "판매위탁"
        ButtonTool37.SharedProps.Caption = "재고조정"
        Appearance10.Image = 5
        ButtonTool38.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool38.SharedProps.Caption = "신규"
        ButtonTool38.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool39.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool39.SharedProps.Caption = "인쇄(F9)"
        ButtonTool39.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool40.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool40.SharedProps.Caption = "기초잔액집계"
        ButtonTool40.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool41.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool41.SharedProps.Caption = "미리보기"
        ButtonTool41.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        StateButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance14
        StateButtonTool4.SharedProps.Caption = "신규(CTRL+N)"
        StateButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance15.Image = 7
        StateButtonTool5.SharedProps.AppearancesLarge.Appearance = Appearance15
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        StateButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance16
        StateButtonTool5.SharedProps.Caption = "수정(Ent)"
        StateButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        StateButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance17
        StateButtonTool6.SharedProps.Caption = "조회(Spc)"
        StateButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, PopupMenuTool1, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, StateButtonTool4, StateButtonTool5, StateButtonTool6})
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(944, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 583)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(944, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(944, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 556)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(66, 66)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'btn신규번호
        '
        Me.btn신규번호.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn신규번호.Location = New System.Drawing.Point(176, 56)
        Me.btn신규번호.Name = "btn신규번호"
        Me.btn신규번호.Size = New System.Drawing.Size(44, 24)
        Me.btn신규번호.TabIndex = 34
        Me.btn신규번호.TabStop = False
        Me.btn신규번호.Text = "신규"
        '
        'EmployeeMasterForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(944, 605)
        Me.Controls.Add(Me.spread직원마스터)
        Me.Controls.Add(Me.pnlInputItem)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6500"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Me.ScreenId
        CType(Me.spread직원마스터_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.pnlInputItem.ResumeLayout(False)
        CType(Me.spread직원마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
