' Recomputes the month-end customer ledger totals for the month containing the given date. It
' deletes that month's summary rows (type '3', dated on the last day), then inserts one row per
' customer code. Each row sums the month's type '0' detail rows that are not marked discarded.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Partial Public Class cls거래처원장
	
    Public Function 월마감(ByVal scrid As String, ByVal dt시작연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        월마감 = False
        Dim RS As OdbcDataReader = Nothing
        Dim CMD As OdbcCommand = Nothing
        Try
            Dim db시작일 As Date
            Dim db종료일 As Date
            Dim 연도 As Integer
            Dim 월 As Integer
			Dim SQL As String
            연도 = dt시작연월.Year
            월 = dt시작연월.Month
            ' Only the input's year and month are used, so a date in February of a leap year gives
            ' the 1st through the 29th.
            db시작일 = Date.Parse(Format(연도, "0000") & "-" & Format(월, "00") & "-" & "01")
            db종료일 = Date.Parse(Format(연도, "0000") & "-" & Format(월, "00") & "-" & Format(DateTime.DaysInMonth(연도, 월), "00"))
			DbManager.setodbcCmd(CMD, RS)
			cls공통.setTextSB(sb1, "거래처원장 월계 삭제 중...")
			' Deleting first means re-closing a month replaces its summary rows instead of
			' duplicating them.
			SQL = "delete from " & TBLNAME_거래처원장
			SQL = SQL & " where " & ""
			SQL = SQL & "     자료종류='3'"
			SQL = SQL & " and 거래일자=" & DbManager.DATE_QT & db종료일.ToShortDateString & DbManager.DATE_QT
			CMD.CommandText = SQL
			CMD.ExecuteNonQuery
			cls공통.setTextSB(sb1, "거래처원장 월계 집계 중...")
			SQL = "insert into " & TBLNAME_거래처원장 
            SQL = SQL & " (거래일자,자료종류,거래처코드, 매입금액, 매출금액, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
            SQL = SQL & "   , 카드외상매출차변, 카드외상매출대변)"
            ' The summary rows are dated the month's last day, the same key the delete matches.
            SQL = SQL & " (select " & DbManager.DATE_QT & db종료일.ToShortDateString & DbManager.DATE_QT
			SQL = SQL & ",'3'"
			SQL = SQL & ", 거래처코드"
			SQL = SQL & ", sum(매입금액), sum(매출금액)"
			SQL = SQL & ", sum(외상매출차변), sum(외상매출대변)"
			SQL = SQL & ", sum(외상매입차변), sum(외상매입대변)"
			SQL = SQL & ", sum(카드외상매출차변), sum(카드외상매출대변)"
			SQL = SQL & " from " & TBLNAME_거래처원장
			SQL = SQL & " where " & ""
			SQL = SQL & "     자료종류 ='0'"
			SQL = SQL & " and 거래일자 >= " & DbManager.DATE_QT & db시작일.ToShortDateString & DbManager.DATE_QT
            SQL = SQL & " and 거래일자 <=" & DbManager.DATE_QT & db종료일.ToShortDateString & DbManager.DATE_QT
            SQL = SQL & " and 폐기여부 = 'N'"
			SQL = SQL & " group by " & "거래처코드"
			SQL = SQL & ")" 
			CMD.CommandText = SQL
			CMD.ExecuteNonQuery
			cls공통.setTextSB(sb1, "")
			월마감 = True
        Catch ex As Exception
            ' On failure the command is released before the error is rethrown with its full text.
            DbManager.resetodbcCmd(CMD, RS)
            Throw New Exception(ex.ToString)
        End Try
        DbManager.resetodbcCmd(CMD, RS)
    End Function
End Class
