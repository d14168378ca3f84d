''' <summary>
''' Holds only the shared table name 계정그룹식별자 for SQL text.
''' </summary>
Public Class cls계정그룹식별자

    Public Shared TBLNAME_계정그룹식별자 As String = "계정그룹식별자"

End Class
