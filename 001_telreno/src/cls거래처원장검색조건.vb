''' <summary>
''' Search conditions of one partner's ledger (cls거래처원장.loadSpread거래처원장), with the running
''' totals (누계) and the row count it writes back.
''' </summary>
Public Class cls거래처원장검색조건

    Public 거래처코드 As String = ""
    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 전표종류 As String = ""
    Public 검색어 As String = ""

    Public b품목포함 As Boolean
    Public b제조사포함 As Boolean
    Public b잔액분리인쇄 As Boolean
    Public b비고포함 As Boolean
    Public b일계표시 As Boolean
    Public b월계표시 As Boolean
    Public b카드매출입금표시 As Boolean

    Public 누계 As New cls누계금액
    Public 자료개수 As Integer

    ''' <summary>
    ''' Clears the results; the conditions stay.
    ''' </summary>
    Public Sub init()
        누계.init()
        자료개수 = 0
    End Sub

End Class
