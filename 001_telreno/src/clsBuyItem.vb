''' <summary>
''' Holds only the shared name of the purchase item table, "buy_item".
''' </summary>
Public Class clsBuyItem

    Public Shared TBLNAME_buy_item As String = "buy_item"

End Class
