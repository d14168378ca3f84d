' Computes per-거래처코드 receivable and payable totals from TBLNAME_거래처원장 by building SQL text and
' running it through ODBC commands, with 자료종류 codes separating the row sets each query reads and
' writes. 일마감 rolls '0' rows into daily '2' rows, update현재외상잔액 sums '1' and '3' rows into a '4'
' snapshot for the current date, and update계정기초금액to기초잔액집계 copies '1' rows at the 기초 date into the
' account tables. get이월잔액기록_계산 refills TBLNAME_거래처외상잔액_계산용, which get외상잔액_계산 reads and
' write외상잔액_계산 adds to, so the refill has to run before those reads and increments. Most methods
' get their command through setodbcCmd and hand it back to resetodbcCmd on both the success and
' failure paths. Most methods wrap and rethrow errors, but the two 계산용 accessors show a MsgBox and
' return False instead.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls거래처원장

    '거래처별 잔액 계산, 최신 거래처_잔액 계산을 저장

    '외상잔액

    '계정과목

    '========================================================
    ' DB 관련 변수
    '========================================================

    '전담거래처에 대해서만 실행하는 것이 원칙
    Public Function get이월잔액(ByVal str거래처코드 As String, ByVal dt기준일자 As Date, ByRef 이월잔액 As cls누계금액) As Boolean

        Dim bReturn As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim cmd As String
        Dim odbcRd As OdbcDataReader

        ' Start of the period is January 1 of 기준일자's year, wrapped in DATE_QT; for a 기준일자 in year
        ' N it is N-01-01, so the sums never reach into an earlier year.
        Dim str기간시작 As String = DATE_QT & Format(dt기준일자.Year, "0000") & "-01" & "-01" & DATE_QT
        '이월내역만 존재
        '(기왕이면 전기이월 사용 필요)
        '매입, 매출은 없음

        Try
            Dim str날짜구분문자 As String = g_작업환경.str날짜구분문자

            ' On January 1 the query switches to <= and to 자료종류 = '1' only, so it returns the
            ' opening rows dated that very day. On any other day it uses strict < with 자료종류 <=
            ' '1', so for the 15th of March it sums '0' and '1' rows from January 1 through March
            ' 14.
            Dim strComparisonSign As String = " < "
            Dim b전기이월 As Boolean = False
            If dt기준일자.Month = 1 And dt기준일자.Day = 1 Then
                strComparisonSign = " <= "
                b전기이월 = True
            End If


            ' The same odbcCmd/odbcRd pair given here is later passed to resetodbcCmd, on the
            ' failure path inside Catch and on the normal path after End Try.
            setodbcCmd(odbcCmd, odbcRd)

            cmd = "select sum(외상매입차변) as 외상매입차변합계" & _
                        ",sum(외상매입대변) as 외상매입대변합계" & _
                        ", sum(외상매출차변) as 외상매출차변합계" & _
                        ", sum(외상매출대변) as 외상매출대변합계" & _
                        ", sum(카드외상매출차변) as 카드외상매출차변합계" & _
                        ", sum(카드외상매출대변) as 카드외상매출대변합계"
            ' Only 거래처코드 is bound as a parameter; the table name, dates and 자료종류 values are pasted
            ' into the SQL text.
            cmd = cmd & " from " & TBLNAME_거래처원장
            cmd = cmd & " where 거래처코드=?"
            If b전기이월 = True Then
                cmd = cmd & " and 자료종류 = '1'"
            Else
                cmd = cmd & " and 자료종류 <= '1'"
            End If

            cmd = cmd & " and 거래일자 >= " & str기간시작
            ' The end date comes from cls공통.getStrDate and is placed directly after the chosen
            ' comparison sign.
            cmd = cmd & " and 거래일자 " & strComparisonSign & cls공통.getStrDate(dt기준일자)
            cmd = cmd & " and 폐기여부 = 'N'"

            odbcCmd.CommandText = cmd
            ' Clearing first leaves exactly one bound value for the single ? in the statement,
            ' whatever the command held before; a Nothing code is sent as "".
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            odbcRd = odbcCmd.ExecuteReader()

            이월잔액.init()

            If odbcRd.HasRows = True Then
                odbcRd.Read()

                이월잔액.외상매입차변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매입차변합계")), "D")))
                이월잔액.외상매입대변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매입대변합계")), "D")))
                이월잔액.외상매출차변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매출차변합계")), "D")))
                이월잔액.외상매출대변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매출대변합계")), "D")))

                이월잔액.카드외상매출차변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드외상매출차변합계")), "D")))
                이월잔액.카드외상매출대변 = Convert.ToDouble(CDec(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드외상매출대변합계")), "D")))
            End If
            ' The reader is closed before calc잔액 runs, and calc잔액 is called only after all six
            ' totals are set, so anything it derives reflects this query's sums.
            odbcRd.Close()

            이월잔액.calc잔액()

        Catch exception As Exception
            ' Any failure is rethrown as a new Exception carrying the original ToString text, so
            ' callers see the message but not the original exception type.
            bReturn = False
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(exception.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bReturn

    End Function

    '거래처별 이월잔액 계산 - 계산용 테이블에 저장(삭제 후 점증)
    Public Function get이월잔액기록_계산(ByVal dt기준일자 As Date) As Boolean

        Dim bReturn As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim cmd As String
        Dim odbcRd As OdbcDataReader

        cmd = ""

        Dim b전기이월 As Boolean = False '기초잔액의 경우는
        'true인 전기이월을 찾는다. 기초잔액자료는 계산내역에 포함한
        '거래처별 잔액을 구하므로 전기이월이 존재하여야 한다.

        Dim str기간시작 As String = ""

        Try
            str기간시작 = DATE_QT & Format(dt기준일자.Year, "0000") & "-01" & "-01" & DATE_QT

            setodbcCmd(odbcCmd, odbcRd)
            ' Empties the whole calculation table, not just one customer, so after this call it
            ' holds only the totals of this run.
            odbcCmd.CommandText = "delete from " & TBLNAME_거래처외상잔액_계산용
            odbcCmd.ExecuteNonQuery()

            Dim strComparisonSign As String = " < "
            ' Same January 1 rule as get이월잔액: on that day only the opening '1' rows dated that day
            ' are summed, otherwise '0' and '1' rows before 기준일자.
            If dt기준일자.Month = 1 And dt기준일자.Day = 1 Then
                strComparisonSign = " <= "
                b전기이월 = True
            End If

            ' The insert column list and the select list follow the same order (매출 pair, 매입 pair,
            ' 카드 pair), and the values are matched by position, so changing one list without the
            ' other would store sums in the wrong columns.
            cmd = "insert into " & TBLNAME_거래처외상잔액_계산용 & " (거래처코드, 외상매출차변누계, 외상매출대변누계, 외상매입차변누계, 외상매입대변누계" & _
                    "   , 카드외상매출차변누계, 카드외상매출대변누계)" & _
                    " select 거래처코드, sum(외상매출차변) as 외상매출차변누계, sum(외상매출대변) as 외상매출대변누계" & _
                    ", sum(외상매입차변) as 외상매입차변누계, sum(외상매입대변) as 외상매입대변누계" & _
                    ", sum(카드외상매출차변) as 카드외상매출차변누계, sum(카드외상매출대변) as 카드외상매출대변누계" & _
                    " from " & TBLNAME_거래처원장 & _
                    " where "

            If b전기이월 = True Then
                cmd = cmd & "   자료종류 = '1'"
            Else
                cmd = cmd & "   자료종류 <= '1'"
            End If

            ' Here the end date is built from DATE_QT and ToShortDateString, so its text follows
            ' the current culture's short date format, unlike the getStrDate form used in get이월잔액.
            cmd = cmd & " and 거래일자 >= " & str기간시작 & _
                        " and 거래일자 " & strComparisonSign & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & _
                        " and 폐기여부 = 'N'"
            ' Grouping gives one row per 거래처코드 that has matching ledger rows; customers with no
            ' rows get no entry, which get외상잔액_계산 then reads as no row.
            cmd = cmd & " group by 거래처코드"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

        Catch exception As Exception
            resetodbcCmd(odbcCmd, odbcRd)
            bReturn = False
            Throw New Exception(exception.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bReturn

    End Function

    '외상잔액_계산 : 계산용 테이블로부터 계정과목 거래처별로 계산된 금액의 누계를 가져온다.
    Public Function get외상잔액_계산(ByVal str거래처코드 As String, ByRef d외상매입잔액 As Double, ByRef d외상매출잔액 As Double, ByRef d카드외상매출잔액 As Double) As Boolean

        Dim bReturn As Boolean = True

        Dim odbcComm As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim 누계금액 As New cls누계금액

        Try
            ' The command is created on g_odbcConnection and attached to g_odbcTrans, so it runs
            ' inside the shared transaction and sees rows written earlier in it by write외상잔액_계산 or
            ' get이월잔액기록_계산.
            odbcComm = g_odbcConnection.CreateCommand()
            odbcComm.Transaction = g_odbcTrans

            odbcComm.CommandText = "select * from " & TBLNAME_거래처외상잔액_계산용 & " where 거래처코드=?"
            odbcComm.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            odbcRd = odbcComm.ExecuteReader()

            누계금액.init()

            ' Only the first row for the code is read; with no row the totals stay as init left
            ' them, and calc잔액 still runs on those.
            If odbcRd.HasRows Then
                odbcRd.Read()
                With 누계금액
                    .외상매입차변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매입차변누계")), "D"))
                    .외상매입대변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매입대변누계")), "D"))
                    .외상매출차변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매출차변누계")), "D"))
                    .외상매출대변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매출대변누계")), "D"))
                    .카드외상매출차변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드외상매출차변누계")), "D"))
                    .카드외상매출대변 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("카드외상매출대변누계")), "D"))
                End With
            End If
            odbcRd.Close()

            odbcComm.Dispose()

            누계금액.calc잔액()

            ' Only the three derived balances leave the method through ByRef; the six debit and
            ' credit totals stay inside 누계금액.
            d외상매입잔액 = 누계금액.외상매입잔액
            d외상매출잔액 = 누계금액.외상매출잔액
            d카드외상매출잔액 = 누계금액.카드외상매출잔액

        Catch exception As Exception
            bReturn = False
            ' Failures are shown to the user and reported by a False return instead of being
            ' thrown, and the ByRef outputs are then left as they were before the failing step.
            MsgBox(exception.ToString, MsgBoxStyle.Critical)
        End Try

        ' This cleanup also covers a failure between ExecuteReader and Close, where the reader
        ' would otherwise stay open on the shared connection.
        If Not odbcRd Is Nothing Then
            If odbcRd.IsClosed = False Then odbcRd.Close()
        End If
        odbcRd = Nothing
        odbcComm = Nothing

        Return bReturn

    End Function

    '외상금액계산_계산 : 계산용 테이블로부터 계정과목 거래처별로 계산된 금액의 누계를 가져온다.
    Public Function write외상잔액_계산(ByVal str거래처코드 As String, ByVal d외상매입차변 As Double, ByVal d외상매입대변 As Double, _
                ByVal d외상매출차변 As Double, ByVal d외상매출대변 As Double, _
                ByVal d카드외상매출차변 As Double, ByVal d카드외상매출대변 As Double) As Boolean

        Dim bReturn As Boolean = True

        Dim odbcComm As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim bInsert As Boolean

        Try
            bInsert = True
            odbcComm = g_odbcConnection.CreateCommand()
            odbcComm.Transaction = g_odbcTrans

            ' The existence check chooses between the two statements: a new code is inserted with
            ' the given amounts as its starting totals, and an existing code has the amounts
            ' added. For example, 외상매출차변누계 100 plus d외상매출차변 30 becomes 130.
            odbcComm.CommandText = "SELECT 거래처코드 FROM " & TBLNAME_거래처외상잔액_계산용 & " WHERE 거래처코드=?"
            odbcComm.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))
            odbcRd = odbcComm.ExecuteReader
            If odbcRd.HasRows Then bInsert = False
            odbcRd.Close()

            If bInsert Then
                ' The 거래처코드 parameter added for the SELECT is still on the command and fills the
                ' single ? here. Amounts are pasted as text in 매출, 매입, 카드 order, which is not the
                ' order of the method's parameters.
                odbcComm.CommandText = "INSERT INTO " & TBLNAME_거래처외상잔액_계산용 & "(거래처코드, 외상매출차변누계, 외상매출대변누계, 외상매입차변누계, 외상매입대변누계" & _
                                        ", 카드외상매출차변누계, 카드외상매출대변누계)" & _
                                        "VALUES (?," & d외상매출차변 & "," & d외상매출대변 & "," & d외상매입차변 & _
                                        "," & d외상매입대변 & "," & d카드외상매출차변 & "," & d카드외상매출대변 & ")"
            Else
                odbcComm.CommandText = "update " & TBLNAME_거래처외상잔액_계산용 & _
                                    " set 외상매입차변누계 = 외상매입차변누계 + " & d외상매입차변 & _
                                    ", 외상매입대변누계 = 외상매입대변누계 + " & d외상매입대변 & _
                                    ", 외상매출차변누계 = 외상매출차변누계 + " & d외상매출차변 & _
                                    ", 외상매출대변누계 = 외상매출대변누계 + " & d외상매출대변 & _
                                    ", 카드외상매출차변누계 = 카드외상매출차변누계 + " & d카드외상매출차변 & _
                                    ", 카드외상매출대변누계 = 카드외상매출대변누계 + " & d카드외상매출대변 & _
                                    " where 거래처코드=?"
            End If
            ' One ExecuteNonQuery runs whichever statement was chosen, INSERT or UPDATE, under
            ' g_odbcTrans.
            odbcComm.ExecuteNonQuery()

            odbcComm.Dispose()

        Catch exception As Exception
            bReturn = False
            MsgBox(exception.ToString, MsgBoxStyle.Critical)
        End Try

        odbcComm = Nothing

        Return bReturn

    End Function

    ''' <summary>
    ''' 기초잔액 작업에서 기초잔액을 계산용 테이블에 입력하기 전에 기초일자(년말자료)에 
    ''' 해당하는 계정과목별 거래처별 금액의 합계를 먼저 구하여 계산용 테이블에 입력한다.
    ''' 
    ''' 거래처별 원장테이블은 과거 사용자 실수에 따른 값을 삭제 후 다시 입력하므로
    ''' 다른 테이블과는 다르게 합계금액 산출이 용이하지 않다.
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <param name="bTrans실행"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function update계정기초금액to기초잔액집계(ByVal scrid As String, _
                    Optional ByVal bTrans실행 As Boolean = False) As Boolean

        Dim bReturn As Boolean = True

        Dim nErrRetryCount As Integer = 0
        Dim bTrans As Boolean = False
        Dim cmd As String
        ' str기초일자 goes into the SQL text as returned, with no DATE_QT added in this method.
        Dim str기초일자 As String = cls기준일자종류.get기초일자

