''' <summary>
''' Defines three decimal-handling modes (round, round up, truncate) as string constants for
''' comparison.
''' </summary>
Public Class cls소수점처리방법
    Public Const 반올림 As String = "반올림"
    Public Const 올림 As String = "올림"
    Public Const 버림 As String = "버림"
End Class
