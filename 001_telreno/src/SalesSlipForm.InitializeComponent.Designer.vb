Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesSlipForm))
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim ValueListItem16 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem17 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem18 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem19 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem20 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem21 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem22 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem23 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem24 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem25 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem26 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem27 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem28 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem29 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem30 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar2 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BottomStatusBar = New System.Windows.Forms.StatusBar
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm입금전표 = New System.Windows.Forms.MenuItem
        Me.pm출금전표 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm매입전표 = New System.Windows.Forms.MenuItem
        Me.pm매출전표 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pmAS선출고 = New System.Windows.Forms.MenuItem
        Me.pm재고조정 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.pm대체전표 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.pmAS입고 = New System.Windows.Forms.MenuItem
        Me.pmAS출고 = New System.Windows.Forms.MenuItem
        Me.pmAS교체 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.pm데모입고 = New System.Windows.Forms.MenuItem
        Me.pm수탁입고 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.pm데모출고 = New System.Windows.Forms.MenuItem
        Me.pm위탁출고 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.pnlDisplayItems = New System.Windows.Forms.Panel
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.llb은행금액 = New System.Windows.Forms.LinkLabel
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.rb거래 = New System.Windows.Forms.RadioButton
        Me.ed부가세율 = New System.Windows.Forms.TextBox
        Me.ed부가세 = New System.Windows.Forms.TextBox
        Me.ed공급가액 = New System.Windows.Forms.TextBox
        Me.cb거래처 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed합계금액 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed현금금액 = New System.Windows.Forms.TextBox
        Me.ed외상금액 = New System.Windows.Forms.TextBox
        Me.ed은행금액 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed카드금액 = New System.Windows.Forms.TextBox
        Me.ed어음금액 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed계정과목 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed전표번호 = New System.Windows.Forms.TextBox
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.ed운반비 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed계좌번호 = New System.Windows.Forms.TextBox
        Me.ed카드번호 = New System.Windows.Forms.TextBox
        Me.ed어음번호 = New System.Windows.Forms.TextBox
        Me.ed카드수수료 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ed카드수수료율 = New System.Windows.Forms.TextBox
        Me.rb입출 = New System.Windows.Forms.RadioButton
        Me.llb카드금액 = New System.Windows.Forms.LinkLabel
        Me.llb어음금액 = New System.Windows.Forms.LinkLabel
        Me.lb매출손익2 = New System.Windows.Forms.Label
        Me.ed매출손익2 = New System.Windows.Forms.TextBox
        Me.lb매출손익 = New System.Windows.Forms.Label
        Me.ed매출손익 = New System.Windows.Forms.TextBox
        Me.ed고객담당자 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.lb매출손익3 = New System.Windows.Forms.Label
        Me.ed매출손익3 = New System.Windows.Forms.TextBox
        Me.spread전표리스트 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.pm속성 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.pm전표수정 = New System.Windows.Forms.MenuItem
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.pm전표폐기 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.pm수정전전표조회 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.pm분개장 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.pm거래처원장 = New System.Windows.Forms.MenuItem
        Me.pm현금출납장 = New System.Windows.Forms.MenuItem
        Me.pm은행계좌잔액 = New System.Windows.Forms.MenuItem
        Me.pm신용카드잔액 = New System.Windows.Forms.MenuItem
        Me.spread전표리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk매출손익 = New System.Windows.Forms.CheckBox
        Me.uscb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.btn일괄수정 = New System.Windows.Forms.Button
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lb전표개수 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.chk운반비 = New System.Windows.Forms.CheckBox
        Me.chk세액 = New System.Windows.Forms.CheckBox
        Me.chk고급검색 = New System.Windows.Forms.CheckBox
        Me.schk등록일자 = New System.Windows.Forms.CheckBox
        Me.schk수정일자 = New System.Windows.Forms.CheckBox
        Me.chkToolTip = New System.Windows.Forms.CheckBox
        Me.schk세부내용 = New System.Windows.Forms.CheckBox
        Me.schk상품 = New System.Windows.Forms.CheckBox
        Me.schk현금 = New System.Windows.Forms.CheckBox
        Me.schk은행 = New System.Windows.Forms.CheckBox
        Me.schk카드 = New System.Windows.Forms.CheckBox
        Me.schk어음 = New System.Windows.Forms.CheckBox
        Me.schk외상 = New System.Windows.Forms.CheckBox
        Me.spread상품리스트 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품리스트_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.splt상품리스트 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label16 = New System.Windows.Forms.Label
        Me.lb상품명 = New System.Windows.Forms.Label
        Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk검색어공백분리 = New System.Windows.Forms.CheckBox
        Me.pnl고급검색 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox
        Me.rb검색어AND = New System.Windows.Forms.RadioButton
        Me.rb검색어OR = New System.Windows.Forms.RadioButton
        Me.chk품목검색 = New System.Windows.Forms.CheckBox
        Me.pnlDisplayItems.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급검색.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'BottomStatusBar
        '
        Me.BottomStatusBar.Location = New System.Drawing.Point(0, 631)
        Me.BottomStatusBar.Name = "sb1"
        Me.BottomStatusBar.ShowPanels = True
        Me.BottomStatusBar.Size = New System.Drawing.Size(992, 22)
        Me.BottomStatusBar.TabIndex = 7
        Me.BottomStatusBar.Text = "StatusBar1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm입금전표, Me.pm출금전표, Me.MenuItem1, Me.pm매입전표, Me.pm매출전표, Me.MenuItem2, Me.pmAS선출고, Me.pm재고조정, Me.MenuItem14, Me.pm대체전표, Me.MenuItem16, Me.pmAS입고, Me.pmAS출고, Me.pmAS교체, Me.MenuItem17, Me.pm데모입고, Me.pm수탁입고, Me.MenuItem18, Me.pm데모출고, Me.pm위탁출고, Me.MenuItem20})
        '
        'pm입금전표
        '
        Me.pm입금전표.Index = 0
        Me.pm입금전표.Text = "&1-입금전표"
        '
        'pm출금전표
        '
        Me.pm출금전표.Index = 1
        Me.pm출금전표.Text = "&2-출금전표"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'pm매입전표
        '
        Me.pm매입전표.Index = 3
        Me.pm매입전표.Text = "&3-매입전표"
        '
        'pm매출전표
        '
        Me.pm매출전표.Index = 4
        Me.pm매출전표.Text = "&4-매출전표"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 5
        Me.MenuItem2.Text = "-"
        '
        'pmAS선출고
        '
        Me.pmAS선출고.Index = 6
        Me.pmAS선출고.Text = "&9-AS선출고"
        '
        'pm재고조정
        '
        Me.pm재고조정.Index = 7
        Me.pm재고조정.Text = "99-재고조정"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 8
        Me.MenuItem14.Text = "-"
        Me.MenuItem14.Visible = False
        '
        'pm대체전표
        '
        Me.pm대체전표.Enabled = False
        Me.pm대체전표.Index = 9
        Me.pm대체전표.Text = "&5-대체 전표"
        Me.pm대체전표.Visible = False
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 10
        Me.MenuItem16.Text = "-"
        '
        'pmAS입고
        '
        Me.pmAS입고.Index = 11
        Me.pmAS입고.Text = "&6-AS입고"
        '
        'pmAS출고
        '
        Me.pmAS출고.Index = 12
        Me.pmAS출고.Text = "&7-AS출고"
        '
        'pmAS교체
        '
        Me.pmAS교체.Index = 13
        Me.pmAS교체.Text = "&8-AS교체"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 14
        Me.MenuItem17.Text = "-"
        '
        'pm데모입고
        '
        Me.pm데모입고.Index = 15
        Me.pm데모입고.Text = "&A-데모입출"
        '
        'pm수탁입고
        '
        Me.pm수탁입고.Index = 16
        Me.pm수탁입고.Text = "&C-수탁입출"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 17
        Me.MenuItem18.Text = "-"
        '
        'pm데모출고
        '
        Me.pm데모출고.Index = 18
        Me.pm데모출고.Text = "&B-데모출입"
        '
        'pm위탁출고
        '
        Me.pm위탁출고.Index = 19
        Me.pm위탁출고.Text = "&D-위탁출입"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 20
        Me.MenuItem20.Text = "-"
        '
        'pnlDisplayItems
        '
        Me.pnlDisplayItems.BackColor = System.Drawing.Color.Transparent
        Me.pnlDisplayItems.Controls.Add(Me.ucb전표종류)
        Me.pnlDisplayItems.Controls.Add(Me.llb은행금액)
        Me.pnlDisplayItems.Controls.Add(Me.chk폐기여부)
        Me.pnlDisplayItems.Controls.Add(Me.rb거래)
        Me.pnlDisplayItems.Controls.Add(Me.ed부가세율)
        Me.pnlDisplayItems.Controls.Add(Me.ed부가세)
        Me.pnlDisplayItems.Controls.Add(Me.ed공급가액)
        Me.pnlDisplayItems.Controls.Add(Me.cb거래처)
        Me.pnlDisplayItems.Controls.Add(Me.Label2)
        Me.pnlDisplayItems.Controls.Add(Me.Label3)
        Me.pnlDisplayItems.Controls.Add(Me.Label4)
        Me.pnlDisplayItems.Controls.Add(Me.Label5)
        Me.pnlDisplayItems.Controls.Add(Me.Label6)
        Me.pnlDisplayItems.Controls.Add(Me.Label7)
        Me.pnlDisplayItems.Controls.Add(Me.ed합계금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label8)
        Me.pnlDisplayItems.Controls.Add(Me.Label9)
        Me.pnlDisplayItems.Controls.Add(Me.ed현금금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed외상금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed은행금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label12)
        Me.pnlDisplayItems.Controls.Add(Me.Label14)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드금액)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음금액)
        Me.pnlDisplayItems.Controls.Add(Me.Label20)
        Me.pnlDisplayItems.Controls.Add(Me.ed계정과목)
        Me.pnlDisplayItems.Controls.Add(Me.Label10)
        Me.pnlDisplayItems.Controls.Add(Me.ed전표번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed적요)
        Me.pnlDisplayItems.Controls.Add(Me.ed비고)
        Me.pnlDisplayItems.Controls.Add(Me.ed운반비)
        Me.pnlDisplayItems.Controls.Add(Me.Label11)
        Me.pnlDisplayItems.Controls.Add(Me.ed계좌번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed어음번호)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드수수료)
        Me.pnlDisplayItems.Controls.Add(Me.Label21)
        Me.pnlDisplayItems.Controls.Add(Me.ed카드수수료율)
        Me.pnlDisplayItems.Controls.Add(Me.rb입출)
        Me.pnlDisplayItems.Controls.Add(Me.llb카드금액)
        Me.pnlDisplayItems.Controls.Add(Me.llb어음금액)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익2)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익2)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익)
        Me.pnlDisplayItems.Controls.Add(Me.ed고객담당자)
        Me.pnlDisplayItems.Controls.Add(Me.Label23)
        Me.pnlDisplayItems.Controls.Add(Me.lb매출손익3)
        Me.pnlDisplayItems.Controls.Add(Me.ed매출손익3)
        Me.pnlDisplayItems.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlDisplayItems.Location = New System.Drawing.Point(0, 475)
        Me.pnlDisplayItems.Name = "pnlDisplayItems"
        Me.pnlDisplayItems.Size = New System.Drawing.Size(992, 156)
        Me.pnlDisplayItems.TabIndex = 6
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Appearance28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        ValueListItem2.Appearance = Appearance28
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        Appearance29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem3.Appearance = Appearance29
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        Appearance30.ForeColor = System.Drawing.Color.Red
        ValueListItem4.Appearance = Appearance30
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        Appearance31.ForeColor = System.Drawing.Color.Blue
        ValueListItem5.Appearance = Appearance31
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        Appearance32.BackColor = System.Drawing.Color.Orange
        ValueListItem7.Appearance = Appearance32
        ValueListItem7.DataValue = "99"
        ValueListItem7.DisplayText = "재고조정"
        ValueListItem8.DataValue = "6"
        ValueListItem8.DisplayText = "AS입고"
        ValueListItem9.DataValue = "7"
        ValueListItem9.DisplayText = "AS출고"
        ValueListItem10.DataValue = "8"
        ValueListItem10.DisplayText = "AS교체"
        Appearance33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem11.Appearance = Appearance33
        ValueListItem11.DataValue = "9"
        ValueListItem11.DisplayText = "AS선출고"
        Appearance34.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem12.Appearance = Appearance34
        ValueListItem12.DataValue = "A"
        ValueListItem12.DisplayText = "데모수탁"
        Appearance35.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem13.Appearance = Appearance35
        ValueListItem13.DataValue = "C"
        ValueListItem13.DisplayText = "판매수탁"
        Appearance36.BackColor = System.Drawing.Color.Plum
        ValueListItem14.Appearance = Appearance36
        ValueListItem14.DataValue = "B"
        ValueListItem14.DisplayText = "데모위탁"
        Appearance37.BackColor = System.Drawing.Color.Plum
        ValueListItem15.Appearance = Appearance37
        ValueListItem15.DataValue = "D"
        ValueListItem15.DisplayText = "판매위탁"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Items.Add(ValueListItem9)
        Me.ucb전표종류.Items.Add(ValueListItem10)
        Me.ucb전표종류.Items.Add(ValueListItem11)
        Me.ucb전표종류.Items.Add(ValueListItem12)
        Me.ucb전표종류.Items.Add(ValueListItem13)
        Me.ucb전표종류.Items.Add(ValueListItem14)
        Me.ucb전표종류.Items.Add(ValueListItem15)
        Me.ucb전표종류.Location = New System.Drawing.Point(72, 32)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 39
        '
        'llb은행금액
        '
        Me.llb은행금액.Enabled = False
        Me.llb은행금액.LinkColor = System.Drawing.Color.Green
        Me.llb은행금액.Location = New System.Drawing.Point(524, 12)
        Me.llb은행금액.Name = "llb은행금액"
        Me.llb은행금액.Size = New System.Drawing.Size(64, 16)
        Me.llb은행금액.TabIndex = 38
        Me.llb은행금액.TabStop = True
        Me.llb은행금액.Text = "은행금액"
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(836, 56)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(52, 20)
        Me.chk폐기여부.TabIndex = 31
        Me.chk폐기여부.Text = "폐기"
        '
        'rb거래
        '
        Me.rb거래.Enabled = False
        Me.rb거래.Location = New System.Drawing.Point(724, 56)
        Me.rb거래.Name = "rb거래"
        Me.rb거래.Size = New System.Drawing.Size(48, 20)
        Me.rb거래.TabIndex = 27
        Me.rb거래.Text = "거래"
        '
        'ed부가세율
        '
        Me.ed부가세율.BackColor = System.Drawing.Color.White
        Me.ed부가세율.Location = New System.Drawing.Point(244, 56)
        Me.ed부가세율.Name = "ed부가세율"
        Me.ed부가세율.ReadOnly = True
        Me.ed부가세율.TabIndex = 16
        Me.ed부가세율.Text = "TextBox3"
        Me.ed부가세율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed부가세
        '
        Me.ed부가세.BackColor = System.Drawing.Color.White
        Me.ed부가세.Location = New System.Drawing.Point(244, 32)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.ReadOnly = True
        Me.ed부가세.TabIndex = 15
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed공급가액
        '
        Me.ed공급가액.BackColor = System.Drawing.Color.White
        Me.ed공급가액.Location = New System.Drawing.Point(244, 8)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.ReadOnly = True
        Me.ed공급가액.TabIndex = 14
        Me.ed공급가액.Text = "TextBox1"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cb거래처
        '
        Me.cb거래처.Enabled = False
        Me.cb거래처.Location = New System.Drawing.Point(72, 56)
        Me.cb거래처.Name = "cb거래처"
        Me.cb거래처.Size = New System.Drawing.Size(100, 20)
        Me.cb거래처.TabIndex = 10
        Me.cb거래처.Text = "ComboBox4"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "전표종류:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "거래처:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(180, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "공급가액:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(180, 36)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "부가세:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(180, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "부가세율:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(180, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        '
        'ed합계금액
        '
        Me.ed합계금액.BackColor = System.Drawing.Color.White
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(244, 80)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.ReadOnly = True
        Me.ed합계금액.TabIndex = 17
        Me.ed합계금액.Text = "123,456,789,012"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(352, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "현금금액:"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(352, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "외상금액:"
        '
        'ed현금금액
        '
        Me.ed현금금액.BackColor = System.Drawing.Color.White
        Me.ed현금금액.Location = New System.Drawing.Point(416, 56)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.ReadOnly = True
        Me.ed현금금액.TabIndex = 20
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed외상금액
        '
        Me.ed외상금액.BackColor = System.Drawing.Color.White
        Me.ed외상금액.ForeColor = System.Drawing.Color.Red
        Me.ed외상금액.Location = New System.Drawing.Point(416, 32)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.ReadOnly = True
        Me.ed외상금액.TabIndex = 19
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed은행금액
        '
        Me.ed은행금액.BackColor = System.Drawing.Color.White
        Me.ed은행금액.Location = New System.Drawing.Point(588, 8)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.ReadOnly = True
        Me.ed은행금액.TabIndex = 21
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 108)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(8, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "전표번호:"
        '
        'ed카드금액
        '
        Me.ed카드금액.BackColor = System.Drawing.Color.White
        Me.ed카드금액.Location = New System.Drawing.Point(588, 32)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.ReadOnly = True
        Me.ed카드금액.TabIndex = 23
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed어음금액
        '
        Me.ed어음금액.BackColor = System.Drawing.Color.White
        Me.ed어음금액.Location = New System.Drawing.Point(588, 80)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.ReadOnly = True
        Me.ed어음금액.TabIndex = 29
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 132)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "비고:"
        '
        'ed계정과목
        '
        Me.ed계정과목.BackColor = System.Drawing.Color.White
        Me.ed계정과목.Location = New System.Drawing.Point(72, 80)
        Me.ed계정과목.Name = "ed계정과목"
        Me.ed계정과목.ReadOnly = True
        Me.ed계정과목.TabIndex = 11
        Me.ed계정과목.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "계정과목:"
        '
        'ed전표번호
        '
        Me.ed전표번호.BackColor = System.Drawing.Color.White
        Me.ed전표번호.Location = New System.Drawing.Point(72, 8)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.TabIndex = 20
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox1"
        '
        'ed적요
        '
        Me.ed적요.BackColor = System.Drawing.Color.White
        Me.ed적요.Location = New System.Drawing.Point(72, 104)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(712, 21)
        Me.ed적요.TabIndex = 12
        Me.ed적요.Text = "TextBox1"
        '
        'ed비고
        '
        Me.ed비고.BackColor = System.Drawing.Color.White
        Me.ed비고.Location = New System.Drawing.Point(72, 128)
        Me.ed비고.Name = "ed비고"
        Me.ed비고.ReadOnly = True
        Me.ed비고.Size = New System.Drawing.Size(712, 21)
        Me.ed비고.TabIndex = 13
        Me.ed비고.Text = "TextBox1"
        '
        'ed운반비
        '
        Me.ed운반비.BackColor = System.Drawing.Color.White
        Me.ed운반비.ForeColor = System.Drawing.Color.Blue
        Me.ed운반비.Location = New System.Drawing.Point(416, 8)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.ReadOnly = True
        Me.ed운반비.TabIndex = 18
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(352, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "운반비:"
        '
        'ed계좌번호
        '
        Me.ed계좌번호.BackColor = System.Drawing.Color.White
        Me.ed계좌번호.Location = New System.Drawing.Point(692, 8)
        Me.ed계좌번호.Name = "ed계좌번호"
        Me.ed계좌번호.ReadOnly = True
        Me.ed계좌번호.Size = New System.Drawing.Size(196, 21)
        Me.ed계좌번호.TabIndex = 22
        Me.ed계좌번호.Text = "TextBox1"
        '
        'ed카드번호
        '
        Me.ed카드번호.BackColor = System.Drawing.Color.White
        Me.ed카드번호.Location = New System.Drawing.Point(692, 32)
        Me.ed카드번호.Name = "ed카드번호"
        Me.ed카드번호.ReadOnly = True
        Me.ed카드번호.Size = New System.Drawing.Size(196, 21)
        Me.ed카드번호.TabIndex = 24
        Me.ed카드번호.Text = "TextBox1"
        '
        'ed어음번호
        '
        Me.ed어음번호.BackColor = System.Drawing.Color.White
        Me.ed어음번호.Location = New System.Drawing.Point(692, 80)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(196, 21)
        Me.ed어음번호.TabIndex = 30
        Me.ed어음번호.Text = "TextBox1"
        '
        'ed카드수수료
        '
        Me.ed카드수수료.BackColor = System.Drawing.Color.White
        Me.ed카드수수료.Location = New System.Drawing.Point(588, 56)
        Me.ed카드수수료.Name = "ed카드수수료"
        Me.ed카드수수료.ReadOnly = True
        Me.ed카드수수료.Size = New System.Drawing.Size(76, 21)
        Me.ed카드수수료.TabIndex = 25
        Me.ed카드수수료.Text = "TextBox1"
        Me.ed카드수수료.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(536, 60)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "수수료:"
        '
        'ed카드수수료율
        '
        Me.ed카드수수료율.BackColor = System.Drawing.Color.White
        Me.ed카드수수료율.Location = New System.Drawing.Point(668, 56)
        Me.ed카드수수료율.Name = "ed카드수수료율"
        Me.ed카드수수료율.ReadOnly = True
        Me.ed카드수수료율.Size = New System.Drawing.Size(48, 21)
        Me.ed카드수수료율.TabIndex = 26
        Me.ed카드수수료율.Text = "TextBox1"
        Me.ed카드수수료율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rb입출
        '
        Me.rb입출.Enabled = False
        Me.rb입출.Location = New System.Drawing.Point(772, 56)
        Me.rb입출.Name = "rb입출"
        Me.rb입출.Size = New System.Drawing.Size(48, 20)
        Me.rb입출.TabIndex = 28
        Me.rb입출.Text = "입출"
        '
        'llb카드금액
        '
        Me.llb카드금액.Enabled = False
        Me.llb카드금액.LinkColor = System.Drawing.Color.Green
        Me.llb카드금액.Location = New System.Drawing.Point(524, 36)
        Me.llb카드금액.Name = "llb카드금액"
        Me.llb카드금액.Size = New System.Drawing.Size(64, 16)
        Me.llb카드금액.TabIndex = 38
        Me.llb카드금액.TabStop = True
        Me.llb카드금액.Text = "카드금액"
        '
        'llb어음금액
        '
        Me.llb어음금액.Enabled = False
        Me.llb어음금액.LinkColor = System.Drawing.Color.Green
        Me.llb어음금액.Location = New System.Drawing.Point(524, 84)
        Me.llb어음금액.Name = "llb어음금액"
        Me.llb어음금액.Size = New System.Drawing.Size(64, 16)
        Me.llb어음금액.TabIndex = 38
        Me.llb어음금액.TabStop = True
        Me.llb어음금액.Text = "어음금액"
        '
        'lb매출손익2
        '
        Me.lb매출손익2.Location = New System.Drawing.Point(892, 60)
        Me.lb매출손익2.Name = "lb매출손익2"
        Me.lb매출손익2.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익2.TabIndex = 0
        Me.lb매출손익2.Text = "매출손익(+세액)"
        '
        'ed매출손익2
        '
        Me.ed매출손익2.BackColor = System.Drawing.Color.White
        Me.ed매출손익2.Location = New System.Drawing.Point(892, 80)
        Me.ed매출손익2.Name = "ed매출손익2"
        Me.ed매출손익2.ReadOnly = True
        Me.ed매출손익2.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익2.TabIndex = 51
        Me.ed매출손익2.Text = "TextBox1"
        Me.ed매출손익2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lb매출손익
        '
        Me.lb매출손익.Location = New System.Drawing.Point(892, 12)
        Me.lb매출손익.Name = "lb매출손익"
        Me.lb매출손익.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익.TabIndex = 0
        Me.lb매출손익.Text = "매출손익(-세액)"
        '
        'ed매출손익
        '
        Me.ed매출손익.BackColor = System.Drawing.Color.White
        Me.ed매출손익.Location = New System.Drawing.Point(892, 32)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.ReadOnly = True
        Me.ed매출손익.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익.TabIndex = 50
        Me.ed매출손익.Text = "TextBox1"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed고객담당자
        '
        Me.ed고객담당자.BackColor = System.Drawing.Color.White
        Me.ed고객담당자.Location = New System.Drawing.Point(788, 128)
        Me.ed고객담당자.Name = "ed고객담당자"
        Me.ed고객담당자.ReadOnly = True
        Me.ed고객담당자.Size = New System.Drawing.Size(92, 21)
        Me.ed고객담당자.TabIndex = 31
        Me.ed고객담당자.Text = "TextBox1"
        Me.ed고객담당자.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(788, 108)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "영업담당자:"
        '
        'lb매출손익3
        '
        Me.lb매출손익3.Location = New System.Drawing.Point(892, 108)
        Me.lb매출손익3.Name = "lb매출손익3"
        Me.lb매출손익3.Size = New System.Drawing.Size(100, 16)
        Me.lb매출손익3.TabIndex = 0
        Me.lb매출손익3.Text = "손익(카드적용)"
        '
        'ed매출손익3
        '
        Me.ed매출손익3.BackColor = System.Drawing.Color.White
        Me.ed매출손익3.Location = New System.Drawing.Point(892, 128)
        Me.ed매출손익3.Name = "ed매출손익3"
        Me.ed매출손익3.ReadOnly = True
        Me.ed매출손익3.Size = New System.Drawing.Size(92, 21)
        Me.ed매출손익3.TabIndex = 53
        Me.ed매출손익3.Text = "TextBox1"
        Me.ed매출손익3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'spread전표리스트
        '
        Me.spread전표리스트.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread전표리스트.ContextMenu = Me.ContextMenu2
        Me.spread전표리스트.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread전표리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread전표리스트.Location = New System.Drawing.Point(0, 112)
        Me.spread전표리스트.Name = "spread전표리스트"
        Me.spread전표리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread전표리스트_Sheet1})
        Me.spread전표리스트.Size = New System.Drawing.Size(992, 189)
        Me.spread전표리스트.TabIndex = 3
        Me.spread전표리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm속성, Me.MenuItem7, Me.pm전표수정, Me.pm전표조회, Me.pm전표폐기, Me.MenuItem5, Me.pm수정전전표조회, Me.MenuItem8, Me.pm분개장, Me.MenuItem3, Me.pm거래처원장, Me.pm현금출납장, Me.pm은행계좌잔액, Me.pm신용카드잔액})
        '
        'pm속성
        '
        Me.pm속성.Index = 0
        Me.pm속성.Text = "속성"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 2
        Me.pm전표수정.Text = "전표 수정"
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 3
        Me.pm전표조회.Text = "전표 조회"
        '
        'pm전표폐기
        '
        Me.pm전표폐기.Index = 4
        Me.pm전표폐기.Text = "전표 폐기"
        Me.pm전표폐기.Visible = False
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'pm수정전전표조회
        '
        Me.pm수정전전표조회.Index = 6
        Me.pm수정전전표조회.Text = "수정전 전표 조회"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "-"
        '
        'pm분개장
        '
        Me.pm분개장.Index = 8
        Me.pm분개장.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        Me.pm분개장.Text = "분개장"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 9
        Me.MenuItem3.Text = "-"
        '
        'pm거래처원장
        '
        Me.pm거래처원장.Index = 10
        Me.pm거래처원장.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.pm거래처원장.Text = "거래처원장"
        '
        'pm현금출납장
        '
        Me.pm현금출납장.Index = 11
        Me.pm현금출납장.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.pm현금출납장.Text = "현금출납장"
        '
        'pm은행계좌잔액
        '
        Me.pm은행계좌잔액.Index = 12
        Me.pm은행계좌잔액.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.pm은행계좌잔액.Text = "은행계좌잔액"
        '
        'pm신용카드잔액
        '
        Me.pm신용카드잔액.Index = 13
        Me.pm신용카드잔액.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        Me.pm신용카드잔액.Text = "신용카드잔액"
        '
        'spread전표리스트_Sheet1
        '
        Me.spread전표리스트_Sheet1.Reset()
        Me.spread전표리스트_Sheet1.ColumnCount = 25
        Me.spread전표리스트_Sheet1.RowCount = 1
        Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 2).Text = "'2006-03-01 14:12:12"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 6).ParseFormatString = "yyyy-MM-dd"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 6).Text = "2004-12-31"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 9).ParseFormatString = "G"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 9).Text = "매입=3"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 15).Text = "123,456"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread전표리스트_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread전표리스트_Sheet1.Cells.Get(0, 17).ParseFormatString = "n"
        Me.spread전표리스트_Sheet1.Cells.Get(0, 17).Text = "123,456,789"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "명세"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "계산"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "등록일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "등록자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "수정일시"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수정자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "거래일자"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "거래처"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "전표"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "종류"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "계정과목"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "적요"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "공급가액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "세액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "합계금액"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "운반비"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "  매출손익 (-세액)"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "외상"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "현금"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "은행"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "카드"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "어음"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "비고"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "폐기여부"
        Me.spread전표리스트_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "ID"
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.spread전표리스트_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread전표리스트_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread전표리스트_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread전표리스트_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(0).Label = "명세"
        Me.spread전표리스트_Sheet1.Columns.Get(0).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(1).CellType = CheckBoxCellType2
        Me.spread전표리스트_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread전표리스트_Sheet1.Columns.Get(1).Label = "계산"
        Me.spread전표리스트_Sheet1.Columns.Get(1).Width = 20.0!
        Me.spread전표리스트_Sheet1.Columns.Get(2).Label = "등록일시"
        Me.spread전표리스트_Sheet1.Columns.Get(2).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(3).Label = "등록자"
        Me.spread전표리스트_Sheet1.Columns.Get(3).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(4).Label = "수정일시"
        Me.spread전표리스트_Sheet1.Columns.Get(4).Width = 132.0!
        Me.spread전표리스트_Sheet1.Columns.Get(5).Label = "수정자"
        Me.spread전표리스트_Sheet1.Columns.Get(5).Width = 50.0!
        Me.spread전표리스트_Sheet1.Columns.Get(6).Label = "거래일자"
        Me.spread전표리스트_Sheet1.Columns.Get(6).Width = 73.0!
        Me.spread전표리스트_Sheet1.Columns.Get(7).Label = "거래처"
        Me.spread전표리스트_Sheet1.Columns.Get(7).Width = 89.0!
        Me.spread전표리스트_Sheet1.Columns.Get(8).Label = "전표"
        Me.spread전표리스트_Sheet1.Columns.Get(8).Width = 40.0!
        Me.spread전표리스트_Sheet1.Columns.Get(9).Label = "종류"
        Me.spread전표리스트_Sheet1.Columns.Get(9).Width = 44.0!
        Me.spread전표리스트_Sheet1.Columns.Get(10).Label = "계정과목"
        Me.spread전표리스트_Sheet1.Columns.Get(10).Width = 73.0!
        Me.spread전표리스트_Sheet1.Columns.Get(11).Label = "적요"
        Me.spread전표리스트_Sheet1.Columns.Get(11).Width = 211.0!
        Me.spread전표리스트_Sheet1.Columns.Get(12).Label = "공급가액"
        Me.spread전표리스트_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(13).Label = "세액"
        Me.spread전표리스트_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(14).Label = "합계금액"
        Me.spread전표리스트_Sheet1.Columns.Get(14).Width = 84.0!
        Me.spread전표리스트_Sheet1.Columns.Get(15).Label = "운반비"
        Me.spread전표리스트_Sheet1.Columns.Get(15).Width = 54.0!
        Me.spread전표리스트_Sheet1.Columns.Get(16).Label = "  매출손익 (-세액)"
        Me.spread전표리스트_Sheet1.Columns.Get(16).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(17).Label = "외상"
        Me.spread전표리스트_Sheet1.Columns.Get(17).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(18).Label = "현금"
        Me.spread전표리스트_Sheet1.Columns.Get(18).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(19).Label = "은행"
        Me.spread전표리스트_Sheet1.Columns.Get(19).Width = 76.0!
        Me.spread전표리스트_Sheet1.Columns.Get(20).Label = "카드"
        Me.spread전표리스트_Sheet1.Columns.Get(20).Width = 80.0!
        Me.spread전표리스트_Sheet1.Columns.Get(21).Label = "어음"
        Me.spread전표리스트_Sheet1.Columns.Get(21).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(21).Width = 81.0!
        Me.spread전표리스트_Sheet1.Columns.Get(22).Label = "비고"
        Me.spread전표리스트_Sheet1.Columns.Get(22).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(22).Width = 250.0!
        Me.spread전표리스트_Sheet1.Columns.Get(23).Label = "폐기여부"
        Me.spread전표리스트_Sheet1.Columns.Get(23).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(23).Width = 98.0!
        Me.spread전표리스트_Sheet1.Columns.Get(24).Label = "ID"
        Me.spread전표리스트_Sheet1.Columns.Get(24).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread전표리스트_Sheet1.Columns.Get(24).Width = 64.0!
        Me.spread전표리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        CType(Me.spread전표리스트_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread전표리스트_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.chk매출손익)
        Me.pnl검색조건.Controls.Add(Me.uscb전표종류)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.btn일괄수정)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label22)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.Label15)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label19)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.chk운반비)
        Me.pnl검색조건.Controls.Add(Me.chk세액)
        Me.pnl검색조건.Controls.Add(Me.chk고급검색)
        Me.pnl검색조건.Controls.Add(Me.schk등록일자)
        Me.pnl검색조건.Controls.Add(Me.schk수정일자)
        Me.pnl검색조건.Controls.Add(Me.chkToolTip)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 53)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk매출손익
        '
        Me.chk매출손익.ForeColor = System.Drawing.Color.Green
        Me.chk매출손익.Location = New System.Drawing.Point(768, 4)
        Me.chk매출손익.Name = "chk매출손익"
        Me.chk매출손익.Size = New System.Drawing.Size(76, 20)
        Me.chk매출손익.TabIndex = 22
        Me.chk매출손익.Text = "매출손익"
        '
        'uscb전표종류
        '
        Me.uscb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.uscb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        ValueListItem16.DataValue = "0"
        ValueListItem16.DisplayText = "전체"
        Appearance38.BackColor = System.Drawing.Color.Azure
        ValueListItem17.Appearance = Appearance38
        ValueListItem17.DataValue = "3"
        ValueListItem17.DisplayText = "매입"
        Appearance39.BackColor = System.Drawing.Color.Linen
        ValueListItem18.Appearance = Appearance39
        ValueListItem18.DataValue = "4"
        ValueListItem18.DisplayText = "매출"
        Appearance40.ForeColor = System.Drawing.Color.Red
        ValueListItem19.Appearance = Appearance40
        ValueListItem19.DataValue = "1"
        ValueListItem19.DisplayText = "입금"
        Appearance41.ForeColor = System.Drawing.Color.Blue
        ValueListItem20.Appearance = Appearance41
        ValueListItem20.DataValue = "2"
        ValueListItem20.DisplayText = "출금"
        ValueListItem21.DataValue = "5"
        ValueListItem21.DisplayText = "대체"
        Appearance42.BackColor = System.Drawing.Color.Orange
        ValueListItem22.Appearance = Appearance42
        ValueListItem22.DataValue = "99"
        ValueListItem22.DisplayText = "재고조정"
        ValueListItem23.DataValue = "6"
        ValueListItem23.DisplayText = "AS입고"
        ValueListItem24.DataValue = "7"
        ValueListItem24.DisplayText = "AS출고"
        ValueListItem25.DataValue = "8"
        ValueListItem25.DisplayText = "AS교체"
        Appearance43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem26.Appearance = Appearance43
        ValueListItem26.DataValue = "9"
        ValueListItem26.DisplayText = "AS선출고"
        Appearance44.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem27.Appearance = Appearance44
        ValueListItem27.DataValue = "A"
        ValueListItem27.DisplayText = "데모수탁"
        Appearance45.BackColor = System.Drawing.Color.MediumAquamarine
        ValueListItem28.Appearance = Appearance45
        ValueListItem28.DataValue = "C"
        ValueListItem28.DisplayText = "판매수탁"
        Appearance46.BackColor = System.Drawing.Color.Plum
        ValueListItem29.Appearance = Appearance46
        ValueListItem29.DataValue = "B"
        ValueListItem29.DisplayText = "데모위탁"
        Appearance47.BackColor = System.Drawing.Color.Plum
        ValueListItem30.Appearance = Appearance47
        ValueListItem30.DataValue = "D"
        ValueListItem30.DisplayText = "판매위탁"
        Me.uscb전표종류.Items.Add(ValueListItem16)
        Me.uscb전표종류.Items.Add(ValueListItem17)
        Me.uscb전표종류.Items.Add(ValueListItem18)
        Me.uscb전표종류.Items.Add(ValueListItem19)
        Me.uscb전표종류.Items.Add(ValueListItem20)
        Me.uscb전표종류.Items.Add(ValueListItem21)
        Me.uscb전표종류.Items.Add(ValueListItem22)
        Me.uscb전표종류.Items.Add(ValueListItem23)
        Me.uscb전표종류.Items.Add(ValueListItem24)
        Me.uscb전표종류.Items.Add(ValueListItem25)
        Me.uscb전표종류.Items.Add(ValueListItem26)
        Me.uscb전표종류.Items.Add(ValueListItem27)
        Me.uscb전표종류.Items.Add(ValueListItem28)
        Me.uscb전표종류.Items.Add(ValueListItem29)
        Me.uscb전표종류.Items.Add(ValueListItem30)
        Me.uscb전표종류.Location = New System.Drawing.Point(68, 28)
        Me.uscb전표종류.MaxDropDownItems = 24
        Me.uscb전표종류.Name = "uscb전표종류"
        Me.uscb전표종류.Size = New System.Drawing.Size(108, 21)
        Me.uscb전표종류.TabIndex = 2
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(68, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(108, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn검색.Location = New System.Drawing.Point(424, 26)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 6
        Me.btn검색.Text = "검색"
        '
        'btn일괄수정
        '
        Me.btn일괄수정.Location = New System.Drawing.Point(944, 28)
        Me.btn일괄수정.Name = "btn일괄수정"
        Me.btn일괄수정.Size = New System.Drawing.Size(52, 24)
        Me.btn일괄수정.TabIndex = 12
        Me.btn일괄수정.Text = "일괄수정"
        Me.btn일괄수정.Visible = False
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(232, 28)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(188, 21)
        Me.sed검색어.TabIndex = 5
        Me.sed검색어.Text = "TextBox1"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(560, 4)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 9
        Me.schk폐기여부.Text = "폐기자료"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(8, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(60, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "전표종류:"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "거래일자:"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(184, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "검색어:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(564, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "전표개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(628, 32)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(52, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(332, 4)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 4
        Me.dt종료일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(320, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(12, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "~"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(184, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "기간:"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(232, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 3
        Me.dt시작일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'chk운반비
        '
        Me.chk운반비.ForeColor = System.Drawing.Color.Green
        Me.chk운반비.Location = New System.Drawing.Point(704, 4)
        Me.chk운반비.Name = "chk운반비"
        Me.chk운반비.Size = New System.Drawing.Size(64, 20)
        Me.chk운반비.TabIndex = 21
        Me.chk운반비.Text = "운반비"
        '
        'chk세액
        '
        Me.chk세액.ForeColor = System.Drawing.Color.Green
        Me.chk세액.Location = New System.Drawing.Point(652, 4)
        Me.chk세액.Name = "chk세액"
        Me.chk세액.Size = New System.Drawing.Size(52, 20)
        Me.chk세액.TabIndex = 20
        Me.chk세액.Text = "세액"
        '
        'chk고급검색
        '
        Me.chk고급검색.ForeColor = System.Drawing.Color.Blue
        Me.chk고급검색.Location = New System.Drawing.Point(504, 28)
        Me.chk고급검색.Name = "chk고급검색"
        Me.chk고급검색.Size = New System.Drawing.Size(52, 20)
        Me.chk고급검색.TabIndex = 10
        Me.chk고급검색.Text = "고급"
        '
        'schk등록일자
        '
        Me.schk등록일자.Location = New System.Drawing.Point(428, 4)
        Me.schk등록일자.Name = "schk등록일자"
        Me.schk등록일자.Size = New System.Drawing.Size(64, 20)
        Me.schk등록일자.TabIndex = 7
        Me.schk등록일자.Text = "등록일"
        '
        'schk수정일자
        '
        Me.schk수정일자.Location = New System.Drawing.Point(492, 4)
        Me.schk수정일자.Name = "schk수정일자"
        Me.schk수정일자.Size = New System.Drawing.Size(64, 20)
        Me.schk수정일자.TabIndex = 8
        Me.schk수정일자.Text = "수정일"
        '
        'chkToolTip
        '
        Me.chkToolTip.Checked = True
        Me.chkToolTip.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkToolTip.ForeColor = System.Drawing.Color.Blue
        Me.chkToolTip.Location = New System.Drawing.Point(848, 4)
        Me.chkToolTip.Name = "chkToolTip"
        Me.chkToolTip.Size = New System.Drawing.Size(88, 20)
        Me.chkToolTip.TabIndex = 10
        Me.chkToolTip.Text = "툴팁 표시"
        '
        'schk세부내용
        '
        Me.schk세부내용.Checked = True
        Me.schk세부내용.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk세부내용.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.schk세부내용.Location = New System.Drawing.Point(832, 4)
        Me.schk세부내용.Name = "schk세부내용"
        Me.schk세부내용.Size = New System.Drawing.Size(76, 20)
        Me.schk세부내용.TabIndex = 30
        Me.schk세부내용.Text = "세부내용"
        '
        'schk상품
        '
        Me.schk상품.Checked = True
        Me.schk상품.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk상품.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.schk상품.Location = New System.Drawing.Point(908, 4)
        Me.schk상품.Name = "schk상품"
        Me.schk상품.Size = New System.Drawing.Size(52, 20)
        Me.schk상품.TabIndex = 31
        Me.schk상품.Text = "품목"
        '
        'schk현금
        '
        Me.schk현금.Location = New System.Drawing.Point(612, 4)
        Me.schk현금.Name = "schk현금"
        Me.schk현금.Size = New System.Drawing.Size(52, 20)
        Me.schk현금.TabIndex = 21
        Me.schk현금.Text = "현금"
        '
        'schk은행
        '
        Me.schk은행.Location = New System.Drawing.Point(664, 4)
        Me.schk은행.Name = "schk은행"
        Me.schk은행.Size = New System.Drawing.Size(52, 20)
        Me.schk은행.TabIndex = 22
        Me.schk은행.Text = "은행"
        '
        'schk카드
        '
        Me.schk카드.Location = New System.Drawing.Point(716, 4)
        Me.schk카드.Name = "schk카드"
        Me.schk카드.Size = New System.Drawing.Size(52, 20)
        Me.schk카드.TabIndex = 23
        Me.schk카드.Text = "카드"
        '
        'schk어음
        '
        Me.schk어음.Location = New System.Drawing.Point(772, 4)
        Me.schk어음.Name = "schk어음"
        Me.schk어음.Size = New System.Drawing.Size(52, 20)
        Me.schk어음.TabIndex = 24
        Me.schk어음.Text = "어음"
        '
        'schk외상
        '
        Me.schk외상.Location = New System.Drawing.Point(560, 4)
        Me.schk외상.Name = "schk외상"
        Me.schk외상.Size = New System.Drawing.Size(52, 20)
        Me.schk외상.TabIndex = 20
        Me.schk외상.Text = "외상"
        '
        'spread상품리스트
        '
        Me.spread상품리스트.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.spread상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread상품리스트.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품리스트.Location = New System.Drawing.Point(0, 307)
        Me.spread상품리스트.Name = "spread상품리스트"
        Me.spread상품리스트.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품리스트_Sheet1})
        Me.spread상품리스트.Size = New System.Drawing.Size(992, 144)
        Me.spread상품리스트.TabIndex = 4
        Me.spread상품리스트.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread상품리스트_Sheet1
        '
        Me.spread상품리스트_Sheet1.Reset()
        Me.spread상품리스트_Sheet1.ColumnCount = 17
        Me.spread상품리스트_Sheet1.RowCount = 1
        Me.spread상품리스트_Sheet1.AutoSortColumns = CType(resources.GetObject("spread상품리스트_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수량"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "공급가액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "세액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "합계금액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "손익금액"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "비고"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "품번"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "매입단가"
        Me.spread상품리스트_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "매입단가세액포함여부"
        Me.spread상품리스트_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread상품리스트_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread상품리스트_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread상품리스트_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품리스트_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread상품리스트_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread상품리스트_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread상품리스트_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품리스트_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread상품리스트_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread상품리스트_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread상품리스트_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread상품리스트_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread상품리스트_Sheet1.Columns.Get(8).Label = "단가"
        Me.spread상품리스트_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread상품리스트_Sheet1.Columns.Get(9).Label = "공급가액"
        Me.spread상품리스트_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(10).Label = "세액"
        Me.spread상품리스트_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(11).Label = "합계금액"
        Me.spread상품리스트_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread상품리스트_Sheet1.Columns.Get(12).Label = "손익금액"
        Me.spread상품리스트_Sheet1.Columns.Get(12).Width = 76.0!
        Me.spread상품리스트_Sheet1.Columns.Get(13).Label = "비고"
        Me.spread상품리스트_Sheet1.Columns.Get(13).Width = 87.0!
        Me.spread상품리스트_Sheet1.Columns.Get(14).Label = "품번"
        Me.spread상품리스트_Sheet1.Columns.Get(14).Width = 114.0!
        Me.spread상품리스트_Sheet1.Columns.Get(15).Label = "매입단가"
        Me.spread상품리스트_Sheet1.Columns.Get(15).Width = 88.0!
        Me.spread상품리스트_Sheet1.Columns.Get(16).Label = "매입단가세액포함여부"
        Me.spread상품리스트_Sheet1.Columns.Get(16).Width = 132.0!
        Me.spread상품리스트_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        CType(Me.spread상품리스트_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread상품리스트_Sheet1.SheetName = "Sheet1"
        '
        'splt상품리스트
        '
        Me.splt상품리스트.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splt상품리스트.Location = New System.Drawing.Point(0, 301)
        Me.splt상품리스트.Name = "splt상품리스트"
        Me.splt상품리스트.Size = New System.Drawing.Size(992, 6)
        Me.splt상품리스트.TabIndex = 14
        Me.splt상품리스트.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.lb상품명)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 451)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(992, 24)
        Me.Panel1.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "품명:"
        '
        'lb상품명
        '
        Me.lb상품명.Location = New System.Drawing.Point(72, 4)
        Me.lb상품명.Name = "lb상품명"
        Me.lb상품명.Size = New System.Drawing.Size(892, 16)
        Me.lb상품명.TabIndex = 0
        '
        'ToolbarManager
        '
        Me.ToolbarManager.DesignerFlags = 1
        Me.ToolbarManager.DockWithinContainer = Me
        Me.ToolbarManager.ImageListSmall = Me.ImageList1
        Me.ToolbarManager.ShowFullMenusDelay = 500
        Me.ToolbarManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar2.DockedColumn = 0
        UltraToolbar2.DockedRow = 0
        UltraToolbar2.Text = "utbm1"
        UltraToolbar2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool10, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63})
        Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar2})
        Appearance1.Image = 7
        ButtonTool10.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = 7
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedProps.Caption = "수정(Ent)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance23.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool11.SharedProps.Caption = "조회(Spc)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = 6
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool12.SharedProps.Caption = "폐기(F4)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool13.SharedProps.Caption = "수정전전표"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Appearance5.Image = resources.GetObject("Appearance25.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool14.SharedProps.Caption = "엑셀저장"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = resources.GetObject("Appearance26.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool15.SharedProps.Caption = "명세서(F9)"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance7.Image = resources.GetObject("Appearance27.Image")
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool16.SharedProps.Caption = "계산서(F10)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool17.SharedProps.Caption = "일마감(F12)"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance8.Image = 8
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool18.SharedProps.Caption = "닫기"
        ButtonTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.Image = 5
        PopupMenuTool2.SharedProps.AppearancesSmall.Appearance = Appearance9
        PopupMenuTool2.SharedProps.Caption = "신규(CTRL+N)"
        PopupMenuTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        PopupMenuTool2.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        ButtonTool24.InstanceProps.IsFirstInGroup = True
        ButtonTool25.InstanceProps.IsFirstInGroup = True
        ButtonTool29.InstanceProps.IsFirstInGroup = True
        ButtonTool32.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool31, ButtonTool32, ButtonTool33})
        Appearance10.ForeColor = System.Drawing.Color.Red
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool3.SharedProps.Caption = "입금전표"
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        Appearance11.ForeColor = System.Drawing.Color.Blue
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool4.SharedProps.Caption = "출금전표"
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        Appearance12.BackColor = System.Drawing.Color.Azure
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool5.SharedProps.Caption = "매입전표"
        ButtonTool5.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        Appearance13.BackColor = System.Drawing.Color.Linen
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool6.SharedProps.Caption = "매출전표"
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool7.SharedProps.Caption = "대체전표"
        ButtonTool7.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        ButtonTool8.SharedProps.Caption = "AS입고"
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        ButtonTool9.SharedProps.Caption = "AS출고"
        ButtonTool9.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        ButtonTool100.SharedProps.Caption = "AS교체"
        ButtonTool100.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ButtonTool101.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool101.SharedProps.Caption = "AS선출고"
        ButtonTool101.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        Appearance15.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool102.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool102.SharedProps.Caption = "데모수탁"
        ButtonTool102.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Appearance16.BackColor = System.Drawing.Color.Plum
        ButtonTool103.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool103.SharedProps.Caption = "데모위탁"
        ButtonTool103.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance17.BackColor = System.Drawing.Color.MediumAquamarine
        ButtonTool104.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool104.SharedProps.Caption = "판매수탁"
        ButtonTool104.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Appearance18.BackColor = System.Drawing.Color.Plum
        ButtonTool105.SharedProps.AppearancesSmall.Appearance = Appearance18
        ButtonTool105.SharedProps.Caption = "판매위탁"
        ButtonTool105.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        Appearance19.BackColor = System.Drawing.Color.Orange
        ButtonTool106.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool106.SharedProps.Caption = "재고조정"
        ButtonTool106.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, PopupMenuTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool100, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106})
        '
        '_frm2100_Toolbars_Dock_Area_Left
        '
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 604)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
        '
        '_frm2100_Toolbars_Dock_Area_Right
        '
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 604)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
        '
        '_frm2100_Toolbars_Dock_Area_Top
        '
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
        '
        '_frm2100_Toolbars_Dock_Area_Bottom
        '
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 631)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'chk검색어공백분리
        '
        Me.chk검색어공백분리.Location = New System.Drawing.Point(244, 4)
        Me.chk검색어공백분리.Name = "chk검색어공백분리"
        Me.chk검색어공백분리.Size = New System.Drawing.Size(116, 20)
        Me.chk검색어공백분리.TabIndex = 2
        Me.chk검색어공백분리.Text = "검색어 공백분리"
        '
        'pnl고급검색
        '
        Me.pnl고급검색.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급검색.Controls.Add(Me.Label17)
        Me.pnl고급검색.Controls.Add(Me.cb영업담당자)
        Me.pnl고급검색.Controls.Add(Me.rb검색어AND)
        Me.pnl고급검색.Controls.Add(Me.chk검색어공백분리)
        Me.pnl고급검색.Controls.Add(Me.rb검색어OR)
        Me.pnl고급검색.Controls.Add(Me.chk품목검색)
        Me.pnl고급검색.Controls.Add(Me.schk현금)
        Me.pnl고급검색.Controls.Add(Me.schk은행)
        Me.pnl고급검색.Controls.Add(Me.schk카드)
        Me.pnl고급검색.Controls.Add(Me.schk어음)
        Me.pnl고급검색.Controls.Add(Me.schk외상)
        Me.pnl고급검색.Controls.Add(Me.schk세부내용)
        Me.pnl고급검색.Controls.Add(Me.schk상품)
        Me.pnl고급검색.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급검색.Location = New System.Drawing.Point(0, 80)
        Me.pnl고급검색.Name = "pnl고급검색"
        Me.pnl고급검색.Size = New System.Drawing.Size(992, 32)
        Me.pnl고급검색.TabIndex = 2
        Me.pnl고급검색.Visible = False
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(72, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 119
        Me.Label17.Text = "영업담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(148, 4)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(84, 20)
        Me.cb영업담당자.TabIndex = 1
        '
        'rb검색어AND
        '
        Me.rb검색어AND.Location = New System.Drawing.Point(360, 4)
        Me.rb검색어AND.Name = "rb검색어AND"
        Me.rb검색어AND.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어AND.TabIndex = 3
        Me.rb검색어AND.Text = "AND"
        '
        'rb검색어OR
        '
        Me.rb검색어OR.Checked = True
        Me.rb검색어OR.Location = New System.Drawing.Point(404, 4)
        Me.rb검색어OR.Name = "rb검색어OR"
        Me.rb검색어OR.Size = New System.Drawing.Size(44, 20)
        Me.rb검색어OR.TabIndex = 4
        Me.rb검색어OR.TabStop = True
        Me.rb검색어OR.Text = "OR"
        '
        'chk품목검색
        '
        Me.chk품목검색.Location = New System.Drawing.Point(452, 4)
        Me.chk품목검색.Name = "chk품목검색"
        Me.chk품목검색.Size = New System.Drawing.Size(100, 20)
        Me.chk품목검색.TabIndex = 5
        Me.chk품목검색.Text = "품목포함검색"
        '
        'SalesSlipForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(992, 653)
        Me.Controls.Add(Me.spread전표리스트)
        Me.Controls.Add(Me.pnl고급검색)
        Me.Controls.Add(Me.splt상품리스트)
        Me.Controls.Add(Me.spread상품리스트)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnlDisplayItems)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.BottomStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Me.SCR_ID
        Me.pnlDisplayItems.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread전표리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.uscb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품리스트_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급검색.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