100:    Try
            ' Only with bTrans실행 does this method begin and commit its own transaction around the
            ' six statements; bTrans records that, so rollback is attempted only for a transaction
            ' begun here.
            If bTrans실행 Then
                beginTrans()
                bTrans = True
            End If

            ' odbcCmd and odbcRd are declared outside this method, so this method works on that
            ' shared pair rather than on locals.
            setodbcCmd(odbcCmd, odbcRd)

            ' The '1' rows for both account codes on the 기초 date are deleted before being rebuilt,
            ' so rerunning the method replaces the totals instead of doubling them.
            cmd = "delete from " & cls계정일계.TBLNAME_계정일계 & _
                    " where 거래일자=" & str기초일자 & _
                    " and 자료종류='1'" & _
                    " and (계정코드='" & cls계정코드.외상매출금 & "' OR 계정코드='" & cls계정코드.외상매입금 & "')"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            ' Writes one summary row for 외상매출금 that joins ordinary and card amounts, with each
            ' null taken as 0. For example, 차변 500 and 카드차변 200 against 대변 300 gives 차변금액 700,
            ' 대변금액 300 and 잔액 400.
            cmd = " insert into " & cls계정일계.TBLNAME_계정일계 & _
                            " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" & _
                            " select '" & cls계정코드.외상매출금 & "'" & _
                            ", " & str기초일자 & " " & _
                            ", '1' " & _
                            ", sum(case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) as 차변금액" & _
                            ", sum(case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end) as 대변금액" & _
                            ", sum((case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) " & _
                            "       - (case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end)) as 잔액" & _
                            " from " & TBLNAME_거래처원장 & _
                            " where " & _
                            "   자료종류 = '1'" & _
                            " and 거래일자 = " & str기초일자 & _
                            " and ( 외상매출차변 <> 0 or 외상매출대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 )"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            ' For 외상매입금 the 잔액 is 대변 minus 차변, the opposite sign to 외상매출금; 대변 800 and 차변 300 give
            ' 잔액 500.
            cmd = " insert into " & cls계정일계.TBLNAME_계정일계 & _
                            " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" & _
                            " select '" & cls계정코드.외상매입금 & "' AS 계정코드" & _
                            ", " & str기초일자 & " AS 거래일자" & _
                            ", '1' AS 자료종류" & _
                            ", sum(case when 외상매입차변 is null then 0 else 외상매입차변 end) as 차변금액" & _
                            ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end) as 대변금액" & _
                            ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end " & _
                            "       - case when 외상매입차변 is null then 0 else 외상매입차변 end) as 잔액" & _
                            " from " & TBLNAME_거래처원장 & _
                            " where " & _
                            "     자료종류 = '1'" & _
                            " and 거래일자 = " & str기초일자 & _
                            " and (외상매입차변 <> 0 or 외상매입대변 <> 0)"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()


            ' Per-customer account-ledger rows are also cleared before re-insert, for the same
            ' rerun reason as the 계정일계 delete above.
            cmd = "delete from " & cls계정원장.TBLNAME_계정원장 & _
                    " where 거래일자=" & str기초일자 & _
                    " and 자료종류='1'" & _
                    " and (계정코드='" & cls계정코드.외상매입금 & "' OR 계정코드='" & cls계정코드.외상매출금 & "')"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()


            ' No grouping here: each qualifying ledger row becomes one 계정원장 row for its 거래처코드, and
            ' no 잔액 column is written.
            cmd = " insert into " & cls계정원장.TBLNAME_계정원장 & _
                                        " (계정코드, 거래처코드, 거래일자, 자료종류, 차변금액, 대변금액)" & _
                                        " select '" & cls계정코드.외상매출금 & "' AS 계정코드" & _
                                        ", 거래처코드" & _
                                        ", " & str기초일자 & " AS 거래일자" & _
                                        ", '1' AS 자료종류" & _
                                        ", (case when 외상매출차변 is null then 0 else 외상매출차변 end + case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end) as 차변금액" & _
                                        ", (case when 외상매출대변 is null then 0 else 외상매출대변 end + case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end) as 대변금액" & _
                                        " from " & TBLNAME_거래처원장 & _
                                        " where " & _
                                        "     자료종류 = '1'" & _
                                        " and 거래일자 = " & str기초일자 & _
                                        " and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 )"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            cmd = " insert into " & cls계정원장.TBLNAME_계정원장 & _
                                            " (계정코드, 거래처코드, 거래일자, 자료종류, 차변금액, 대변금액)" & _
                                            " select '" & cls계정코드.외상매입금 & "' AS 계정코드" & _
                                            ", 거래처코드" & _
                                            ", " & str기초일자 & " AS 거래일자" & _
                                            ", '1' AS 자료종류" & _
                                            ", (case when 외상매입차변 is null then 0 else 외상매입차변 end) as 차변금액" & _
                                            ", (case when 외상매입대변 is null then 0 else 외상매입대변 end) as 대변금액" & _
                                            " from " & TBLNAME_거래처원장 & _
                                            " where " & _
                                            "     자료종류 = '1'" & _
                                            " and 거래일자 = " & str기초일자 & _
                                            " and (외상매입차변 <> 0 or 외상매입대변 <> 0)"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            ' The commit result becomes the return value, so a failed commit makes the method
            ' return False.
            If bTrans Then bReturn = commitTrans()

        Catch ex As Odbc.OdbcException
            resetodbcCmd(odbcCmd, odbcRd)
            bReturn = False
            If bTrans Then rollbackTrans()
            bTrans = False

            nErrRetryCount += 1

            If nErrRetryCount > 3 Then
                Throw New Exception(ex.ToString)
            Else
                If checkDB도소매관리(scrid) = False Then Exit Try

                ' Catch has already set bReturn to False, so it is reset before jumping back;
                ' otherwise a later successful attempt would still report failure.
                bReturn = True
                GoTo 100
            End If

        Catch ex As Exception
            bReturn = False
            resetodbcCmd(odbcCmd, odbcRd)
            If bTrans Then rollbackTrans()
            bTrans = False
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        ' bTrans is cleared in both Catch blocks, so this rollback only runs after a commitTrans
        ' that returned False while bTrans was still True.
        If bTrans And (bReturn = False) Then rollbackTrans()

        Return bReturn

    End Function

    ''' <summary>
    '''  거래처원장 테이블에서 현재외상금액 데이터를 가져와 요약테이블인 거래처_잔액에 입력한다.
    '''  거래처_잔액: 갱신날짜별 거래처별 외상.매출금액 정보를 담아두는 요약테이블
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function update현재외상잔액(ByVal scrid As String) As Boolean

        Dim bReturn As Boolean = True

        Dim cmd As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        ' Both dates come from cls기준일자종류 and are wrapped in DATE_QT here, before being pasted into
        ' the SQL text.
        Dim str기초일자 As String = DATE_QT & cls기준일자종류.기초 & DATE_QT
        Dim str현재일자 As String = DATE_QT & cls기준일자종류.현재 & DATE_QT
        Dim str작업명 As String = "현외상잔액 갱신 작업에"

        Try
            setodbcCmd(odbcCmd, odbcRd)

            ' 1800 seconds, because the insert below scans and groups the whole ledger table from
            ' the 기초 date up to today.
            odbcCmd.CommandTimeout = 1800

            ' Only the '4' snapshot dated 현재 is removed, so rerunning on the same day replaces it,
            ' while snapshots of other dates remain.
            cmd = "delete from " & TBLNAME_거래처원장

            cmd = cmd & " where "
            cmd = cmd & "     자료종류='4'"
            cmd = cmd & " and 거래일자=" & str현재일자
            '자료종류 = '4' 인 데이터를 갱신시점별로 추가하는 방법입니다.

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            cmd = "insert into " & TBLNAME_거래처원장

            cmd = cmd & " (거래처코드, 거래일자,자료종류,매입금액, 매출금액" & _
                "   , 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변" & _
                "   , 카드외상매출차변, 카드외상매출대변)"

            ' Each customer gets one '4' row dated 현재 with 매입금액 and 매출금액 set to 0 and the six
            ' receivable and payable columns summed; the insert and select lists match by
            ' position.
            cmd = cmd & " select 거래처코드, " & str현재일자 & ",'4'"
            cmd = cmd & ", 0, 0"

            cmd = cmd & ", sum(외상매출차변)"
            cmd = cmd & ", sum(외상매출대변)"
            cmd = cmd & ", sum(외상매입차변)"
            cmd = cmd & ", sum(외상매입대변)"

            cmd = cmd & ", sum(카드외상매출차변)"
            cmd = cmd & ", sum(카드외상매출대변)"

            cmd = cmd & " from " & TBLNAME_거래처원장
            cmd = cmd & " where "

            ' The sum takes the '1' rows dated exactly 기초 plus the '3' rows from 기초 through 현재,
            ' each kept only if at least one of the six amounts is non-zero. A row whose amounts
            ' are all null fails every <> 0 test and is skipped. This query has no 폐기여부 filter.
            cmd = cmd & " (자료종류 = '1'"
            cmd = cmd & "    And 거래일자 = " & str기초일자
            cmd = cmd & "    and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"
            cmd = cmd & " )"

            cmd = cmd & " or (자료종류 = '3'"
            cmd = cmd & "    and 거래일자 >= " & str기초일자
            cmd = cmd & "    and 거래일자 <= " & str현재일자
            cmd = cmd & "    and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)"
            cmd = cmd & " )"
            cmd = cmd & " group by 거래처코드"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            str작업명 = str작업명 & " 성공하였습니다."
        Catch exception As Exception
            resetodbcCmd(odbcCmd, odbcRd)
            str작업명 = str작업명 & " 실패하였습니다."
            bReturn = False
            Throw New Exception(exception.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bReturn

    End Function


    ''' <summary>
    ''' 기초파일에서 옮겨오는 자료(거래처원장테이블)의 금액부분이 NULL을 가지는 경우 0 으로 변환
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <param name="dt시작일자"></param>
    ''' <param name="dt종료일자"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NULL검사및갱신(ByVal scrid As String, _
                                ByVal dt시작일자 As Date, _
                                ByVal dt종료일자 As Date) As Boolean

        ' bReturn becomes True only after the update succeeds; any failure is rethrown instead of
        ' returned.
        Dim bReturn As Boolean = False

        Dim cmd As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        ' Both range ends use ToShortDateString, so the literal follows the current culture's
        ' short date format.
        Dim str시작일자 As String = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
        Dim str종료일자 As String = DATE_QT & dt종료일자.ToShortDateString & DATE_QT


        Try
            setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandTimeout = 1800

            ' Each of the eight amount columns is set to 0 when it is null and otherwise left as
            ' it was. The WHERE clause limits the update to rows in the date range that have at
            ' least one null, of every 자료종류.
            cmd = "update " & TBLNAME_거래처원장
            cmd = cmd & " set 매입금액 = case when 매입금액 is null then 0 else 매입금액 end"
            cmd = cmd & "    , 매출금액 = case when 매출금액 is null then 0 else 매출금액 end"
            cmd = cmd & "    , 외상매출차변 = case when 외상매출차변 is null then 0 else 외상매출차변 end"
            cmd = cmd & "    , 외상매출대변 = case when 외상매출대변 is null then 0 else 외상매출대변 end"
            cmd = cmd & "    , 외상매입차변 = case when 외상매입차변 is null then 0 else 외상매입차변 end"
            cmd = cmd & "    , 외상매입대변 = case when 외상매입대변 is null then 0 else 외상매입대변 end"
            cmd = cmd & "    , 카드외상매출차변 = case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end"
            cmd = cmd & "    , 카드외상매출대변 = case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end"

            cmd = cmd & " where 거래일자 >= " & str시작일자
            cmd = cmd & " and 거래일자 <= " & str종료일자
            cmd = cmd & " and (매입금액 is null or 매출금액 is null"
            cmd = cmd & "    or 외상매출차변 is null or 외상매출대변 is null"
            cmd = cmd & "    or 외상매입차변 is null or 외상매입대변 is null"
            cmd = cmd & "    or 카드외상매출차변 is null or 카드외상매출대변 is null"
            cmd = cmd & " )"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            bReturn = True

        Catch exception As Exception
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(exception.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bReturn

    End Function

    ''' <summary>
    ''' 선택기간 동안 입력된 거래처별로 계정과목별 차변금액, 대변금액, 잔액을 집계하여 거래처원장 테이블에 입력
    ''' 거래처원장 테이블에 입력
    ''' </summary>
    ''' <param name="scrid"></param>
    ''' <param name="dt시작일자"></param>
    ''' <param name="dt종료일자"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 일마감(ByVal scrid As String, _
                                ByVal dt시작일자 As Date, _
                                ByVal dt종료일자 As Date) As Boolean

        Dim bReturn As Boolean = False

        Dim cmd As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim str시작일자 As String = DATE_QT & dt시작일자.ToShortDateString & DATE_QT
        Dim str종료일자 As String = DATE_QT & dt종료일자.ToShortDateString & DATE_QT


        Try
            setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandTimeout = 1800

            ' The '2' rows inside the range are deleted before being regenerated, so closing the
            ' same period again replaces its daily rows instead of adding to them.
            cmd = "delete from " & TBLNAME_거래처원장

            cmd = cmd & " where "
            cmd = cmd & "     자료종류 = '2'"
            cmd = cmd & " and 거래일자 >= " & str시작일자
            cmd = cmd & " and 거래일자 <= " & str종료일자
            '자료종류 = '2' 인 데이터를 갱신시점별로 추가하는 방법입니다.

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            cmd = "insert into " & TBLNAME_거래처원장

            cmd = cmd & " (거래일자,자료종류,거래처코드, 매입금액, 매출금액" & _
                    "   , 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변" & _
                    "   , 카드외상매출차변, 카드외상매출대변)"

            ' '0' rows that are not discarded (폐기여부 'N') are grouped by date and customer, with
            ' nulls counted as 0. For example, two rows for one customer on one day with 매출금액 100
            ' and 250 become a single '2' row with 350.
            cmd = cmd & " select 거래일자, '2',거래처코드"
            cmd = cmd & ", sum(case when 매입금액 is null then 0 else 매입금액 end)"
            cmd = cmd & ", sum(case when 매출금액 is null then 0 else 매출금액 end)"
            cmd = cmd & ", sum(case when 외상매출차변 is null then 0 else 외상매출차변 end)"
            cmd = cmd & ", sum(case when 외상매출대변 is null then 0 else 외상매출대변 end)"
            cmd = cmd & ", sum(case when 외상매입차변 is null then 0 else 외상매입차변 end)"
            cmd = cmd & ", sum(case when 외상매입대변 is null then 0 else 외상매입대변 end)"
            cmd = cmd & ", sum(case when 카드외상매출차변 is null then 0 else 카드외상매출차변 end)"
            cmd = cmd & ", sum(case when 카드외상매출대변 is null then 0 else 카드외상매출대변 end)"

            cmd = cmd & " from " & TBLNAME_거래처원장
            cmd = cmd & " where "
            cmd = cmd & "     자료종류 = '0'"
            cmd = cmd & " and 거래일자 >= " & str시작일자
            cmd = cmd & " and 거래일자 <=" & str종료일자
            cmd = cmd & " and 폐기여부 = 'N'"
            cmd = cmd & " group by 거래일자, 거래처코드"

            odbcCmd.CommandText = cmd
            odbcCmd.ExecuteNonQuery()

            ' Reached only when both the delete and the insert succeeded; before that bReturn is
            ' still False.
            bReturn = True

        Catch exception As Exception
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(exception.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bReturn

    End Function


End Class
