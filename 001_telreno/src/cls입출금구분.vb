''' <summary>
''' The values cls전표.get입출금구분 returns.
''' </summary>
Public Class cls입출금구분

    Public Const 입금 As Integer = 1
    Public Const 출금 As Integer = 2

End Class
