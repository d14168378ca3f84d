''' <summary>
''' Gives the flag's False value its stored string, "N".
''' </summary>
Public Class cls폐기여부

    ''' <summary>
    ''' Brackets let the keyword False be the constant's name.
    ''' </summary>
    Public Const [False] As String = "N"

End Class
