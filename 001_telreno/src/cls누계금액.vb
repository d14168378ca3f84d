''' <summary>
''' Running amounts of the ledgers: debit/credit with their balance (계정원장), and the credit
''' (외상) columns with their balances, partner counts and period totals (거래처원장).
''' </summary>
Public Class cls누계금액

    Public 차변금액 As Double
    Public 대변금액 As Double
    Public 잔액 As Double

    Public 매입 As Double
    Public 매출 As Double

    Public 외상매입차변 As Double
    Public 외상매입대변 As Double
    Public 외상매출차변 As Double
    Public 외상매출대변 As Double
    Public 카드외상매출차변 As Double
    Public 카드외상매출대변 As Double

    Public 외상매입잔액 As Double
    Public 외상매출잔액 As Double
    Public 카드외상매출잔액 As Double
    Public 외상잔액 As Double

    Public 외상매입처수 As Integer
    Public 외상매출처수 As Integer
    Public 카드외상매출처수 As Integer

    Public 합계매입금액 As Double
    Public 합계매출금액 As Double
    Public 합계AS선출고금액 As Double
    Public 합계용역매출금액 As Double
    Public 합계운반비 As Double
    Public 합계입금액 As Double
    Public 합계출금액 As Double

    Public Sub init()
        차변금액 = 0 : 대변금액 = 0 : 잔액 = 0
        매입 = 0 : 매출 = 0
        외상매입차변 = 0 : 외상매입대변 = 0
        외상매출차변 = 0 : 외상매출대변 = 0
        카드외상매출차변 = 0 : 카드외상매출대변 = 0
        외상매입잔액 = 0 : 외상매출잔액 = 0 : 카드외상매출잔액 = 0 : 외상잔액 = 0
        외상매입처수 = 0 : 외상매출처수 = 0 : 카드외상매출처수 = 0
        합계매입금액 = 0 : 합계매출금액 = 0 : 합계AS선출고금액 = 0 : 합계용역매출금액 = 0
        합계운반비 = 0 : 합계입금액 = 0 : 합계출금액 = 0
    End Sub

    Public Sub copyFrom(ByVal src As cls누계금액)
        차변금액 = src.차변금액 : 대변금액 = src.대변금액 : 잔액 = src.잔액
        매입 = src.매입 : 매출 = src.매출
        외상매입차변 = src.외상매입차변 : 외상매입대변 = src.외상매입대변
        외상매출차변 = src.외상매출차변 : 외상매출대변 = src.외상매출대변
        카드외상매출차변 = src.카드외상매출차변 : 카드외상매출대변 = src.카드외상매출대변
        외상매입잔액 = src.외상매입잔액 : 외상매출잔액 = src.외상매출잔액
        카드외상매출잔액 = src.카드외상매출잔액 : 외상잔액 = src.외상잔액
        외상매입처수 = src.외상매입처수 : 외상매출처수 = src.외상매출처수 : 카드외상매출처수 = src.카드외상매출처수
        합계매입금액 = src.합계매입금액 : 합계매출금액 = src.합계매출금액
        합계AS선출고금액 = src.합계AS선출고금액 : 합계용역매출금액 = src.합계용역매출금액
        합계운반비 = src.합계운반비 : 합계입금액 = src.합계입금액 : 합계출금액 = src.합계출금액
    End Sub

    ''' <summary>
    ''' Adds one ledger line's debit and credit.
    ''' </summary>
    Public Sub add(ByVal d차변금액 As Double, ByVal d대변금액 As Double)
        차변금액 += d차변금액
        대변금액 += d대변금액
    End Sub

    ''' <summary>
    ''' Adds one slip's amounts, balances included (the slip's calc잔액 has run).
    ''' </summary>
    Public Sub add(ByVal rec As cls누계금액)
        차변금액 += rec.차변금액 : 대변금액 += rec.대변금액 : 잔액 += rec.잔액
        매입 += rec.매입 : 매출 += rec.매출
        외상매입차변 += rec.외상매입차변 : 외상매입대변 += rec.외상매입대변
        외상매출차변 += rec.외상매출차변 : 외상매출대변 += rec.외상매출대변
        카드외상매출차변 += rec.카드외상매출차변 : 카드외상매출대변 += rec.카드외상매출대변
        외상매입잔액 += rec.외상매입잔액 : 외상매출잔액 += rec.외상매출잔액
        카드외상매출잔액 += rec.카드외상매출잔액 : 외상잔액 += rec.외상잔액
    End Sub

    ''' <summary>
    ''' Receivables are debit minus credit, payables credit minus debit, and 외상잔액 is the
    ''' receivable less the payable (card receivables apart). 잔액 follows the account side: a 대
    ''' account is credit minus debit, any other debit minus credit.
    ''' </summary>
    Public Sub calc잔액(Optional ByVal str차대변구분 As String = "")
        외상매출잔액 = 외상매출차변 - 외상매출대변
        카드외상매출잔액 = 카드외상매출차변 - 카드외상매출대변
        외상매입잔액 = 외상매입대변 - 외상매입차변
        외상잔액 = 외상매출잔액 - 외상매입잔액
        If str차대변구분 = cls차대변구분.대 Then
            잔액 = 대변금액 - 차변금액
        Else
            잔액 = 차변금액 - 대변금액
        End If
    End Sub

End Class
