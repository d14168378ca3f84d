''' <summary>
''' Names the sale item table and carries one instance value, 상품매출원가.
''' </summary>
Public Class clsSaleItem

    Public Shared TBLNAME_sale_item As String = "sale_item"

    Public 상품매출원가 As Double

End Class
