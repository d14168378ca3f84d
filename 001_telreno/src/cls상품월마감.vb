Imports System.Data.Odbc

''' <summary>
''' Monthly product totals (상품월마감): per product, dated at the month end, the month's net
''' quantity (in: 매입, 재고조정; out: 매출, AS선출고), its purchase and sale amounts, and the stock
''' at the month end counted from 1 January (opening rows included).
''' </summary>
Public Class cls상품월마감

    Public Shared TBLNAME_상품월마감 As String = "상품월마감"

    ''' <summary>
    ''' Rebuilds the month of dt처리연월 from the 매입매출장 trade rows. It runs on the shared
    ''' connection, inside the caller's transaction when one is open; errors are shown and give False.
    ''' </summary>
    Public Function 월마감(ByVal scrid As String, ByVal dt처리연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False
        Dim dt시작일 As New Date(dt처리연월.Year, dt처리연월.Month, 1)
        Dim dt마감일 As Date = dt시작일.AddMonths(1).AddDays(-1)

        Try
            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "상품 월마감 중..."
                sb1.Refresh()
            End If

            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "DELETE FROM " & TBLNAME_상품월마감 & " WHERE 거래일자=?"
            cmd.Parameters.AddWithValue("?", dt마감일)
            cmd.ExecuteNonQuery()

            Dim str입고 As String = "(전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "')"
            Dim str출고 As String = "(전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            Dim str수량 As String = "(CASE WHEN 자료종류='1' THEN 수량 WHEN " & str입고 & " THEN 수량 WHEN " & str출고 & " THEN -수량 ELSE 0 END)"
            Dim str당월 As String = "자료종류='0' AND 거래일자>=?"
            cmd.CommandText = "INSERT INTO " & TBLNAME_상품월마감 & " (거래일자, 상품코드, 수량, 매입금액, 매출금액, 현재고, 폐기여부)" _
                            & " SELECT ?, 상품코드" _
                            & ", SUM(CASE WHEN " & str당월 & " THEN " & str수량 & " ELSE 0 END)" _
                            & ", SUM(CASE WHEN " & str당월 & " AND " & str입고 & " THEN 합계금액 ELSE 0 END)" _
                            & ", SUM(CASE WHEN " & str당월 & " AND " & str출고 & " THEN 합계금액 ELSE 0 END)" _
                            & ", SUM(" & str수량 & "), 'N'" _
                            & " FROM " & cls매입매출장.TBLNAME_매입매출장 _
                            & " WHERE 자료종류<='1' AND 폐기여부='N' AND 거래일자>=? AND 거래일자<=?" _
                            & " GROUP BY 상품코드"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", dt마감일)
            cmd.Parameters.AddWithValue("?", dt시작일)
            cmd.Parameters.AddWithValue("?", dt시작일)
            cmd.Parameters.AddWithValue("?", dt시작일)
            cmd.Parameters.AddWithValue("?", New Date(dt처리연월.Year, 1, 1))
            cmd.Parameters.AddWithValue("?", dt마감일)
            cmd.ExecuteNonQuery()

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
