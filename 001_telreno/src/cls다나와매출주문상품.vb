''' <summary>
''' Holds the shared table name that 다나와매출주문서.deleteAll레코드 empties first.
''' </summary>
Public Class cls다나와매출주문상품

    Public Shared TBLNAME_다나와매출주문상품 As String = "다나와매출주문상품"

End Class
