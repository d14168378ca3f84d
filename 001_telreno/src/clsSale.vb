''' <summary>
''' One order header of the external sale table; cls전표.assignSaleToFields turns it into a sales slip.
''' sale_date is yyyyMMdd text.
''' </summary>
Public Class clsSale

    Public Shared TBLNAME_sale As String = "sale"

    Public sale_date As String
    Public slip_no As Integer
    Public cust_code As String
    Public 거래처명 As String
    Public salesman As String
    Public tot_vat As Double
    Public 합계금액 As Double
    Public cash_amt As Double
    Public credit_amt As Double
    Public bank_open_amt As Double
    Public 계좌번호 As String
    Public card_amt As Double
    Public card_type As String
    Public card_code As String
    Public 카드수수료율 As Double
    Public remarks As String
    Public ref_no As String

End Class
