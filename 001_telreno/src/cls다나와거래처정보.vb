''' <summary>
''' Holds only the shared table name 다나와거래처정보 for SQL text.
''' </summary>
Public Class cls다나와거래처정보

    Public Shared TBLNAME_다나와거래처정보 As String = "다나와거래처정보"

End Class
