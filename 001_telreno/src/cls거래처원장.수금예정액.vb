' Adds ledger queries to cls거래처원장. get수금예정액 splits a customer's ledger at a credit cutoff date,
' which is the reference date minus the customer's credit days, falling back to a caller default.
' It returns the outstanding credit balance up to the cutoff and the net receipts after it.
' write잔액확인여부 and get잔액확인여부 save and read a balance-confirmation flag. The flag is stored in the
' 계정코드 column of a special ledger row, keyed by customer, date and the 자료종류 value from
' cls자료종류.get잔액확인여부.
Imports System.Data.Odbc
Partial Public Class cls거래처원장

    '수금예정액 구하기
    '해당거래처의 여신일수를 거래일에 더해서 수금예정액을계산하고
    '입금액 : 여신기준수금일자가 지난 뒤에 입금된 금액
    '외상잔액 : 여신기준수금일자가 되도록 수금되어야할 금액
    '예시 : 오늘이 10일 여신일수가 -30이면 오늘을 기준으로 30일전 전까지의 미수금이 수금예정액이 되고
    '       오늘이 10일 여신일수가 30이면 오늘을 기준으로 30일후 부터의 미수금이 수금예정액이 된다.

    Public Function get수금예정액(ByVal str거래처코드 As String, ByVal dt기준일자 As Date, ByVal n여신한도일수 As Integer, ByRef 수금예정액 As cls수금예정액) As Boolean
        get수금예정액 = False

        Dim objCmd As OdbcCommand
        Dim objRead As OdbcDataReader

        Dim strSql As String
        ' Start of the reference date's year, used as the lower bound of the balance sum only.
        Dim str올해시작날짜 As String = DbManager.DATE_QT & Format(dt기준일자.Year(), "0000") & "-01-01" & DbManager.DATE_QT
        Dim str거래일자기준일자 As String
        Dim str입금기준일자 As String = ""

        Dim dbl외상잔액 As Double
        Dim dbl입금액 As Double
        ' Computed from the caller's default days alone, never from the customer's own setting; it
        ' bounds the receipts query below.
        Dim dt여신일수 As Date = dt기준일자.Subtract(New TimeSpan(n여신한도일수, 0, 0, 0))                    '기준일에서 여신한도일수를 뺀다
        str입금기준일자 = DbManager.DATE_QT & dt여신일수.ToShortDateString & DbManager.DATE_QT

        Try
            수금예정액.외상잔액 = 0
            수금예정액.입금액 = 0

            DbManager.setodbcCmd(objCmd, objRead)

            ' Builds the per-row cutoff in SQL. A nonzero b.여신일수 wins, and 0 or null falls back to
            ' n여신한도일수. For example, with 30 days the cutoff is the reference date minus 30,
            ' because MySQL subdate subtracts the count while the other dialect passes the negated
            ' count to dateadd.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str거래일자기준일자 = "subdate(" & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT
                str거래일자기준일자 = str거래일자기준일자 & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & n여신한도일수 & " else b.여신일수 end )"
            Else
                str거래일자기준일자 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & n여신한도일수 & ") else -b.여신일수 end"
                str거래일자기준일자 = str거래일자기준일자 & ", " & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT & ")"
            End If

            '여신기준일 외상잔액 구하기
            strSql = ""
            strSql = strSql & "select "
            ' Net receivable per row is sales debit minus sales credit, less purchases owed
            ' (credit minus debit), counted only for rows dated on or before the cutoff.
            strSql = strSql & " sum(case when a.거래일자 <= " & str거래일자기준일자
            strSql = strSql & " then " _
                            & " (a.외상매출차변-a.외상매출대변)-(a.외상매입대변-a.외상매입차변) else 0 end) as 여신기준일외상잔액"

            strSql = strSql & " from " & TBLNAME_거래처원장 & " a"
            ' A left join keeps ledger rows for customers with no credit row; b.여신일수 is then null
            ' and the default day count applies.
            strSql = strSql & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"

            strSql = strSql & " where "
            strSql = strSql & "     a.거래처코드=?"
            strSql = strSql & " and a.자료종류 <= '1'"  '출금세액포함, 거래원장
            strSql = strSql & " and a.거래일자 >= " & str올해시작날짜
            strSql = strSql & " and a.거래일자 <= " & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT
            strSql = strSql & " and a.폐기여부 = 'N'"                       '폐기된 데이타는 제외
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            objRead = objCmd.ExecuteReader()
            ' An aggregate without GROUP BY always returns one row; a null sum is passed to
            ' cls공통.checknull with the "D" type.
            If objRead.HasRows() Then
                objRead.Read()
                dbl외상잔액 = CDbl(cls공통.checknull(objRead("여신기준일외상잔액"), "D"))
            End If
            objRead.Close()

            ' The same cutoff expression is rebuilt for the receipts query.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                str거래일자기준일자 = "subdate(" & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT
                str거래일자기준일자 = str거래일자기준일자 & ", case when b.여신일수 = 0 or b.여신일수 is null then " & n여신한도일수 & " else b.여신일수 end)"
            Else
                str거래일자기준일자 = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & n여신한도일수 & ") else -b.여신일수 end"
                str거래일자기준일자 = str거래일자기준일자 & ", " & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT & ")"
            End If
            '여신기준일입금액 구하기
            strSql = ""
            strSql = strSql & "select "
            ' The receipts sum uses the reverse sign of the balance formula, so money collected
            ' after the cutoff comes out positive.
            strSql = strSql & " sum(case when a.거래일자 > " & str거래일자기준일자
            strSql = strSql & " then " _
                            & " (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"

            strSql = strSql & " from " & TBLNAME_거래처원장 & " a"
            strSql = strSql & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"

            strSql = strSql & " where "
            strSql = strSql & "     a.거래처코드=?"
            ' Unlike the balance query, this query has no year-start or reference-date bound; it
            ' only requires dates after the default cutoff and receipt or payment voucher types.
            strSql = strSql & " and a.자료종류='0'"
            strSql = strSql & " and a.거래일자 > " & str입금기준일자 '날짜가 들어가면 mysql은 오류가 발생하고 mssql은 작동함
            strSql = strSql & " and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
            strSql = strSql & " and a.폐기여부='N'"                      '폐기된 데이타는 제외
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            objRead = objCmd.ExecuteReader()
            If objRead.HasRows Then
                objRead.Read()
                dbl입금액 = CDbl(cls공통.checknull(objRead("여신기준일입금액"), "D"))
            End If
            objRead.Close()


            수금예정액.외상잔액 = dbl외상잔액
            수금예정액.입금액 = dbl입금액


            get수금예정액 = True
        Catch ex As Exception
            DbManager.resetodbcCmd(objCmd, objRead)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRead)
    End Function

    ''' <summary>
    ''' Upserts the confirmation flag for a customer on one date. It returns True on success and
    ''' throws, with a message when the connection check fails, otherwise with the original error
    ''' text.
    ''' </summary>
    Public Function write잔액확인여부(ByVal str거래처코드 As String, ByVal dt거래일자 As Date, ByVal str확인여부 As String) As Boolean
        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        write잔액확인여부 = True
        Dim recordExist As Boolean = True

        Try
            If Not DbManager.g_canDoQuery("") Then
                Throw New Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbCrLf & "잠시 후에 다시 시도하여주십시오." & vbCrLf)
            End If

            DbManager.setodbcCmd(objCmd, objRd)

            'CHECK RECORD EXISTS
            Dim strSql As String
            strSql = "SELECT ID FROM " & TBLNAME_거래처원장
            ' A flag row is identified by the special 자료종류 value, the date, voucher number 0 and
            ' the customer code.
            strSql = strSql & " WHERE 자료종류=" & cls자료종류.get잔액확인여부()
            strSql = strSql & " AND 거래일자=" & cls공통.getStrDate(dt거래일자)
            strSql = strSql & " AND 전표번호=" & 0
            strSql = strSql & " AND 거래처코드=?"
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            objRd = objCmd.ExecuteReader()
            recordExist = objRd.HasRows()
            objRd.Close()

            If Not recordExist Then
                'INSERT
                strSql = "INSERT INTO " & TBLNAME_거래처원장
                strSql = strSql & " ("
                strSql = strSql & "    거래일자, 자료종류, 거래처코드, 계정코드"
                strSql = strSql & " )"
                strSql = strSql & " VALUES ("
                strSql = strSql & " " & cls공통.getStrDate(dt거래일자)
                strSql = strSql & "," & cls자료종류.get잔액확인여부()
                ' The two placeholders bind by position: customer code, then the flag stored in
                ' 계정코드.
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ")"
                objCmd.CommandText = strSql
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
                objCmd.Parameters.AddWithValue("@확인여부", If(str확인여부, ""))
                objCmd.ExecuteNonQuery()
            Else
                'UPDATE
                strSql = "UPDATE " & TBLNAME_거래처원장
                strSql = strSql & " SET 계정코드=?"
                strSql = strSql & " WHERE "
                strSql = strSql & " 자료종류=" & cls자료종류.get잔액확인여부()
                strSql = strSql & " AND 거래일자=" & cls공통.getStrDate(dt거래일자)
                strSql = strSql & " AND 전표번호=" & 0
                strSql = strSql & " AND 거래처코드=?"
                objCmd.CommandText = strSql
                objCmd.Parameters.Clear()
                ' Flag binds first here because 계정코드=? precedes the WHERE placeholder.
                objCmd.Parameters.AddWithValue("@확인여부", If(str확인여부, ""))
                objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
                objCmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            write잔액확인여부 = False
            DbManager.resetodbcCmd(objCmd, objRd)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRd)
    End Function

    ''' <summary>
    ''' Returns the stored flag, or an empty string when no row matches; it matches on customer,
    ''' type and date only, without the voucher-number filter.
    ''' </summary>
    Public Function get잔액확인여부(ByVal str거래처코드 As String, ByVal dt거래일자 As Date) As String
        Dim retVal As Boolean = True
        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        Dim strSql As String
        Dim str확인여부 As String = ""

        Try
            If Not DbManager.g_canDoQuery("") Then
                Throw New Exception("네트워크 또는 DB관련 오류가 발생되었습니다." & vbCrLf & "잠시 후에 다시 시도하여주십시오." & vbCrLf)
            End If
            DbManager.setodbcCmd(objCmd, objRd)

            strSql = "SELECT 계정코드 FROM " & TBLNAME_거래처원장
            strSql = strSql & " WHERE "
            strSql = strSql & "    거래처코드=?"
            strSql = strSql & " AND 자료종류=" & cls자료종류.get잔액확인여부()
            strSql = strSql & " AND 거래일자=" & cls공통.getStrDate(dt거래일자)
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(str거래처코드, ""))
            objRd = objCmd.ExecuteReader()
            ' Only the first matching row is read if several exist.
            If objRd.Read() Then
                str확인여부 = cls공통.checknull(objRd("계정코드"), "S")
            End If
            objRd.Close()

        Catch ex As Exception
            retVal = False
            DbManager.resetodbcCmd(objCmd, objRd)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRd)
        If retVal = False Then str확인여부 = ""
        Return str확인여부

    End Function

End Class
