''' <summary>
''' Keeps the 다나와신용카드 table name in a shared field that can be reassigned.
''' </summary>
Public Class cls다나와신용카드

    Public Shared TBLNAME_다나와신용카드 As String = "다나와신용카드"

End Class
