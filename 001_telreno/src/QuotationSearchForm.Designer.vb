Partial Class QuotationSearchForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm1100_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1100_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1100_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1100_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb전표개수 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents StatusBarMain As System.Windows.Forms.StatusBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents schk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents schk출력여부 As System.Windows.Forms.CheckBox
    Friend WithEvents schk매출여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk주소 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기타 As System.Windows.Forms.CheckBox
    Friend WithEvents spread견적서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread견적서_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread견적서품목 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread견적서품목_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적유형")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적서")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(QuotationSearchForm))
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적유형")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적서")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me._frm1100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lb전표개수 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.schk전체 = New System.Windows.Forms.CheckBox
        Me.schk출력여부 = New System.Windows.Forms.CheckBox
        Me.schk매출여부 = New System.Windows.Forms.CheckBox
        Me.chk주소 = New System.Windows.Forms.CheckBox
        Me.chk기타 = New System.Windows.Forms.CheckBox
        Me.spread견적서 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.spread견적서_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread견적서품목 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu
        Me.spread견적서품목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.StatusBarMain = New System.Windows.Forms.StatusBar
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread견적서, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서품목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서품목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool6.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = 7
        ButtonTool9.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance2.Image = 7
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedProps.Caption = "수정(Ent)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool10.SharedProps.Caption = "조회(Spc)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = 6
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool11.SharedProps.Caption = "폐기(F4)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool12.SharedProps.Caption = "견적유형"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = "엑셀저장"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool14.SharedProps.Caption = "견적서(F9)"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance7.Image = resources.GetObject("Appearance7.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool15.SharedProps.Caption = "계산서(F10)"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool16.SharedProps.Caption = "일마감(F12)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance8.Image = 8
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool17.SharedProps.Caption = "닫기"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance9.ForeColor = System.Drawing.Color.Red
        ButtonTool18.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool18.SharedProps.Caption = "입금전표"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        Appearance10.ForeColor = System.Drawing.Color.Blue
        ButtonTool19.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool19.SharedProps.Caption = "출금전표"
        ButtonTool19.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        ButtonTool20.SharedProps.Caption = "매입전표"
        ButtonTool20.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        ButtonTool21.SharedProps.Caption = "매출전표"
        ButtonTool21.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool22.SharedProps.Caption = "대체전표"
        ButtonTool22.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        ButtonTool23.SharedProps.Caption = "AS입고"
        ButtonTool23.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        ButtonTool24.SharedProps.Caption = "AS출고"
        ButtonTool24.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        ButtonTool25.SharedProps.Caption = "AS교체"
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        ButtonTool26.SharedProps.Caption = "AS선출고"
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        ButtonTool27.SharedProps.Caption = "데모수탁"
        ButtonTool27.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        ButtonTool28.SharedProps.Caption = "데모위탁"
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        ButtonTool29.SharedProps.Caption = "판매수탁"
        ButtonTool29.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        ButtonTool30.SharedProps.Caption = "판매위탁"
        ButtonTool30.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        ButtonTool31.SharedProps.Caption = "재고조정"
        ButtonTool31.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance11.Image = 5
        ButtonTool32.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool32.SharedProps.Caption = "신규(CTRL+N)"
        ButtonTool32.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool32.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32})
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        '_frm1100_Toolbars_Dock_Area_Top
        '
        Me._frm1100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm1100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm1100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm1100_Toolbars_Dock_Area_Top.Name = "_frm1100_Toolbars_Dock_Area_Top"
        Me._frm1100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1008, 27)
        Me._frm1100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Bottom
        '
        Me._frm1100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm1100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm1100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 615)
        Me._frm1100_Toolbars_Dock_Area_Bottom.Name = "_frm1100_Toolbars_Dock_Area_Bottom"
        Me._frm1100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1008, 0)
        Me._frm1100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Left
        '
        Me._frm1100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm1100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm1100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm1100_Toolbars_Dock_Area_Left.Name = "_frm1100_Toolbars_Dock_Area_Left"
        Me._frm1100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 588)
        Me._frm1100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1100_Toolbars_Dock_Area_Right
        '
        Me._frm1100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm1100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm1100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1008, 27)
        Me._frm1100_Toolbars_Dock_Area_Right.Name = "_frm1100_Toolbars_Dock_Area_Right"
        Me._frm1100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 588)
        Me._frm1100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.Label17)
        Me.pnl검색조건.Controls.Add(Me.cb영업담당자)
        Me.pnl검색조건.Controls.Add(Me.dt거래일자)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.Label15)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label19)
        Me.pnl검색조건.Controls.Add(Me.Label18)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.chk거래처코드)
        Me.pnl검색조건.Controls.Add(Me.schk전체)
        Me.pnl검색조건.Controls.Add(Me.schk출력여부)
        Me.pnl검색조건.Controls.Add(Me.schk매출여부)
        Me.pnl검색조건.Controls.Add(Me.chk주소)
        Me.pnl검색조건.Controls.Add(Me.chk기타)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1008, 53)
        Me.pnl검색조건.TabIndex = 8
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 121
        Me.Label17.Text = "영업담당자:"
        '
        'cb영업담당자
        '
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(92, 28)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(84, 20)
        Me.cb영업담당자.TabIndex = 120
        '
        'dt거래일자
        '
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt거래일자.Location = New System.Drawing.Point(68, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(108, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(472, 28)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 13
        Me.btn검색.Text = "검색"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(376, 28)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(88, 21)
        Me.sed검색어.TabIndex = 12
        Me.sed검색어.Text = "TextBox1"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(512, 4)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 23
        Me.schk폐기여부.Text = "폐기자료"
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
        Me.Label13.Location = New System.Drawing.Point(328, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "검색어:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(560, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "자료개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(624, 32)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(52, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(232, 28)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(88, 21)
        Me.dt종료일자.TabIndex = 11
        Me.dt종료일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(216, 28)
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
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(232, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(88, 21)
        Me.dt시작일자.TabIndex = 10
        Me.dt시작일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(600, 4)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 30
        Me.chk거래처코드.Text = "거래처코드"
        '
        'schk전체
        '
        Me.schk전체.Checked = True
        Me.schk전체.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk전체.Location = New System.Drawing.Point(332, 4)
        Me.schk전체.Name = "schk전체"
        Me.schk전체.Size = New System.Drawing.Size(48, 20)
        Me.schk전체.TabIndex = 20
        Me.schk전체.Text = "전체"
        '
        'schk출력여부
        '
        Me.schk출력여부.Location = New System.Drawing.Point(392, 4)
        Me.schk출력여부.Name = "schk출력여부"
        Me.schk출력여부.Size = New System.Drawing.Size(48, 20)
        Me.schk출력여부.TabIndex = 21
        Me.schk출력여부.Text = "출력"
        '
        'schk매출여부
        '
        Me.schk매출여부.Location = New System.Drawing.Point(452, 4)
        Me.schk매출여부.Name = "schk매출여부"
        Me.schk매출여부.Size = New System.Drawing.Size(48, 20)
        Me.schk매출여부.TabIndex = 22
        Me.schk매출여부.Text = "매출"
        '
        'chk주소
        '
        Me.chk주소.ForeColor = System.Drawing.Color.Green
        Me.chk주소.Location = New System.Drawing.Point(692, 4)
        Me.chk주소.Name = "chk주소"
        Me.chk주소.Size = New System.Drawing.Size(52, 20)
        Me.chk주소.TabIndex = 31
        Me.chk주소.Text = "주소"
        '
        'chk기타
        '
        Me.chk기타.ForeColor = System.Drawing.Color.Green
        Me.chk기타.Location = New System.Drawing.Point(748, 4)
        Me.chk기타.Name = "chk기타"
        Me.chk기타.Size = New System.Drawing.Size(52, 20)
        Me.chk기타.TabIndex = 32
        Me.chk기타.Text = "기타"
        '
        'spread견적서
        '
        Me.spread견적서.BackColor = System.Drawing.Color.FromArgb(190, 230, 210)
        Me.spread견적서.ContextMenu = Me.ContextMenu1
        Me.spread견적서.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread견적서.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread견적서.Location = New System.Drawing.Point(0, 80)
        Me.spread견적서.Name = "spread견적서"
        Me.spread견적서.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서_Sheet1})
        Me.spread견적서.Size = New System.Drawing.Size(1008, 247)
        Me.spread견적서.TabIndex = 9
        Me.spread견적서.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread견적서_Sheet1
        '
        Me.spread견적서_Sheet1.Reset()
        Me.spread견적서_Sheet1.ColumnCount = 26
        Me.spread견적서_Sheet1.RowCount = 1
        Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread견적서_Sheet1.Cells.Get(0, 2).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 2).Text = "'2006-03-01"
        Me.spread견적서_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 3).Text = "AA12345"
        Me.spread견적서_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 4).Text = "홍길동"
        Me.spread견적서_Sheet1.Cells.Get(0, 7).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 7).Text = "123-1234-1234"
        Me.spread견적서_Sheet1.Cells.Get(0, 8).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 8).Text = "123-1234-1234"
        Me.spread견적서_Sheet1.Cells.Get(0, 9).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 9).Text = "123-1234-1234"
        Me.spread견적서_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread견적서_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread견적서_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        Me.spread견적서_Sheet1.Cells.Get(0, 16).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 16).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread견적서_Sheet1.Cells.Get(0, 16).ParseFormatString = "n"
        Me.spread견적서_Sheet1.Cells.Get(0, 16).Text = "123,456"
        Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread견적서_Sheet1.Cells.Get(0, 17).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 17).Text = "'2007-06-12 12:00:00"
        Me.spread견적서_Sheet1.Cells.Get(0, 18).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 18).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread견적서_Sheet1.Cells.Get(0, 18).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 18).Text = "홍길동"
        Me.spread견적서_Sheet1.Cells.Get(0, 19).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 19).Text = "'2007-06-12 12:00:00"
        Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo = CType(cultureInfo.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread견적서_Sheet1.Cells.Get(0, 22).ParseFormatString = "G"
        Me.spread견적서_Sheet1.Cells.Get(0, 22).Text = "'2007-06-12 12:00:00"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "출력"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "매출"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "견적일자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "견적번호"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "영업담당"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "거래처코드"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "거래처명"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "전화번호"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "휴대전화"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "팩스"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "주소"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "유형번호"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "공급가액"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "세액"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "합계금액"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "비고"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "세액표시"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "등록일자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "등록자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "수정일자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "수정자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "폐기여부"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "폐기일자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 23).Text = "폐기자"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 24).Text = "사업장코드"
        Me.spread견적서_Sheet1.ColumnHeader.Cells.Get(0, 25).Text = "ID"
        Me.spread견적서_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(220, 220, 190)
        Me.spread견적서_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.spread견적서_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread견적서_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.spread견적서_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(0).Label = "출력"
        Me.spread견적서_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(0).Width = 20.0!
        Me.spread견적서_Sheet1.Columns.Get(1).CellType = CheckBoxCellType2
        Me.spread견적서_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(1).Label = "매출"
        Me.spread견적서_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(1).Width = 20.0!
        Me.spread견적서_Sheet1.Columns.Get(2).Label = "견적일자"
        Me.spread견적서_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(2).Width = 79.0!
        Me.spread견적서_Sheet1.Columns.Get(3).Label = "견적번호"
        Me.spread견적서_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(3).Width = 64.0!
        Me.spread견적서_Sheet1.Columns.Get(4).Label = "영업담당"
        Me.spread견적서_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(4).Width = 71.0!
        Me.spread견적서_Sheet1.Columns.Get(5).Label = "거래처코드"
        Me.spread견적서_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(5).Width = 88.0!
        Me.spread견적서_Sheet1.Columns.Get(6).Label = "거래처명"
        Me.spread견적서_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(6).Width = 100.0!
        Me.spread견적서_Sheet1.Columns.Get(7).Label = "전화번호"
        Me.spread견적서_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(7).Width = 90.0!
        Me.spread견적서_Sheet1.Columns.Get(8).Label = "휴대전화"
        Me.spread견적서_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(8).Width = 90.0!
        Me.spread견적서_Sheet1.Columns.Get(9).Label = "팩스"
        Me.spread견적서_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread견적서_Sheet1.Columns.Get(10).Label = "주소"
        Me.spread견적서_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(10).Width = 256.0!
        Me.spread견적서_Sheet1.Columns.Get(11).Label = "유형번호"
        Me.spread견적서_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(11).Width = 77.0!
        Me.spread견적서_Sheet1.Columns.Get(12).Label = "공급가액"
        Me.spread견적서_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread견적서_Sheet1.Columns.Get(13).Label = "세액"
        Me.spread견적서_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread견적서_Sheet1.Columns.Get(14).Label = "합계금액"
        Me.spread견적서_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(14).Width = 84.0!
        Me.spread견적서_Sheet1.Columns.Get(15).Label = "비고"
        Me.spread견적서_Sheet1.Columns.Get(15).Width = 136.0!
        Me.spread견적서_Sheet1.Columns.Get(16).Label = "세액표시"
        Me.spread견적서_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(16).Width = 54.0!
        Me.spread견적서_Sheet1.Columns.Get(17).Label = "등록일자"
        Me.spread견적서_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(17).Width = 132.0!
        Me.spread견적서_Sheet1.Columns.Get(18).Label = "등록자"
        Me.spread견적서_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(18).Width = 52.0!
        Me.spread견적서_Sheet1.Columns.Get(19).Label = "수정일자"
        Me.spread견적서_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(19).Width = 132.0!
        Me.spread견적서_Sheet1.Columns.Get(20).Label = "수정자"
        Me.spread견적서_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(20).Width = 52.0!
        Me.spread견적서_Sheet1.Columns.Get(21).Label = "폐기여부"
        Me.spread견적서_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(21).Width = 43.0!
        Me.spread견적서_Sheet1.Columns.Get(22).Label = "폐기일자"
        Me.spread견적서_Sheet1.Columns.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(22).Width = 132.0!
        Me.spread견적서_Sheet1.Columns.Get(23).Label = "폐기자"
        Me.spread견적서_Sheet1.Columns.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(23).Width = 52.0!
        Me.spread견적서_Sheet1.Columns.Get(24).Label = "사업장코드"
        Me.spread견적서_Sheet1.Columns.Get(24).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(24).Width = 98.0!
        Me.spread견적서_Sheet1.Columns.Get(25).Label = "ID"
        Me.spread견적서_Sheet1.Columns.Get(25).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread견적서_Sheet1.Columns.Get(25).Width = 64.0!
        Me.spread견적서_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread견적서_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread견적서_Sheet1.SheetName = "Sheet1"
        '
        'spread견적서품목
        '
        Me.spread견적서품목.BackColor = System.Drawing.Color.FromArgb(190, 230, 210)
        Me.spread견적서품목.ContextMenu = Me.ContextMenu2
        Me.spread견적서품목.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread견적서품목.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread견적서품목.Location = New System.Drawing.Point(0, 327)
        Me.spread견적서품목.Name = "spread견적서품목"
        Me.spread견적서품목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서품목_Sheet1})
        Me.spread견적서품목.Size = New System.Drawing.Size(1008, 288)
        Me.spread견적서품목.TabIndex = 10
        Me.spread견적서품목.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread견적서품목_Sheet1
        '
        Me.spread견적서품목_Sheet1.Reset()
        Me.spread견적서품목_Sheet1.ColumnCount = 15
        Me.spread견적서품목_Sheet1.RowCount = 1
        Me.spread견적서품목_Sheet1.AutoSortColumns = CType(resources.GetObject("spread견적서품목_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수량"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "단가"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "공급가액"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "세액"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "합계금액"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "분류코드"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "품번"
        Me.spread견적서품목_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "ID"
        Me.spread견적서품목_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread견적서품목_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread견적서품목_Sheet1.Columns.Get(0).Width = 32.0!
        Me.spread견적서품목_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread견적서품목_Sheet1.Columns.Get(1).Width = 85.0!
        Me.spread견적서품목_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread견적서품목_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread견적서품목_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread견적서품목_Sheet1.Columns.Get(3).Width = 67.0!
        Me.spread견적서품목_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread견적서품목_Sheet1.Columns.Get(4).Width = 302.0!
        Me.spread견적서품목_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread견적서품목_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread견적서품목_Sheet1.Columns.Get(8).Label = "단가"
        Me.spread견적서품목_Sheet1.Columns.Get(8).Width = 80.0!
        Me.spread견적서품목_Sheet1.Columns.Get(9).Label = "공급가액"
        Me.spread견적서품목_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread견적서품목_Sheet1.Columns.Get(10).Label = "세액"
        Me.spread견적서품목_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread견적서품목_Sheet1.Columns.Get(11).Label = "합계금액"
        Me.spread견적서품목_Sheet1.Columns.Get(11).Width = 90.0!
        Me.spread견적서품목_Sheet1.Columns.Get(12).Label = "분류코드"
        Me.spread견적서품목_Sheet1.Columns.Get(12).Width = 87.0!
        Me.spread견적서품목_Sheet1.Columns.Get(13).Label = "품번"
        Me.spread견적서품목_Sheet1.Columns.Get(13).Width = 114.0!
        Me.spread견적서품목_Sheet1.Columns.Get(14).Label = "ID"
        Me.spread견적서품목_Sheet1.Columns.Get(14).Width = 88.0!
        Me.spread견적서품목_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread견적서품목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread견적서품목_Sheet1.SheetName = "Sheet1"
        '
        'StatusBarMain
        '
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 615)
        Me.StatusBarMain.Name = "StatusBarMain"
        Me.StatusBarMain.ShowPanels = True
        Me.StatusBarMain.Size = New System.Drawing.Size(1008, 22)
        Me.StatusBarMain.TabIndex = 11
        Me.StatusBarMain.Text = "StatusBar1"
        '
        'QuotationSearchForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1008, 637)
        Me.Controls.Add(Me.spread견적서)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.spread견적서품목)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm1100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBarMain)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "QuotationSearchForm"
        Me.Text = SCR_ID
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread견적서, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서품목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서품목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
