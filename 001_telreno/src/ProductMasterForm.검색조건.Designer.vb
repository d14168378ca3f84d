Partial Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnAppend As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnWrite As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cb상품정렬 As System.Windows.Forms.ComboBox
    Friend WithEvents cb분류정렬 As System.Windows.Forms.ComboBox
    Friend WithEvents cb제조사정렬 As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents scb상품분류 As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chk상품규격 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt인쇄포함 As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents ed자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents ed최대개수 As System.Windows.Forms.TextBox
    Friend WithEvents schk상품폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents pm폐기 As System.Windows.Forms.MenuItem
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm상품분류 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents pm영구삭제 As System.Windows.Forms.MenuItem
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents chk단위 As System.Windows.Forms.CheckBox
    Friend WithEvents chk모델명 As System.Windows.Forms.CheckBox
    Friend WithEvents ed기초매입가격 As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents pm분류단계 As System.Windows.Forms.MenuItem
    Friend WithEvents pm상품별재고수불부 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents pm단종 As System.Windows.Forms.MenuItem
    Friend WithEvents pnl고급 As System.Windows.Forms.Panel
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents schk고급 As System.Windows.Forms.CheckBox
    Friend WithEvents scb검색항목 As System.Windows.Forms.ComboBox
End Class
