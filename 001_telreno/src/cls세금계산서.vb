''' <summary>
''' The contents of one tax invoice that the slip screens hand to TaxInvoiceForm. The invoice form
''' has four item lines: index 0..3 of the item arrays. The *_계산서용 arrays hold the slip's own
''' lines; the plain arrays hold the one-line summary of the slip.
''' </summary>
Public Class cls세금계산서

    Public Const 품목수 As Integer = 4

    Public 책번호_권 As Integer
    Public 책번호_호 As Integer
    Public 일련번호 As String = ""
    Public 주문번호 As String = ""

    Public 거래일자 As String = ""
    Public 전표번호 As Integer
    Public 이전거래일자 As String = ""
    Public 이전전표번호 As Integer
    Public b세액포함 As Boolean

    Public 거래처코드 As String = ""
    Public 사업자번호 As String = ""
    Public 상호 As String = ""
    Public 대표자성명 As String = ""
    Public 사업장주소 As String = ""
    Public 업태 As String = ""
    Public 종목 As String = ""

    Public 월일(품목수 - 1) As String
    Public 상품명(품목수 - 1) As String
    Public 상품규격(품목수 - 1) As String
    Public 상품코드(품목수 - 1) As String
    Public 수량(품목수 - 1) As Double
    Public 단가(품목수 - 1) As Double
    Public 공급가액(품목수 - 1) As Double
    Public 세액(품목수 - 1) As Double
    Public 상품비고(품목수 - 1) As String

    Public 적요_계산서용(품목수 - 1) As String
    Public 규격_계산서용(품목수 - 1) As String
    Public 수량_계산서용(품목수 - 1) As Double
    Public 단가_계산서용(품목수 - 1) As Double
    Public 공급가액_계산서용(품목수 - 1) As Double
    Public 세액_계산서용(품목수 - 1) As Double

    Public 년월일 As String = ""
    Public 합계공급가액 As Double
    Public 합계세액 As Double
    Public 비고 As String = ""
    Public 합계금액 As Double
    Public 현금 As Double
    Public 수표 As Double
    Public 어음 As Double
    Public 외상미수금 As Double
    Public b영수 As Boolean
    Public b청구 As Boolean

    ''' <summary>
    ''' Clears what comes from the slip: its keys and every item line.
    ''' </summary>
    Public Sub init전표관련()
        주문번호 = ""
        거래일자 = ""
        전표번호 = 0
        이전거래일자 = ""
        이전전표번호 = 0
        b세액포함 = False
        For i As Integer = 0 To 품목수 - 1
            월일(i) = "" : 상품명(i) = "" : 상품규격(i) = "" : 상품코드(i) = "" : 상품비고(i) = ""
            수량(i) = 0 : 단가(i) = 0 : 공급가액(i) = 0 : 세액(i) = 0
            적요_계산서용(i) = "" : 규격_계산서용(i) = ""
            수량_계산서용(i) = 0 : 단가_계산서용(i) = 0 : 공급가액_계산서용(i) = 0 : 세액_계산서용(i) = 0
        Next
    End Sub

End Class
