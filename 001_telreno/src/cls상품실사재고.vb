''' <summary>
''' Only holds the 상품실사재고 table name in a shared, reassignable field.
''' </summary>
Public Class cls상품실사재고

    Public Shared TBLNAME_상품실사재고 As String = "상품실사재고"

End Class
