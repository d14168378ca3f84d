Partial Class ClientInfoForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ucb결제은행 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents ed외상매입잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상매출잔액 As System.Windows.Forms.TextBox
    Friend WithEvents pnl기록 As System.Windows.Forms.Panel
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents MainTabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents tp기본정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents tp사업자정보 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents cb고객담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk항목초기화 As System.Windows.Forms.CheckBox
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents ed등록자 As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents ed등록일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents ed수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents ed수정자 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ed여신한도수정일시 As System.Windows.Forms.TextBox
    Friend WithEvents ed여신한도수정자 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents chk계산서발행여부 As System.Windows.Forms.CheckBox
    Friend WithEvents sed검색어 As System.Windows.Forms.TextBox
End Class
