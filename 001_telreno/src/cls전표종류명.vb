''' <summary>
''' Display names for the voucher types, matching the code fields in cls전표종류 one for one. The A/S
''' names add a slash, and there is no entry here for 계좌이체.
''' </summary>
Public Class cls전표종류명
    Public Shared 입금 As String = "입금"
    Public Shared 출금 As String = "출금"
    Public Shared 매입 As String = "매입"
    Public Shared 매출 As String = "매출"
    Public Shared 대체 As String = "대체"
    Public Shared AS입고 As String = "A/S입고"
    Public Shared AS출고 As String = "A/S출고"
    Public Shared AS교체 As String = "A/S교체"
    Public Shared AS선출고 As String = "A/S선출고"

    Public Shared 데모수탁 As String = "데모수탁"
    Public Shared 데모위탁 As String = "데모위탁"
    Public Shared 판매수탁 As String = "판매수탁"
    Public Shared 판매위탁 As String = "판매위탁"

    Public Shared 재고조정 As String = "재고조정"
End Class
