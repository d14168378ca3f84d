''' <summary>
''' 자료종류 codes of the ledgers (매입매출장, 거래처원장, 계정원장, ...).
''' </summary>
Public Class cls자료종류

    Public Const 거래 As String = "0"
    Public Const 기초 As String = "1"
    Public Const 전기월월계 As String = "1"
    Public Const 일자별 As String = "2"
    Public Const 월마감 As String = "3"
    Public Const 현재잔액 As String = "4"

    ''' <summary>
    ''' The code of the balance-confirmed rows of 거래처원장, quoted for direct use in SQL.
    ''' </summary>
    Public Shared Function get잔액확인여부() As String
        Return "'5'"
    End Function

    Public Shared Function get계산서자료종류명(ByVal str자료종류 As String) As String
        Select Case str자료종류
            Case 거래
                Return "거래"
            Case 기초
                Return "기초"
            Case 일자별
                Return "일자별"
            Case 월마감
                Return "월마감"
            Case 현재잔액
                Return "현재잔액"
        End Select
        Return str자료종류
    End Function

End Class
