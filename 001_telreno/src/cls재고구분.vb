''' <summary>
''' 재고구분 of 상품현재고: the opening stock row and the current-stock snapshot row.
''' </summary>
Public Class cls재고구분

    Public Const 기초재고 As String = "1"
    Public Const 현재고 As String = "4"

End Class
