''' <summary>
''' Search conditions of the 매입매출장 grids, and the totals those grids add up while loading.
''' </summary>
Public Class cls매입매출장검색조건

    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 검색어 As String = ""
    Public 상품코드 As String = ""
    Public 거래처코드 As String = ""
    Public 전표종류 As String = ""
    Public 재고종류 As String = ""

    Public b매입 As Boolean
    Public b매출 As Boolean
    Public b분류별집계 As Boolean
    Public b거래처별_영업담당 As Boolean
    Public b최근거래순서 As Boolean
    Public b위탁출고수량포함 As Boolean

    Public n자료개수 As Integer
    Public 매입금액합계 As Double
    Public 매출금액합계 As Double
    Public 매출금액합계2 As Double
    Public 매출원가합계 As Double
    Public 매출원가합계2 As Double
    Public 매출손익합계 As Double
    Public 매출손익합계2 As Double
    Public AS선출고합계 As Double

    ''' <summary>
    ''' Clears the count and totals before a grid is loaded; the conditions stay.
    ''' </summary>
    Public Sub initResult()
        n자료개수 = 0
        매입금액합계 = 0
        매출금액합계 = 0
        매출금액합계2 = 0
        매출원가합계 = 0
        매출원가합계2 = 0
        매출손익합계 = 0
        매출손익합계2 = 0
        AS선출고합계 = 0
    End Sub

End Class
