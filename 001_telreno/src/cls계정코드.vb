''' <summary>
''' Holds the program's account codes as shared string fields, so that callers store and compare
''' each short code through one named member instead of repeating the literal. The fields are Public
''' Shared variables rather than Const, so any code can reassign them at run time.
''' </summary>
Public Class cls계정코드


    Public Shared 일마감 As String = "$$일마감$$"
    Public Shared 현금 As String = "현금"
    Public Shared 보통예금 As String = "보예"
    Public Shared 당좌예금 As String = "당예"

    Public Shared 상품 As String = "매입"

    Public Shared 부가세대급금 As String = "부대"
    Public Shared 외상매출금 As String = "외출"
    Public Shared 받을어음 As String = "받어"
    Public Shared 미수금 As String = "미수"

    Public Shared 단기대여금 As String = "단대"

    Public Shared 비품 As String = "비품"


    Public Shared 외상매입금 As String = "외입"
    Public Shared 지급어음 As String = "지어"
    Public Shared 미지급금 As String = "미급"
    Public Shared 단기차입금 As String = "단차"

    Public Shared 부가세예수금 As String = "부예"
    ''' <summary>
    ''' This alias copies the value of 부가세예수금 once, when the class is initialized. If 부가세예수금 is
    ''' reassigned later, this field keeps the old text, because strings are assigned by value here.
    ''' </summary>
    Public Shared 예수부가세 As String = 부가세예수금

    Public Shared 상품매출 As String = "매출"
    Public Shared 용역매출 As String = "용매"
    Public Shared 기타매출 As String = "기매"
    Public Shared 상품매출원가 As String = "매원"
    Public Shared 용역매출원가 As String = "용원"
    Public Shared 기타매출원가 As String = "기원"

    Public Shared 재고재산평가이익 As String = "재평익"
    Public Shared 재고재산평가손실 As String = "재평실"

    Public Shared 지급수수료 As String = "지수"
    Public Shared 미지급비용 As String = "미비"

    Public Shared 잡이익 As String = "잡익"

    Public Shared 운반비 As String = "운반"

    Public Shared 송금수수료 As String = "송금수수료"



End Class
