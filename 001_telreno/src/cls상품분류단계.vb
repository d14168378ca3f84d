''' <summary>
''' Only holds the 상품분류단계 table name in a shared, reassignable field.
''' </summary>
Public Class cls상품분류단계

    Public Shared TBLNAME_상품분류단계 As String = "상품분류단계"

End Class
