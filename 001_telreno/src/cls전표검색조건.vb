''' <summary>
''' Search conditions of the slip list (cls전표.loadSpread전표리스트) and the count it found.
''' 거래일자 is the start date; a year of 1 means no date condition.
''' </summary>
Public Class cls전표검색조건

    Public 거래일자 As Date
    Public 종료일자 As Date
    Public 전표종류 As String = ""
    Public 등록일자기준 As Boolean
    Public 수정일자기준 As Boolean

    Public 현금 As Boolean
    Public 은행 As Boolean
    Public 카드 As Boolean
    Public 어음 As Boolean
    Public 외상 As Boolean

    Public str검색어 As String = ""
    Public 검색어_공백분리 As Boolean
    Public 검색어_AND As Boolean
    Public 검색어_OR As Boolean
    Public strList검색어() As String
    Public 품목포함검색 As Boolean
    Public str영업담당자 As String = ""

    Public n전표개수 As Integer

End Class
