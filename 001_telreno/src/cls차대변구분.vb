''' <summary>
''' 차대변구분 of 계정과목.
''' </summary>
Public Class cls차대변구분

    Public Const 차 As String = "차"
    Public Const 대 As String = "대"

End Class
