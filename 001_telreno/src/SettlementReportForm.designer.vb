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
End Class
