''' <summary>
''' Keeps the 다나와은행계좌 table name in a shared field that can be reassigned.
''' </summary>
Public Class cls다나와은행계좌

    Public Shared TBLNAME_다나와은행계좌 As String = "다나와은행계좌"

End Class
