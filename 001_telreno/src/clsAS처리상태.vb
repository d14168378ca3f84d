''' <summary>
''' 처리상태 codes of AS관리대장.
''' </summary>
Public Class clsAS처리상태

    ''' <summary>
    ''' Any code other than "1" to "4", including an empty string or Nothing, gets an empty name
    ''' instead of an error.
    ''' </summary>
    Public Shared Function get명칭(ByVal str코드 As String) As String
        Select Case str코드
            Case "1"
                Return "접수"
            Case "2"
                Return "처리중"
            Case "3"
                Return "처리완료"
            Case "4"
                Return "출고완료"
        End Select
        Return ""
    End Function

End Class
