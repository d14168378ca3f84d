''' <summary>
''' Holds only the shared name of the purchase header table, "buy".
''' </summary>
Public Class clsBuy

    Public Shared TBLNAME_buy As String = "buy"

End Class
