Partial Class SalesPurchaseVoucherForm
	Inherits System.Windows.Forms.Form

    Friend WithEvents cb거래처코드 As System.Windows.Forms.ComboBox
	Friend WithEvents chk손익금액 As System.Windows.Forms.CheckBox
	Friend WithEvents ed매출손익 As System.Windows.Forms.TextBox
	Friend WithEvents ed매출손익2 As System.Windows.Forms.TextBox
	Friend WithEvents lb매출손익 As System.Windows.Forms.Label
	Friend WithEvents lb매출손익2 As System.Windows.Forms.Label
	Friend WithEvents lb2매출손익2 As System.Windows.Forms.Label
	Friend WithEvents lb2매출손익 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents cb영업담당자 As System.Windows.Forms.ComboBox
    Friend WithEvents chk툴팁표시 As System.Windows.Forms.CheckBox
    Friend WithEvents lb매출손익3 As System.Windows.Forms.Label
    Friend WithEvents ed매출손익3 As System.Windows.Forms.TextBox
    Friend WithEvents chk매입세금계산서수령여부 As System.Windows.Forms.CheckBox
	Friend WithEvents lb2매출손익3 As System.Windows.Forms.Label
End Class
