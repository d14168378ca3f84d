''' <summary>
''' Holds only the shared table name 계정대분류 for SQL text.
''' </summary>
Public Class cls계정대분류

    Public Shared TBLNAME_계정대분류 As String = "계정대분류"

End Class
