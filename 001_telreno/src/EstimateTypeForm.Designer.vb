Partial Class EstimateTypeForm
    Inherits System.Windows.Forms.Form

#Region "Windows 폼 디자이너에 필요합니다."

    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm1110_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1110_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1110_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm1110_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents schk폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lb전표개수 As System.Windows.Forms.Label
    Friend WithEvents schk전체 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사용 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사용안함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기타 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents TypeTree As Infragistics.Win.UltraWinTree.UltraTree
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents spread견적서유형항목 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread견적서유형항목_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread견적서유형 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread견적서유형_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Windows 폼 디자이너가 필요합니다. 
    'Windows 폼 디자이너를 사용하여 수정할 수 있습니다. 
    'Windows 폼 디자이너를 사용하여 수정하십시오.  
    'Windows 폼 디자이너는 코드 편집기를 사용하여 보드할 수 없습니다.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EstimateTypeForm))
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적유형")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("견적서")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("신규")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim TreeNode1 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim TreeNode2 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim TreeNode3 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim TreeNode4 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Dim TreeNode5 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim TreeNode6 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim TreeNode7 As Infragistics.Win.UltraWinTree.UltraTreeNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim Override2 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm1110_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1110_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1110_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm1110_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lb전표개수 = New System.Windows.Forms.Label
        Me.schk전체 = New System.Windows.Forms.CheckBox
        Me.schk사용 = New System.Windows.Forms.CheckBox
        Me.schk사용안함 = New System.Windows.Forms.CheckBox
        Me.chk기타 = New System.Windows.Forms.CheckBox
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.TypeTree = New Infragistics.Win.UltraWinTree.UltraTree
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.spread견적서유형항목 = New FarPoint.Win.Spread.FpSpread
        Me.spread견적서유형항목_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spread견적서유형 = New FarPoint.Win.Spread.FpSpread
        Me.spread견적서유형_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.TypeTree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.spread견적서유형항목, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서유형항목_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서유형, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread견적서유형_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utbm1"
        ButtonTool7.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = 7
        ButtonTool9.SharedProps.AppearancesLarge.Appearance = Appearance1
        Appearance12.Image = 7
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool9.SharedProps.Caption = "유형 수정(Ent)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance2.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool10.SharedProps.Caption = "조회(Spc)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance3.Image = 6
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool3.SharedProps.Caption = "유형 폐기(F4)"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F4
        ButtonTool4.SharedProps.Caption = "견적유형"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool4.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Appearance4.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool5.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool5.SharedProps.Caption = "엑셀저장"
        ButtonTool5.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance5.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool11.SharedProps.Caption = "견적서(F9)"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool11.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance6.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool12.SharedProps.Caption = "계산서(F10)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool12.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool6.SharedProps.Caption = "일마감(F12)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool6.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance7.Image = 8
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool27.SharedProps.Caption = "닫기"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance8.ForeColor = System.Drawing.Color.Red
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool13.SharedProps.Caption = "입금전표"
        ButtonTool13.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl3
        Appearance9.ForeColor = System.Drawing.Color.Blue
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance9
        ButtonTool14.SharedProps.Caption = "출금전표"
        ButtonTool14.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl4
        ButtonTool15.SharedProps.Caption = "매입전표"
        ButtonTool15.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl1
        ButtonTool16.SharedProps.Caption = "매출전표"
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl2
        ButtonTool17.SharedProps.Caption = "대체전표"
        ButtonTool17.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl5
        ButtonTool18.SharedProps.Caption = "AS입고"
        ButtonTool18.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl6
        ButtonTool19.SharedProps.Caption = "AS출고"
        ButtonTool19.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl7
        ButtonTool20.SharedProps.Caption = "AS교체"
        ButtonTool20.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl8
        ButtonTool21.SharedProps.Caption = "AS선출고"
        ButtonTool21.SharedProps.Shortcut = System.Windows.Forms.Shortcut.Ctrl9
        ButtonTool22.SharedProps.Caption = "데모수탁"
        ButtonTool22.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        ButtonTool23.SharedProps.Caption = "데모위탁"
        ButtonTool23.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        ButtonTool24.SharedProps.Caption = "판매수탁"
        ButtonTool24.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        ButtonTool25.SharedProps.Caption = "판매위탁"
        ButtonTool25.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlR
        ButtonTool26.SharedProps.Caption = "재고조정"
        ButtonTool26.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance10.Image = 5
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool28.SharedProps.Caption = "새 유형(CTRL+N)"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool28.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool11, ButtonTool12, ButtonTool6, ButtonTool27, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool28})
        '
        '_frm1110_Toolbars_Dock_Area_Top
        '
        Me._frm1110_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1110_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm1110_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm1110_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1110_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm1110_Toolbars_Dock_Area_Top.Name = "_frm1110_Toolbars_Dock_Area_Top"
        Me._frm1110_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 52)
        Me._frm1110_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1110_Toolbars_Dock_Area_Bottom
        '
        Me._frm1110_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1110_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm1110_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm1110_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1110_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 647)
        Me._frm1110_Toolbars_Dock_Area_Bottom.Name = "_frm1110_Toolbars_Dock_Area_Bottom"
        Me._frm1110_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm1110_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1110_Toolbars_Dock_Area_Left
        '
        Me._frm1110_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1110_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm1110_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm1110_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1110_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 52)
        Me._frm1110_Toolbars_Dock_Area_Left.Name = "_frm1110_Toolbars_Dock_Area_Left"
        Me._frm1110_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 595)
        Me._frm1110_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm1110_Toolbars_Dock_Area_Right
        '
        Me._frm1110_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm1110_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm1110_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm1110_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm1110_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 52)
        Me._frm1110_Toolbars_Dock_Area_Right.Name = "_frm1110_Toolbars_Dock_Area_Right"
        Me._frm1110_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 595)
        Me._frm1110_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BackColor = System.Drawing.Color.Transparent
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label13)
        Me.pnl검색조건.Controls.Add(Me.Label15)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.schk전체)
        Me.pnl검색조건.Controls.Add(Me.schk사용)
        Me.pnl검색조건.Controls.Add(Me.schk사용안함)
        Me.pnl검색조건.Controls.Add(Me.chk기타)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 52)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 37)
        Me.pnl검색조건.TabIndex = 11
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(472, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 21
        Me.btn검색.Text = "검색"
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(376, 8)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(88, 21)
        Me.sed검색어.TabIndex = 20
        Me.sed검색어.Text = "TextBox1"
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(236, 8)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(76, 20)
        Me.schk폐기여부.TabIndex = 13
        Me.schk폐기여부.Text = "폐기자료"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(328, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "검색어:"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(560, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "자료개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(624, 12)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(52, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'schk전체
        '
        Me.schk전체.Checked = True
        Me.schk전체.CheckState = System.Windows.Forms.CheckState.Checked
        Me.schk전체.Location = New System.Drawing.Point(20, 8)
        Me.schk전체.Name = "schk전체"
        Me.schk전체.Size = New System.Drawing.Size(48, 20)
        Me.schk전체.TabIndex = 10
        Me.schk전체.Text = "전체"
        '
        'schk사용
        '
        Me.schk사용.Location = New System.Drawing.Point(80, 8)
        Me.schk사용.Name = "schk사용"
        Me.schk사용.Size = New System.Drawing.Size(48, 20)
        Me.schk사용.TabIndex = 11
        Me.schk사용.Text = "사용"
        '
        'schk사용안함
        '
        Me.schk사용안함.Location = New System.Drawing.Point(140, 8)
        Me.schk사용안함.Name = "schk사용안함"
        Me.schk사용안함.Size = New System.Drawing.Size(80, 20)
        Me.schk사용안함.TabIndex = 12
        Me.schk사용안함.Text = "사용안함"
        '
        'chk기타
        '
        Me.chk기타.ForeColor = System.Drawing.Color.Green
        Me.chk기타.Location = New System.Drawing.Point(700, 8)
        Me.chk기타.Name = "chk기타"
        Me.chk기타.Size = New System.Drawing.Size(52, 20)
        Me.chk기타.TabIndex = 30
        Me.chk기타.Text = "기타"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 647)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(992, 22)
        Me.StatusBar.TabIndex = 14
        Me.StatusBar.Text = "StatusBar1"
        '
        'TypeTree
        '
        Me.TypeTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.TypeTree.HideSelection = False
        Me.TypeTree.Location = New System.Drawing.Point(0, 89)
        Me.TypeTree.Name = "TypeTree"
        TreeNode1.CheckedState = System.Windows.Forms.CheckState.Checked
        TreeNode2.Text = "Node1"
        TreeNode3.Text = "Node2"
        TreeNode4.Text = "Node3"
        TreeNode1.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {TreeNode2, TreeNode3, TreeNode4})
        Override1.NodeStyle = Infragistics.Win.UltraWinTree.NodeStyle.Standard
        TreeNode1.Override = Override1
        TreeNode1.Text = "Node0"
        TreeNode5.CheckedState = System.Windows.Forms.CheckState.Checked
        TreeNode5.Text = "Node1"
        TreeNode6.Text = "Node2"
        TreeNode7.Text = "Node3"
        Me.TypeTree.Nodes.AddRange(New Infragistics.Win.UltraWinTree.UltraTreeNode() {TreeNode1, TreeNode5, TreeNode6, TreeNode7})
        Override2.SelectionType = Infragistics.Win.UltraWinTree.SelectType.None
        Me.TypeTree.Override = Override2
        Me.TypeTree.Size = New System.Drawing.Size(292, 558)
        Me.TypeTree.TabIndex = 18
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(292, 89)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 558)
        Me.Splitter2.TabIndex = 19
        Me.Splitter2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.spread견적서유형항목)
        Me.Panel1.Controls.Add(Me.spread견적서유형)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(295, 89)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(697, 558)
        Me.Panel1.TabIndex = 20
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 252)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(697, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'spread견적서유형항목
        '
        Me.spread견적서유형항목.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread견적서유형항목.Location = New System.Drawing.Point(0, 252)
        Me.spread견적서유형항목.Name = "spread견적서유형항목"
        Me.spread견적서유형항목.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서유형항목_Sheet1})
        Me.spread견적서유형항목.Size = New System.Drawing.Size(697, 306)
        Me.spread견적서유형항목.TabIndex = 0
        '
        'spread견적서유형항목_Sheet1
        '
        Me.spread견적서유형항목_Sheet1.Reset()
        Me.spread견적서유형항목_Sheet1.ColumnCount = 13
        Me.spread견적서유형항목_Sheet1.RowCount = 20
        Me.spread견적서유형항목_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.spread견적서유형항목_Sheet1.Cells.Get(0, 4).Text = "'2007-06-20 12:00:00"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "순서"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "분류코드"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "분류명"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "등록일자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "등록자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수정일자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "수정자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "폐기여부"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "폐기일자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "폐기자"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "사업장코드"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "ID"
        Me.spread견적서유형항목_Sheet1.ColumnHeader.Rows.Get(0).Height = 37.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(2).Label = "분류코드"
        Me.spread견적서유형항목_Sheet1.Columns.Get(2).Width = 111.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(3).Label = "분류명"
        Me.spread견적서유형항목_Sheet1.Columns.Get(3).Width = 278.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(4).Label = "등록일자"
        Me.spread견적서유형항목_Sheet1.Columns.Get(4).Width = 138.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(6).Label = "수정일자"
        Me.spread견적서유형항목_Sheet1.Columns.Get(6).Width = 138.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(9).Label = "폐기일자"
        Me.spread견적서유형항목_Sheet1.Columns.Get(9).Width = 138.0!
        Me.spread견적서유형항목_Sheet1.Columns.Get(12).Label = "ID"
        Me.spread견적서유형항목_Sheet1.Columns.Get(12).Width = 84.0!
        Me.spread견적서유형항목_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread견적서유형항목_Sheet1.SheetName = "Sheet1"
        '
        'spread견적서유형
        '
        Me.spread견적서유형.Dock = System.Windows.Forms.DockStyle.Top
        Me.spread견적서유형.Location = New System.Drawing.Point(0, 0)
        Me.spread견적서유형.Name = "spread견적서유형"
        Me.spread견적서유형.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread견적서유형_Sheet1})
        Me.spread견적서유형.Size = New System.Drawing.Size(697, 252)
        Me.spread견적서유형.TabIndex = 2
        '
        'spread견적서유형_Sheet1
        '
        Me.spread견적서유형_Sheet1.Reset()
        Me.spread견적서유형_Sheet1.ColumnCount = 12
        Me.spread견적서유형_Sheet1.RowCount = 20
        Me.spread견적서유형_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread견적서유형_Sheet1.Cells.Get(0, 3).Text = "'2007-06-20 12:00:00"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "유형번호"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "유형명칭"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "등록일자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "등록자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "수정일자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "수정자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "폐기여부"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "폐기일자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "폐기자"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "사업장코드"
        Me.spread견적서유형_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "ID"
        Me.spread견적서유형_Sheet1.ColumnHeader.Rows.Get(0).Height = 37.0!
        Me.spread견적서유형_Sheet1.Columns.Get(2).Label = "유형명칭"
        Me.spread견적서유형_Sheet1.Columns.Get(2).Width = 232.0!
        Me.spread견적서유형_Sheet1.Columns.Get(3).Label = "등록일자"
        Me.spread견적서유형_Sheet1.Columns.Get(3).Width = 138.0!
        Me.spread견적서유형_Sheet1.Columns.Get(5).Label = "수정일자"
        Me.spread견적서유형_Sheet1.Columns.Get(5).Width = 138.0!
        Me.spread견적서유형_Sheet1.Columns.Get(8).Label = "폐기일자"
        Me.spread견적서유형_Sheet1.Columns.Get(8).Width = 138.0!
        Me.spread견적서유형_Sheet1.Columns.Get(11).Label = "ID"
        Me.spread견적서유형_Sheet1.Columns.Get(11).Width = 84.0!
        Me.spread견적서유형_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread견적서유형_Sheet1.SheetName = "Sheet1"
        '
        'EstimateTypeForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 669)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.TypeTree)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm1110_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm1110_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm1110_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm1110_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EstimateTypeForm"
        Me.Text = "1120-견적서 유형"
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.TypeTree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.spread견적서유형항목, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서유형항목_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서유형, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread견적서유형_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
