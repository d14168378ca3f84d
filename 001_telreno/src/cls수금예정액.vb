''' <summary>
''' Filled by cls거래처원장.get수금예정액: the credit balance at the credit-days cutoff and the
''' payments received after it.
''' </summary>
Public Class cls수금예정액

    Public 외상잔액 As Double
    Public 입금액 As Double

    ''' <summary>
    ''' What is still due: the balance at the cutoff less the payments made since.
    ''' </summary>
    Public Function get수금예정액() As Double
        Return 외상잔액 - 입금액
    End Function

End Class
