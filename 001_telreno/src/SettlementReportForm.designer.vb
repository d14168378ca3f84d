Partial Class SettlementReportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents spread결산 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread결산_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread결산인쇄 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread결산인쇄_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents rb기간 As System.Windows.Forms.RadioButton
    Friend WithEvents ed명칭 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Private components As System.ComponentModel.IContainer
    Friend WithEvents rb일 As System.Windows.Forms.RadioButton
    Friend WithEvents rb월 As System.Windows.Forms.RadioButton
    Friend WithEvents lb기준일자 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm시재인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents pm엑셀파일로저장 As System.Windows.Forms.MenuItem
    Friend WithEvents MainStatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm2510_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
