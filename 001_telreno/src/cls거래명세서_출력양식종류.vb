''' <summary>
''' Holds the two print-form names, 백지 and 양식지, as string constants.
''' </summary>
Public Class cls거래명세서_출력양식종류
    Public Const 백지 As String = "백지"
    Public Const 양식지 As String = "양식지"
End Class
