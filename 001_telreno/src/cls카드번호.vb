''' <summary>
''' Splits a card string on "=" and returns one field by its index (0 to 3), through a shared lookup
''' with one getter per field. A second class holds the card-history search criteria together with a
''' count and three amounts, which initResult sets back to zero.
''' </summary>
Public Class cls카드번호
    Public 카드구분 As String
    Public 카드번호 As String
    Public 카드명 As String
    Public 거래은행명 As String
    Public Const n카드구분 As Integer = 0
    Public Const n카드번호 As Integer = 1
    Public Const n카드명 As Integer = 2
    Public Const n거래은행명 As Integer = 3

    Public Shared Function get카드구분(ByVal strVal As String) As String
        Return getValue(strVal, n카드구분)
    End Function

    Public Shared Function get카드번호(ByVal strVal As String) As String
        Return getValue(strVal, n카드번호)
    End Function

    Public Shared Function get카드명(ByVal strVal As String) As String
        Return getValue(strVal, n카드명)
    End Function

    Public Shared Function get거래은행명(ByVal strVal As String) As String
        Return getValue(strVal, n거래은행명)
    End Function

    ''' <summary>
    ''' Trims the whole string but not each field, splits it on "=" and returns the field at nIndex.
    ''' For " a=b=c " index 2 gives "c", and index 3 gives "" because the upper bound is 2. A blank
    ''' or empty input stays "" and is never split. Any exception is logged through cls작업이벤트 and
    ''' also gives "".
    ''' </summary>
    Public Shared Function getValue(ByVal str카드번호 As String, ByVal nIndex As Integer) As String
        Dim arr As String(), strRet As String
        Try
            strRet = Trim(str카드번호)
            If strRet <> "" Then
                arr = strRet.Split("="c)
                ' UBound is the last index, so a string with k separators serves indexes 0 to k.
                If UBound(arr) >= nIndex Then
                    strRet = arr(nIndex)
                Else
                    strRet = ""
                End If
            End If
        Catch ex As Exception
            strRet = ""
            Call cls작업이벤트.write레코드("", g_작업환경.작업자아이디, ex.ToString, "함수처리", "4", 0)
        End Try
        Return strRet
    End Function
End Class

Public Class cls카드내역검색조건
    Public b당일입금 As Boolean
    Public 카드구분 As String
    Public 카드번호 As String
    Public 시작일자 As Date
    Public 종료일자 As Date
    Public 검색어 As String

    Public n자료개수 As Integer
    Public d미입금액 As Double
    Public d입금액 As Double
    Public d실입금액 As Double

    ''' <summary>
    ''' Zeroes only the result fields. The search criteria fields keep their values, so the same
    ''' object can be reused for another search.
    ''' </summary>
    Public Sub initResult()
        n자료개수 = 0
        d미입금액 = 0.0
        d입금액 = 0.0
        d실입금액 = 0.0
    End Sub
End Class
