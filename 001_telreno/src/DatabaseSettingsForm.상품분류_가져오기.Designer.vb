Partial Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents edDB명_상품분류_가져오기 As System.Windows.Forms.TextBox
    Friend WithEvents edDB소유자_상품분류_가져오기 As System.Windows.Forms.TextBox
    Friend WithEvents ed테이블명_상품분류_가져오기 As System.Windows.Forms.TextBox
    Friend WithEvents edAS관리인증키 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lbStatus As System.Windows.Forms.Label
End Class
