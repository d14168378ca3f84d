''' <summary>
''' 처리방법 codes of AS관리대장. 3 is an advance delivery (선출고); 4 and 5 are settled by a sale.
''' </summary>
Public Class clsAS처리방법

    Public Shared Function get명칭(ByVal str코드 As String) As String
        Select Case str코드
            Case "1"
                Return "무상수리"
            Case "2"
                Return "무상교환"
            Case "3"
                Return "선출고"
            Case "4"
                Return "유상수리"
            Case "5"
                Return "유상교환"
        End Select
        Return ""
    End Function

End Class
