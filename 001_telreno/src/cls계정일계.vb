Option Strict Off
Option Explicit On

Imports telreno.Common
Imports telreno.cls공통
Imports telreno.DbManager
Imports System.Data.Odbc

''' <summary>
''' cls계정일계 holds one row of the 계정일계 table in its public fields and gathers the SQL routines that
''' create, roll up, recalculate and close those rows. All statements run through the shared ODBC
''' helpers (setodbcCmd/resetodbcCmd, g_odbcConnection). The 자료종류 values written here are: '1' rows
''' dated 기초, '2' per-day rows, '3' per-month rows, '4' rows dated 현재, '5' 일마감 marker rows and one
''' 'F' flag row. The closing routines delete '0' rows together with '2' rows.
''' </summary>
Public Class cls계정일계
    Public scrid As String
    Public myID As String
    ''' <summary>
    ''' Every statement in this class names the table through this shared value. Renaming the table
    ''' means changing this value, plus the literal constraint names in create계정일계.
    ''' </summary>
    Public Shared TBLNAME_계정일계 As String = "계정일계"

    ''' <summary>
    ''' ID is loaded only by update일계 from an existing row. None of the inserts in this class supply
    ''' it, so the database generates it (AUTO_INCREMENT or IDENTITY, as create계정일계 declares).
    ''' </summary>
    Public ID As Long  ' Primary key column in [계정일계]

    Public 계정코드 As String   ' Primary key column in [계정일계]
    Public 거래일자 As Date     ' Primary key column in [계정일계]
    ''' <summary>
    ''' Defaults to "2", the per-day row kind. The other kinds ('1', '3', '4', '5', 'F') are written
    ''' by the specific routines below, not by this field.
    ''' </summary>
    Public 자료종류 As String = "2"  ' Primary key column in [계정일계]
    ''' <summary>
    ''' The table built by create계정일계 has no 전표번호 column. This field is used only to pick the 계정원장
    ''' lines of one 전표 in 누계계정확인 and in the instance wrappers of 일계집계 and 일계복원.
    ''' </summary>
    Public 전표번호 As Long
    Public 차변금액 As Double
    Public 대변금액 As Double
    ''' <summary>
    ''' Balance sign convention used throughout: for accounts whose 차대변구분 is "차" it is 차변 minus 대변.
    ''' For any other value, including a missing 계정과목 row, it is 대변 minus 차변.
    ''' </summary>
    Public 잔액 As Double
    Public 일마감여부 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Resets every field: 거래일자 becomes the minimum Date value, 자료종류 "2", amounts 0 and both flags
    ''' "N". The instance wrappers (일계집계, 누계집계, 일계복원, 누계계정확인) read 거래일자 and 전표번호 from these fields,
    ''' so callers must set both before using them.
    ''' </summary>
    Public Sub New(Optional ByVal ascr_id As String = "")
        scrid = ascr_id
        myID = "계정일계"
        ID = 0
        계정코드 = ""
        거래일자 = Date.Parse("0001-01-01")
        자료종류 = "2"
        전표번호 = 0
        차변금액 = 0
        대변금액 = 0
        잔액 = 0
        일마감여부 = "N"
        폐기여부 = "N"
    End Sub
    ''' <summary>
    ''' Builds and runs CREATE TABLE for 계정일계. Any failure in building or executing it is caught and
    ''' reported only as a False return, with no message.
    ''' </summary>
    Public Shared Function create계정일계(ByVal scrid As String) As Boolean
        Dim result As Boolean = True
        Dim cmd1 As Odbc.OdbcCommand
        Dim odr1 As Odbc.OdbcDataReader
        Try
            ' If g_canDoQuery refuses, the user is told to retry later and nothing is sent to the
            ' database.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(cmd1, odr1)
            Dim str쿼리 As String = "CREATE TABLE " + cls계정일계.TBLNAME_계정일계
            str쿼리 += "("
            ' Only the ID column definition differs by DB종류: "MYSQL" uses AUTO_INCREMENT, and
            ' every other value uses IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                str쿼리 = str쿼리 + "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                str쿼리 = str쿼리 + "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            str쿼리 = str쿼리 + "사업장코드     VARCHAR (10)  NULL ,"
            str쿼리 = str쿼리 + "계정코드       VARCHAR (24)  NOT NULL DEFAULT '' ,"
            str쿼리 = str쿼리 + "거래일자       datetime NOT NULL ,"
            str쿼리 = str쿼리 + "자료종류       char (1)  NOT NULL DEFAULT '0',"

            ' No comma is written between these amount columns and the next column name, so
            ' g_strFloat must carry both the column type and the trailing separator.
            str쿼리 = str쿼리 + "차변금액       " + g_strFloat
            str쿼리 = str쿼리 + "대변금액       " + g_strFloat
            str쿼리 = str쿼리 + "잔액           " + g_strFloat

            str쿼리 = str쿼리 + "일마감여부      VARCHAR (1)  NULL DEFAULT 'N',"
            str쿼리 = str쿼리 + "폐기여부        VARCHAR (1)  NULL DEFAULT 'N',"
            ' The primary key includes the generated ID, so it does not stop two rows with the
            ' same 거래일자, 자료종류 and 계정코드. The routines below avoid duplicates by deleting or
            ' checking before they insert.
            str쿼리 = str쿼리 + "CONSTRAINT PK_계정일계 PRIMARY KEY (거래일자, 자료종류, 계정코드, ID),"
            str쿼리 = str쿼리 + "CONSTRAINT U1_계정일계 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it must be table-option
            ' text valid for the current DB종류 (it may be empty).
            str쿼리 = str쿼리 + ") " + g_strCHARSET
            cmd1.CommandText = str쿼리
            cmd1.ExecuteNonQuery()
        Catch ex As System.Exception
            result = False
        End Try
        resetodbcCmd(cmd1, odr1)
        Return result
    End Function
    ''' <summary>
    ''' Convenience overload that writes the instance's current 계정코드 and amount fields as the '1'
    ''' row.
    ''' </summary>
    Public Function write기초잔액() As Boolean
        Return write기초잔액(계정코드, 차변금액, 대변금액, 잔액)
    End Function
    ''' <summary>
    ''' Upserts the single 자료종류 '1' row dated 기초 for one account. It looks the row up first, then
    ''' updates its three amounts or inserts a new row. Errors show a message box and return False
    ''' instead of being thrown.
    ''' </summary>
    Public Function write기초잔액(ByVal str계정코드 As String, ByVal d차변금액 As Double, ByVal d대변금액 As Double, ByVal d잔액 As Double) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Try
            cmd = g_odbcConnection.CreateCommand
            ' The command joins g_odbcTrans, so this write commits or rolls back with whatever
            ' transaction the caller holds open.
            cmd.Transaction = g_odbcTrans
            ' ODBC binds '?' markers by position. This single parameter therefore serves the
            ' SELECT and also whichever UPDATE or INSERT later replaces CommandText, because each
            ' of those has exactly one '?'.
            cmd.Parameters.AddWithValue("계정코드", str계정코드)

            cmd.CommandText = "select * from " & TBLNAME_계정일계
            cmd.CommandText = cmd.CommandText & " where 계정코드=?"
            cmd.CommandText = cmd.CommandText & " and 거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
            cmd.CommandText = cmd.CommandText & " and 자료종류='" & "1" & "'"
            reader = cmd.ExecuteReader()
            ' The reader is closed in both branches before the same command runs again, because a
            ' command cannot execute while its data reader is still open.
            If reader.HasRows = True Then
                reader.Close()
                cmd.CommandText = "update " & TBLNAME_계정일계
                ' Amounts are written into the SQL text with VB's default Double-to-string
                ' conversion rather than as parameters.
                cmd.CommandText = cmd.CommandText & " set 차변금액=" & d차변금액 & ", 대변금액=" & d대변금액 & ",잔액=" & d잔액
                cmd.CommandText = cmd.CommandText & " where 계정코드=?"
                cmd.CommandText = cmd.CommandText & " and 거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
                cmd.CommandText = cmd.CommandText & " and 자료종류='" & "1" & "'"
            Else
                reader.Close()
                cmd.CommandText = "insert into " & TBLNAME_계정일계
                cmd.CommandText += "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
                cmd.CommandText += " values ("
                cmd.CommandText += "?"
                cmd.CommandText += ", " & DATE_QT & cls기준일자종류.기초 & DATE_QT
                cmd.CommandText += ", " & "'1'"
                cmd.CommandText += ", " & d차변금액
                cmd.CommandText += ", " & d대변금액
                cmd.CommandText += ", " & d잔액
                cmd.CommandText += ")"
            End If
            cmd.ExecuteNonQuery()
            cmd.Dispose()
        Catch ex As System.Exception
            result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        ' Cleanup shared by the success and error paths. The reader is closed here only if an
        ' exception left it open.
        If Not reader Is Nothing Then
            If reader.IsClosed = False Then
                reader.Close()
            End If
        End If
        reader = Nothing
        cmd = Nothing
        Return result
    End Function
    ''' <summary>
    ''' Overload that reads the '1' row for the instance's own 계정코드 into the instance fields.
    ''' </summary>
    Public Function get기초잔액() As Boolean
        Return get기초잔액(계정코드)
    End Function
    ''' <summary>
    ''' Loads the '1' row dated 기초 for an account into 차변금액, 대변금액 and 잔액. When no row exists the
    ''' three amounts become 0, so callers cannot tell a missing row from a zero balance. 일마감여부 is
    ''' set to "N" in both cases.
    ''' </summary>
    Public Function get기초잔액(ByVal str계정코드 As String) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Try
            cmd = g_odbcConnection.CreateCommand
            cmd.CommandText = "select * from " & TBLNAME_계정일계
            cmd.CommandText = cmd.CommandText & " where 계정코드=?"
            cmd.Parameters.AddWithValue("계정코드", str계정코드)
            cmd.CommandText = cmd.CommandText & " and 거래일자=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
            cmd.CommandText = cmd.CommandText & " and 자료종류='1'"
            reader = cmd.ExecuteReader()
            If reader.HasRows = True Then
                reader.Read()
                차변금액 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("차변금액")), "D"))
                대변금액 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("대변금액")), "D"))
                잔액 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("잔액")), "D"))
                일마감여부 = "N"
            Else
                차변금액 = 0
                대변금액 = 0
                잔액 = 0
                일마감여부 = "N"
            End If
            reader.Close()
            cmd.Dispose()
        Catch ex As System.Exception
            result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        If Not reader Is Nothing Then
            If reader.IsClosed = False Then
                reader.Close()
            End If
        End If
        reader = Nothing
        cmd = Nothing
        Return result
    End Function
    ''' <summary>
    ''' 계정과목의 현재일자까지의 누계잔액을 구한다.
    ''' </summary>
    Public Function get누계잔액(ByVal 계정코드() As String, ByRef d계정잔액 As Double) As Boolean
        ' Returns through d계정잔액 the signed total of the '4' rows dated 현재 for the given accounts.
        ' The sign follows the 차대변구분 of the first code in the array. The function returns False,
        ' after a message box, on any error.
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim 계정대변 As Double
        Dim 계정차변 As Double
        Dim 잔액 As Double
        Dim i As Integer
        Dim str조건 As String = ""
        Dim str차대변구분 As String
        Dim str계정조건 As String
        Try
            cmd = g_odbcConnection.CreateCommand
            str조건 = ""
            ' Builds an OR list with one positional parameter per code. For example, two codes
            ' give "( 계정코드=? or  계정코드=?)" with parameters 계정코드0 and 계정코드1 bound in that order. For
            ' an empty array UBound is -1, the loop does not run and no account filter is added.
            For i = 0 To UBound(계정코드)
                If Not str조건 = "" Then
                    str조건 = str조건 & " or "
                End If
                str조건 = str조건 & " 계정코드=?"
                cmd.Parameters.AddWithValue("계정코드" & i, 계정코드(i))
            Next i
            If Not str조건 = "" Then
                str조건 = "(" & str조건 & ")"
            End If
            str계정조건 = str조건

            '계정차변, 계정대변.
            str조건 = " 거래일자 =" & DATE_QT & cls기준일자종류.현재 & DATE_QT & " and 자료종류 ='" & "4" & "'"
            If Not str계정조건 = "" Then
                str조건 = str조건 & " and " & str계정조건
            End If
            ' The local variable 잔액 shadows the field of the same name, so the 잔액합계 read here
            ' leaves the instance's 잔액 unchanged. It also plays no part in d계정잔액, which uses only
            ' the 차변 and 대변 sums.
            cmd.CommandText = "select sum(차변금액) as 차변합계금액, sum(대변금액) as 대변합계금액, sum(잔액) as 잔액합계 from " & TBLNAME_계정일계 & " where " & str조건
            reader = cmd.ExecuteReader()
            계정대변 = 0
            계정차변 = 0
            잔액 = 0
            If reader.HasRows Then
                reader.Read()
                계정차변 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("차변합계금액")), "D"))
                계정대변 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("대변합계금액")), "D"))
                잔액 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("잔액합계")), "D"))
            End If
            reader.Close()

            ' Parameters are cleared before rebinding, because the OR list above left one
            ' parameter per code and this query has a single '?'. Only 계정코드(0) is looked up, so
            ' every code passed should share one 차대변구분.
            cmd.Parameters.Clear()
            cmd.CommandText = "select 차대변구분 from " & cls계정과목.TBLNAME_계정과목 & " where 계정코드=?"
            cmd.Parameters.AddWithValue("계정코드", 계정코드(0))
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                str차대변구분 = checknull(reader.GetValue(reader.GetOrdinal("차대변구분")), "S")
            End If
            reader.Close()
            cmd.Dispose()

            ' If no 계정과목 row was found, str차대변구분 stays unassigned and falls to Case Else. Example:
            ' sums 차변 800 and 대변 300 give 500 for "차" or Case Else, and -500 for "대".
            Select Case str차대변구분
                Case "차"
                    d계정잔액 = 계정차변 - 계정대변
                Case "대"
                    d계정잔액 = 계정대변 - 계정차변
                Case Else
                    d계정잔액 = 계정차변 - 계정대변
            End Select
        Catch ex As System.Exception
            result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        If Not reader Is Nothing Then
            If reader.IsClosed = False Then
                reader.Close()
            End If
        End If
        reader = Nothing
        cmd = Nothing
        Return result
    End Function
    ''' <summary>
    ''' Returns through d계정잔액 the year-to-date signed total of the given accounts up to dt기준일자. It
    ''' reads rows from the first day of that date's year. Unlike get누계잔액, errors are rethrown
    ''' rather than shown.
    ''' </summary>
    Public Function get집계잔액(ByVal strArray계정코드() As String, ByVal dt기준일자 As Date, ByRef d계정잔액 As Double, Optional ByVal b날짜포함 As Boolean = False) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim 계정대변 As Double
        Dim 계정차변 As Double
        Dim i As Integer
        Dim str조건 As String = ""
        Dim str차대변구분 As String
        Dim str계정조건 As String
        ' The lower bound is day 01 of month 01 of dt기준일자's year, built as text and wrapped in
        ' DATE_QT.
        Dim str시작년초 As String = DATE_QT + Format(dt기준일자.Year, "0000") + "-01-01" + DATE_QT


        ' By default rows before dt기준일자 (exclusive) with 자료종류 <= '2' are included, which covers
        ' '0', '1' and '2' by string comparison. b날짜포함 makes the date bound inclusive. On the
        ' first day of the year with b날짜포함 False, the filter becomes 거래일자 = that day and 자료종류 =
        ' '2' only.
        Dim 기준일비교 As String = " < "
        Dim 종류일비교 As String = " <= "
        If b날짜포함 = True Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
            기준일비교 = " <= "
        End If
        If b날짜포함 = False And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
            종류일비교 = " = "
        End If

        Try
            ' Only the first code's 차대변구분 is used in the Select Case below, as in get누계잔액.
            Call setodbcCmd(cmd, reader)

            str조건 = ""
            For i = 0 To UBound(strArray계정코드)
                If Not str조건 = "" Then
                    str조건 = str조건 & " or "
                End If
                str조건 = str조건 & " 계정코드=?"
                cmd.Parameters.AddWithValue("계정코드" & i, strArray계정코드(i))
            Next i
            If Not str조건 = "" Then
                str조건 = "(" & str조건 & ")"
            End If
            str계정조건 = str조건

            '계정차변, 계정대변.
            str조건 = " 거래일자 >= " & str시작년초 & " and 거래일자  " & 기준일비교 & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & " and 자료종류 " & 종류일비교 & "'" & "2" & "'"
            If Not str계정조건 = "" Then
                str조건 = str조건 & " and " & str계정조건
            End If
            ' With the filters above, a dt기준일자 of month 1 day 1 and b날짜포함 False select just that
            ' day's '2' rows, because the range collapses to a single day.
            cmd.CommandText = "select sum(차변금액) as 차변금액, sum(대변금액) as 대변금액 from " & TBLNAME_계정일계 & " where " & str조건
            reader = cmd.ExecuteReader()
            계정차변 = 0
            계정대변 = 0
            If reader.HasRows Then
                reader.Read()
                계정차변 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("차변금액")), "D"))
                계정대변 = CDbl(checknull(reader.GetValue(reader.GetOrdinal("대변금액")), "D"))
            End If
            reader.Close()

            cmd.Parameters.Clear()
            cmd.CommandText = "select 차대변구분 from " & cls계정과목.TBLNAME_계정과목 & " where 계정코드=?"
            cmd.Parameters.AddWithValue("계정코드", strArray계정코드(0))
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                str차대변구분 = checknull(reader.GetValue(reader.GetOrdinal("차대변구분")), "S")
            End If
            reader.Close()

            Select Case str차대변구분
                Case "차"
                    d계정잔액 = 계정차변 - 계정대변
                Case "대"
                    d계정잔액 = 계정대변 - 계정차변
                Case Else
                    d계정잔액 = 계정차변 - 계정대변
            End Select
        Catch ex As System.Exception
            ' The error is rethrown as a new exception whose message is the full ex.ToString text.
            ' Callers receive the original stack trace as message text.
            resetodbcCmd(cmd, reader)
            result = False
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Year-to-date signed total for all accounts matched by a 계정과목 attribute. It uses the same
    ''' date and 자료종류 rules as the array overload. One joined query returns one row per 차대변구분 value,
    ''' and those rows are added together.
    ''' </summary>
    Public Function get집계잔액(ByVal str그룹식별자 As String, ByVal str구분 As String, ByVal dt기준일자 As Date, ByRef d계정잔액 As Double, Optional ByVal b날짜포함 As Boolean = False) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader
        Dim 기준일비교 As String = " < "
        Dim 종류일비교 As String = " <= "
        Dim str쿼리 As String
        Dim str시작년초 As String = DATE_QT + Format(dt기준일자.Year, "0000") + "-01-01" + DATE_QT
        Dim 계정대변 As Double
        Dim 계정차변 As Double
        Dim str차대변구분 As String

        Try
            Call setodbcCmd(cmd, reader)
            If b날짜포함 = True Or (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                기준일비교 = " <= "
            End If
            If b날짜포함 = False And (dt기준일자.Month = 1 And dt기준일자.Day = 1) Then
                종류일비교 = " = "
            End If

            ' The left join takes 차대변구분 and the grouping columns from 계정과목. 계정일계 rows whose
            ' account has no 계정과목 row get NULL there, and the WHERE conditions on 계정 columns
            ' exclude them.
            str쿼리 = "select 계정.차대변구분, sum(일계.차변금액) as 차변금액합계, sum(일계.대변금액) as 대변금액합계 from " & _
                TBLNAME_계정일계 + " as 일계" & _
                " left join " + cls계정과목.TBLNAME_계정과목 & " as 계정" & _
                "   on (일계.계정코드=계정.계정코드)"
            ' str구분 must be "분류", "그룹", "계정" or "". The date conditions appended next begin with "
            ' and", so they depend on one of these cases having opened the WHERE clause.
            Select Case str구분
                Case "분류"
                    str쿼리 = str쿼리 & " where 계정.계정대분류=?"
                    cmd.Parameters.AddWithValue("그룹식별자", str그룹식별자)
                Case "그룹"
                    str쿼리 = str쿼리 & " where 계정.그룹식별자=?"
                    cmd.Parameters.AddWithValue("그룹식별자", str그룹식별자)
                Case "계정", ""
                    str쿼리 = str쿼리 & " where 계정.계정코드=?"
                    cmd.Parameters.AddWithValue("그룹식별자", str그룹식별자)
            End Select
            str쿼리 = str쿼리 & _
                " and 일계.거래일자 >=" & str시작년초 & _
                " and 일계.거래일자 " & 기준일비교 & " " & DATE_QT & dt기준일자.ToShortDateString & DATE_QT & _
                " and 일계.자료종류 " & 종류일비교 & "'" & "2" & "'" & _
                " group by 계정.차대변구분"
            cmd.CommandText = str쿼리
            reader = cmd.ExecuteReader()
            계정차변 = 0
            계정대변 = 0
            str차대변구분 = ""
            ' All groups are summed together. The sign is taken from the first row read while
            ' str차대변구분 is still empty. Example: a "차" row with 차변 700, 대변 100 and a "대" row with
            ' 차변 50, 대변 250 total 750 and 350, which gives 400 if "차" is read first.
            If reader.HasRows Then
                Do While reader.Read()
                    계정차변 = 계정차변 + CDbl(checknull(reader.GetValue(reader.GetOrdinal("차변금액합계")), "D"))
                    계정대변 = 계정대변 + CDbl(checknull(reader.GetValue(reader.GetOrdinal("대변금액합계")), "D"))
                    If str차대변구분 = "" Then
                        str차대변구분 = checknull(reader.GetValue(reader.GetOrdinal("차대변구분")), "S")
                    End If
                Loop
            End If
            reader.Close()

            Select Case str차대변구분
                Case "차"
                    d계정잔액 = 계정차변 - 계정대변
                Case "대"
                    d계정잔액 = 계정대변 - 계정차변
                Case Else
                    d계정잔액 = 계정차변 - 계정대변
            End Select
        Catch ex As System.Exception
            resetodbcCmd(cmd, reader)
            result = False
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Rebuilds the '4' rows dated 현재. Each holds, per account, the sums of all '0', '1' and '2'
    ''' rows from 기초 to 현재 and the signed balance. It returns True on success; failures are
    ''' rethrown, not reported through the return value.
    ''' </summary>
    Public Function update현재계정잔액(ByVal scrid As String, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim cmd1 As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim reader1 As Odbc.OdbcDataReader
        Dim dr As DataRow
        Dim ds As DataSet
        Dim d전월이월잔액 As Double
        Dim d잔액 As Double
        Dim d당월대변금액 As Double
        Dim da As Odbc.OdbcDataAdapter
        Dim for_index As Integer
        Dim lcount As Integer
        ' Both bounds are the fixed reference dates from cls기준일자종류 wrapped in DATE_QT, not dates
        ' supplied by the caller.
        Dim str시작일 As String = DATE_QT & cls기준일자종류.기초 & DATE_QT
        Dim str종료일 As String = DATE_QT & cls기준일자종류.현재 & DATE_QT

        da = New Odbc.OdbcDataAdapter
        ds = New DataSet()

        update현재계정잔액 = True

        Try
            Call setodbcCmd(cmd, reader)
            ' 900 seconds allows for the delete and the grouped read over the whole period.
            cmd.CommandTimeout = 900

            ' Existing '4' rows are removed first. Because the primary key includes the generated
            ' ID, rerunning without this delete would add a second set of rows instead of failing.
            cmd.CommandText = "delete from " & TBLNAME_계정일계
            cmd.CommandText &= " where 거래일자 =" & DATE_QT & cls기준일자종류.현재 & DATE_QT
            cmd.CommandText &= " and 자료종류='" & "4" & "'"
            cmd.ExecuteNonQuery()

            ' A second command carries the inserts, so the parameter list cleared and rebuilt per
            ' row does not disturb cmd, which the adapter holds as its SelectCommand.
            Call setodbcCmd(cmd1, reader1)
            cmd.CommandText = "select 일계.계정코드, 계정.차대변구분 "
            cmd.CommandText &= ",sum(일계.차변금액) as 차변누계금액, sum(일계.대변금액) as 대변누계금액"
            cmd.CommandText &= " from " & TBLNAME_계정일계 & " as 일계"
            cmd.CommandText &= " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 일계.계정코드=계정.계정코드"
            cmd.CommandText &= " where 일계.거래일자 >=" & str시작일
            cmd.CommandText &= " and 일계.거래일자 <=" & str종료일
            ' '<= 2' compares text, so 자료종류 '0', '1' and '2' are included while '3', '4', '5' and
            ' 'F' are not.
            cmd.CommandText &= " and 일계.자료종류 <= '" & "2" & "'"
            cmd.CommandText &= " group by 일계.계정코드,계정.차대변구분"

            da.SelectCommand = cmd
            da.Fill(ds, "계정일계")
            lcount = ds.Tables("계정일계").Rows.Count
            If lcount > 0 Then
                For for_index = 0 To lcount - 1
                    dr = ds.Tables("계정일계").Rows.Item(for_index)
                    ' Despite their names, d당월대변금액 holds the 차변 sum, d잔액 the 대변 sum and d전월이월잔액
                    ' the signed balance written to 잔액.
                    d당월대변금액 = CDbl(checknull(dr.Item("차변누계금액"), "D"))
                    d잔액 = CDbl(checknull(dr.Item("대변누계금액"), "D"))
                    ' Trim removes padding before the comparison. An account missing from 계정과목
                    ' yields a NULL 차대변구분, which does not equal "차", so it takes the 대변 minus 차변
                    ' branch.
                    If Trim(checknull(dr.Item("차대변구분"), "S")) = "차" Then
                        d전월이월잔액 = d당월대변금액 - d잔액
                    Else
                        d전월이월잔액 = d잔액 - d당월대변금액
                    End If

                    cmd1.Parameters.Clear()
                    cmd1.CommandText = "insert into " & TBLNAME_계정일계
                    cmd1.CommandText &= " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부)"
                    cmd1.CommandText &= " values (?"
                    cmd1.Parameters.AddWithValue("계정코드", checknull(dr.Item("계정코드"), "S"))
                    cmd1.CommandText &= "," & DATE_QT & cls기준일자종류.현재 & DATE_QT
                    cmd1.CommandText &= ", '" & "4" & "'"
                    cmd1.CommandText &= ", " & d당월대변금액
                    cmd1.CommandText &= ", " & d잔액
                    cmd1.CommandText &= ", " & d전월이월잔액
                    cmd1.CommandText &= ", 'N'"
                    cmd1.CommandText &= ")"
                    cmd1.ExecuteNonQuery()
                Next
            End If
            ds.Clear()
        Catch ex As System.Exception
            update현재계정잔액 = False
            Call resetodbcCmd(cmd, reader)
            Call resetodbcCmd(cmd1, reader1)
            Throw New System.Exception(ex.ToString)
        End Try
        ds = Nothing
        da = Nothing
        Call resetodbcCmd(cmd, reader)
        Call resetodbcCmd(cmd1, reader1)
    End Function
    ''' <summary>
    ''' Reports through str일마감여부 the flag on the '5' marker row for the given date. It returns "N"
    ''' when no marker exists. On error it shows disErrMsg and returns False, leaving "N".
    ''' </summary>
    Public Function get일마감여부(ByVal dt거래일자 As Date, ByRef str일마감여부 As String) As Boolean
        get일마감여부 = True
        str일마감여부 = "N"
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim str쿼리 As String
        Try
            setodbcCmd(cmd, reader)
            str쿼리 = "select * from " & TBLNAME_계정일계
            ' The marker row is identified by the fixed account code cls계정코드.일마감, the date and
            ' 자료종류 '5'. 일마감여부_설정 and 일마감여부_초기화 use the same key.
            str쿼리 &= " where 계정코드='" & cls계정코드.일마감 & "'"
            str쿼리 &= " and 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            str쿼리 &= " and 자료종류='" & "5" & "'"
            cmd.CommandText = str쿼리
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                str일마감여부 = checknull(reader("일마감여부"), "S")
            End If
            reader.Close()
        Catch ex As System.Exception
            get일마감여부 = False
            resetodbcCmd(cmd, reader)
            disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, reader)
    End Function
    ''' <summary>
    ''' True when any 'F' row exists on the 기초 date. It does not look at the row's 일마감여부 value, so a
    ''' flag recorded as "N" still counts as present.
    ''' </summary>
    Public Function get기초잔액집계여부() As Boolean
        Dim result As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim str_query As String
        Try

            setodbcCmd(cmd, reader)

            str_query = "select * from " & TBLNAME_계정일계
            str_query = str_query & " where "
            ' The value from get기초일자() is concatenated directly, without the DATE_QT wrapping used
            ' elsewhere, so it must already be a complete date literal. 기초잔액집계여부_기록 relies on the
            ' same form.
            str_query = str_query & "   거래일자=" & _
                cls기준일자종류.get기초일자()
            str_query = str_query & " and 자료종류='" & "F" & "'"
            cmd.CommandText = str_query
            reader = cmd.ExecuteReader()

            If reader.HasRows Then
                result = True
            End If
            reader.Close()
        Catch ex As System.Exception
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Sets the marker for the date back to 'N' with an UPDATE alone. If no marker row exists,
    ''' nothing is inserted and get일마감여부 still reports "N".
    ''' </summary>
    Public Function 일마감여부_초기화(ByVal dt거래일자 As Date) As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim str_query As String

        Try
            setodbcCmd(cmd, reader)

            str_query = "update " & TBLNAME_계정일계
            str_query &= " set 일마감여부='N'"
            str_query &= " where 계정코드='" & cls계정코드.일마감 & "'"
            str_query &= " and 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            str_query &= " and 자료종류='" & "5" & "'"
            cmd.CommandText = str_query
            cmd.ExecuteNonQuery()
        Catch ex As System.Exception
            result = False
            resetodbcCmd(cmd, reader)
            disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Marks a date as closed. It sets the existing '5' marker to 'Y', or inserts one with zero
    ''' amounts, 'Y' and 폐기여부 'N'. Errors are rethrown, so a False return is not produced by this
    ''' code.
    ''' </summary>
    Public Function 일마감여부_설정(ByVal dt거래일자 As Date) As Boolean
        Dim result As Boolean = True
        Dim exist_flag As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim str_query As String
        Try
            setodbcCmd(cmd, reader)
            str_query = "select 일마감여부 from " & TBLNAME_계정일계
            str_query = str_query & " where 계정코드='" & cls계정코드.일마감 & "'"
            ' This date literal comes from cls공통.getStrDate, unlike the DATE_QT plus
            ' ToShortDateString form used in get일마감여부. Both must produce matching text for the
            ' lookups to find the same row.
            str_query = str_query & " and 거래일자=" & cls공통.getStrDate(dt거래일자)
            str_query &= " and 자료종류='" & "5" & "'"
            cmd.CommandText = str_query
            reader = cmd.ExecuteReader()
            exist_flag = False
            If reader.HasRows Then
                exist_flag = True
            End If
            reader.Close()
            If exist_flag = True Then
                str_query = "update " & TBLNAME_계정일계
                str_query &= " set 일마감여부='Y'"
                str_query = str_query & " where 계정코드='" & cls계정코드.일마감 & "'"
                str_query = str_query & " and 거래일자=" & cls공통.getStrDate(dt거래일자)
                str_query &= " and 자료종류='" & "5" & "'"
            Else
                str_query = "insert into " & TBLNAME_계정일계
                str_query &= "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                str_query &= "values ("
                str_query = str_query & "'" & cls계정코드.일마감 & "'"
                str_query = str_query & "," & cls공통.getStrDate(dt거래일자)
                str_query &= ",'" & "5" & "'"
                str_query &= ", " & "0"
                str_query &= ", " & "0"
                str_query &= ", " & "0"
                str_query &= ",'Y', 'N'"
                str_query &= ")"
            End If
            cmd.CommandText = str_query
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            result = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Closes the single day held in the instance's 거래일자 field, passing it as both start and end.
    ''' </summary>
    Public Function 일마감(ByVal scrid As String, ByVal b일마감여부설정 As Boolean, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Return 일마감(scrid, 거래일자, 거래일자, b일마감여부설정, sb1)
    End Function
    ''' <summary>
    ''' Rebuilds the '2' rows for dt시작일자..dt종료일자 from 계정원장. It deletes the period's '0' and '2'
    ''' rows, sums the non-폐기 '0' ledger lines per date and account, and inserts one '2' row each
    ''' with 일마감여부 'Y'. When b일마감여부설정 is set, each processed date gets its '5' marker.
    ''' </summary>
    Public Function 일마감(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, Optional ByVal b일마감여부설정 As Boolean = True, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim cmd1 As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim dr As DataRow
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim ds As DataSet = New DataSet
        Dim d전월이월잔액 As Double
        Dim d잔액 As Double
        Dim d당월대변금액 As Double
        Dim for_index As Integer
        Dim d마감일자 As Date
        Dim lcount As Integer
        Dim str쿼리 As String
        Dim pb1 As System.Windows.Forms.ProgressBar
        Dim b_statusBar As Boolean = False
        Dim d마감한일자 As Date = Nothing
        Try
            ' The progress bar is created only when a StatusBar is supplied, and it is parented to
            ' it. Every later use of pb1 is guarded by the same sb1 check.
            If Not sb1 Is Nothing Then
                b_statusBar = True
                pb1 = New ProgressBar
                pb1.Left = 4
                pb1.Top = 4
                pb1.Height = 16
                pb1.Width = 300
                pb1.Minimum = 0
                pb1.Maximum = 100
                pb1.Value = 0
                pb1.Parent = sb1
            End If
            Call setodbcCmd(cmd, reader)
            ' Both commands are set up with the same reader variable. cmd feeds the adapter, while
            ' cmd1 runs the per-row inserts with a shorter 60-second timeout.
            Call setodbcCmd(cmd1, reader)
            cmd.CommandTimeout = 900
            cmd1.CommandTimeout = 60
            str쿼리 = "delete from " & TBLNAME_계정일계
            ' A single-day range uses equality; otherwise both ends are inclusive. The ledger
            ' query below repeats the same choice so that deletion and rebuild cover identical
            ' dates.
            If dt시작일자 = dt종료일자 Then
                str쿼리 = str쿼리 & " where 거래일자=" & cls공통.getStrDate(dt시작일자)
            Else
                str쿼리 = str쿼리 & " where 거래일자 >=" & cls공통.getStrDate(dt시작일자)
                str쿼리 = str쿼리 & " and 거래일자 <=" & cls공통.getStrDate(dt종료일자)
            End If
            str쿼리 = str쿼리 & " and (자료종류='" & "0" & "' or " & "자료종류='" & "2" & "')"
            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()

            str쿼리 = "select 원장.거래일자,원장.계정코드, 계정.차대변구분"
            str쿼리 &= " ,sum(차변금액) as 차변누계금액, sum(대변금액) as 대변누계금액"
            str쿼리 = str쿼리 & " from " & cls계정원장.TBLNAME_계정원장 & " as 원장"
            str쿼리 = str쿼리 & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 원장.계정코드=계정.계정코드"
            If dt시작일자 = dt종료일자 Then
                str쿼리 = str쿼리 & " where 원장.거래일자=" & cls공통.getStrDate(dt시작일자)
            Else
                str쿼리 = str쿼리 & " where 원장.거래일자 >=" & cls공통.getStrDate(dt시작일자)
                str쿼리 = str쿼리 & " and 원장.거래일자 <=" & cls공통.getStrDate(dt종료일자)
            End If
            str쿼리 &= " and 원장.자료종류='" & "0" & "'"
            str쿼리 &= " and 원장.폐기여부='N'"
            str쿼리 &= " group by 원장.거래일자,원장.계정코드,계정.차대변구분"
            ' Ordering by date keeps all rows of one date together. The date-change test in the
            ' loop then calls 일마감여부_설정 once per date rather than once per row.
            str쿼리 &= " order by 원장.거래일자"
            cmd.CommandText = str쿼리
            da.SelectCommand = cmd
            da.Fill(ds, "계정원장")
            ' Preset so that the final marker call after the loop still has a date (the start
            ' date) when the ledger has no rows in the range.
            d마감한일자 = dt시작일자
            lcount = ds.Tables("계정원장").Rows.Count
            If lcount > 0 Then
                For for_index = 0 To lcount - 1
                    If Not sb1 Is Nothing Then
                        ' The bar updates only when the percentage is a multiple of 10. Example:
                        ' with 50 rows, index 5 gives 10 and updates, while index 6 gives 12 and
                        ' is skipped. DoEvents keeps the status bar repainting during the loop.
                        If CInt((for_index / lcount) * 100) Mod 10 = 0 Then
                            pb1.Value = (for_index / lcount) * 100
                            Application.DoEvents()
                        End If
                    End If
                    dr = ds.Tables("계정원장").Rows.Item(for_index)
                    d마감한일자 = Date.Parse(cls공통.checknull(dr.Item("거래일자"), "S"))
                    ' d마감일자 starts at the default Date, and the for_index = 0 test guarantees the
                    ' first row always triggers a marker.
                    If for_index = 0 Or d마감한일자 <> d마감일자 Then
                        If b일마감여부설정 = True Then
                            result = 일마감여부_설정(d마감한일자)
                            If result = False Then
                                Exit For
                            End If
                        End If
                        d마감일자 = d마감한일자
                    End If

                    ' The same naming as update현재계정잔액 applies: d당월대변금액 is the 차변 sum, d잔액 the 대변
                    ' sum and d전월이월잔액 the signed balance.
                    d당월대변금액 = CDbl(checknull(dr.Item("차변누계금액"), "D"))
                    d잔액 = CDbl(checknull(dr.Item("대변누계금액"), "D"))
                    If Trim(checknull(dr.Item("차대변구분"), "S")) = "차" Then
                        d전월이월잔액 = d당월대변금액 - d잔액
                    Else
                        d전월이월잔액 = d잔액 - d당월대변금액
                    End If


                    str쿼리 = "insert into " & TBLNAME_계정일계
                    str쿼리 = str쿼리 & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                    str쿼리 = str쿼리 & " values (?"
                    ' The date is re-inserted from the grouped row's string form inside DATE_QT,
                    ' so it has to round-trip through the DataTable's text conversion.
                    str쿼리 = str쿼리 & "," & DATE_QT & checknull(dr.Item("거래일자"), "S") & DATE_QT
                    str쿼리 = str쿼리 & ",'" & "2" & "'"
                    str쿼리 = str쿼리 & ", " & d당월대변금액
                    str쿼리 = str쿼리 & ", " & d잔액
                    str쿼리 = str쿼리 & ", " & d전월이월잔액
                    str쿼리 = str쿼리 & ", 'Y', 'N'"
                    str쿼리 = str쿼리 & ")"
                    cmd1.Parameters.Clear()
                    cmd1.Parameters.AddWithValue("계정코드", checknull(dr.Item("계정코드"), "S"))
                    cmd1.CommandText = str쿼리
                    cmd1.ExecuteNonQuery()
                Next
            End If
            ' After the loop, this marks the last processed date again (already marked inside the
            ' loop) or, when no ledger rows were found, marks dt시작일자.
            If b일마감여부설정 Then
                result = 일마감여부_설정(d마감한일자)
            End If
            ds.Clear()
            ds.Dispose()
            da.Dispose()
        Catch ex As System.Exception
            result = False
            If Not sb1 Is Nothing Then
                pb1.Visible = False
                pb1.Dispose()
                sb1.Refresh()
            End If
            Call resetodbcCmd(cmd, reader)
            Call resetodbcCmd(cmd1, reader)
            Throw New System.Exception(ex.ToString)

        End Try
        ds = Nothing
        da = Nothing
        Call resetodbcCmd(cmd, reader)
        Call resetodbcCmd(cmd1, reader)
        If Not sb1 Is Nothing Then
            pb1.Visible = False
            pb1.Dispose()
            sb1.Refresh()
        End If
        Return result
    End Function

    ''' <summary>
    ''' Monthly close for the month containing dt시작연월. It rebuilds that month's '2' rows from 계정원장
    ''' exactly as 일마감 does, marking every date. It then replaces the month's '3' rows with one per
    ''' account, summing those '2' rows and dated the month's last day.
    ''' </summary>
    Public Function 월마감(ByVal scrid As String, ByVal dt시작연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim result As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim cmd1 As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim dr As DataRow
        Dim da As Odbc.OdbcDataAdapter = New Odbc.OdbcDataAdapter
        Dim ds As DataSet = New DataSet
        Dim d전월이월잔액 As Double
        Dim d잔액 As Double
        Dim d당월대변금액 As Double
        Dim for_index As Integer
        Dim d마감일자 As Date
        Dim d직전마감일자 As Date
        Dim lcount As Integer
        Dim str쿼리 As String
        Dim iYear As Integer
        Dim iMonth As Integer
        Dim dt전월시작일 As Date
        Dim dt전월종료일 As Date
        Dim pb1 As System.Windows.Forms.ProgressBar
        Dim b_statusBar As Boolean = False
        Try
            iYear = dt시작연월.Year
            iMonth = dt시작연월.Month
            ' The bounds are day 01 and DaysInMonth of the given year and month. For month 2 of a
            ' leap year the range ends on day 29. The day of dt시작연월 itself is ignored.
            dt전월시작일 = Date.Parse(Format(iYear, "0000") & "-" & Format(iMonth, "00") & "-" & "01")
            dt전월종료일 = Date.Parse(Format(iYear, "0000") & "-" & Format(iMonth, "00") & "-" & Format(System.DateTime.DaysInMonth(iYear, iMonth), "00"))

            If Not sb1 Is Nothing Then
                b_statusBar = True
                ' Unlike 일마감, the bar here comes from newProgressBar and is parented to the
                ' supplied status bar.
                pb1 = newProgressBar(Nothing)
                pb1.Parent = sb1
            End If
            Call setodbcCmd(cmd, reader)
            Call setodbcCmd(cmd1, reader)
            str쿼리 = "delete from " & TBLNAME_계정일계
            str쿼리 = str쿼리 & " where 거래일자 >=" & cls공통.getStrDate(dt전월시작일)
            str쿼리 = str쿼리 & " and 거래일자 <=" & cls공통.getStrDate(dt전월종료일)
            str쿼리 = str쿼리 & " and (자료종류='" & "0" & "' or " & "자료종류='" & "2" & "')"
            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()
            str쿼리 = "select 원장.거래일자,원장.계정코드, 계정.차대변구분 "
            str쿼리 &= ",sum(차변금액) as 차변누계금액, sum(대변금액) as 대변누계금액"
            str쿼리 = str쿼리 & " from " & cls계정원장.TBLNAME_계정원장 & " as 원장"
            str쿼리 = str쿼리 & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 원장.계정코드=계정.계정코드"
            str쿼리 = str쿼리 & " where 원장.거래일자 >=" & cls공통.getStrDate(dt전월시작일)
            str쿼리 = str쿼리 & " and 원장.거래일자 <=" & cls공통.getStrDate(dt전월종료일)
            str쿼리 &= " and 원장.자료종류='" & "0" & "'"
            str쿼리 &= " and 원장.폐기여부='N'"
            str쿼리 &= " group by 원장.거래일자,원장.계정코드,계정.차대변구분"
            str쿼리 &= " order by 원장.거래일자"
            cmd.CommandText = str쿼리
            da.SelectCommand = cmd
            da.Fill(ds, "계정원장")
            lcount = ds.Tables("계정원장").Rows.Count
            ' There is no lcount > 0 guard: with no rows the loop body does not run, and the
            ' marker call after the loop is skipped by its own check.
            For for_index = 0 To lcount - 1
                If Not sb1 Is Nothing Then
                    If CInt((for_index / lcount) * 100) Mod 10 = 0 Then
                        pb1.Value = (for_index / lcount) * 100
                        Application.DoEvents()
                    End If
                End If
                dr = ds.Tables("계정원장").Rows.Item(for_index)
                d마감일자 = Date.Parse(cls공통.checknull(dr.Item("거래일자"), "S"))
                ' Each new date in the ordered rows gets its '5' marker set to 'Y'. Marking is
                ' unconditional here, unlike 일마감's b일마감여부설정 switch.
                If for_index = 0 Or d마감일자 <> d직전마감일자 Then
                    result = 일마감여부_설정(d마감일자)
                    If result = False Then
                        Exit For
                    End If
                    d직전마감일자 = d마감일자
                End If
                d당월대변금액 = CDbl(checknull(dr.Item("차변누계금액"), "D"))
                d잔액 = CDbl(checknull(dr.Item("대변누계금액"), "D"))
                If Trim(checknull(dr.Item("차대변구분"), "S")) = "차" Then
                    d전월이월잔액 = d당월대변금액 - d잔액
                Else
                    d전월이월잔액 = d잔액 - d당월대변금액
                End If
                str쿼리 = "insert into " & TBLNAME_계정일계
                str쿼리 &= " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                str쿼리 &= " values (?"
                str쿼리 &= "," & DATE_QT & checknull(dr.Item("거래일자"), "S") & DATE_QT
                str쿼리 &= ",'" & "2" & "'"
                str쿼리 &= ", " & d당월대변금액
                str쿼리 &= ", " & d잔액
                str쿼리 &= ", " & d전월이월잔액
                str쿼리 &= ", 'Y', 'N'"
                str쿼리 &= ")"
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("계정코드", checknull(dr.Item("계정코드"), "S"))
                cmd1.CommandText = str쿼리
                cmd1.ExecuteNonQuery()
            Next
            If lcount > 0 Then
                result = 일마감여부_설정(d마감일자)
            End If
            ds.Clear()

            ' The month's '3' rows are deleted before being regenerated, for the same
            ' duplicate-avoidance reason as the '2' rows.
            cmd.CommandText = "delete from " & TBLNAME_계정일계
            cmd.CommandText = cmd.CommandText & " where 거래일자 >=" & cls공통.getStrDate(dt전월시작일)
            cmd.CommandText = cmd.CommandText & " and 거래일자 <=" & cls공통.getStrDate(dt전월종료일)
            cmd.CommandText = cmd.CommandText & " and 자료종류='" & "3" & "'"
            cmd.ExecuteNonQuery()
            'DB 월마감
            '잔액 구하데..
            str쿼리 = "insert into " & TBLNAME_계정일계
            str쿼리 = str쿼리 + " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            ' The INSERT ... SELECT reads the '2' rows written moments earlier in this same call,
            ' so the daily rebuild must finish first. Each account gets one '3' row dated dt전월종료일
            ' holding the month's 차변, 대변 and 잔액 sums.
            str쿼리 = str쿼리 + "   (select 일계.계정코드"
            str쿼리 = str쿼리 + "   ," & cls공통.getStrDate(dt전월종료일)
            str쿼리 = str쿼리 + "   ,'" & "3" & "'"
            str쿼리 = str쿼리 + "   , sum(차변금액), sum(대변금액), sum(잔액)"
            str쿼리 = str쿼리 + "   , 'Y', 'N'"
            str쿼리 = str쿼리 + "    from " & TBLNAME_계정일계 & " 일계"
            str쿼리 = str쿼리 + "    where 일계.거래일자 >= " & cls공통.getStrDate(dt전월시작일)
            str쿼리 = str쿼리 + "    and 일계.거래일자 <= " & cls공통.getStrDate(dt전월종료일)
            str쿼리 = str쿼리 + "    and 일계.자료종류='" & "2" & "'"
            str쿼리 = str쿼리 + "    and 일계.폐기여부='N'"
            str쿼리 = str쿼리 + "    group by 일계.계정코드)"

            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()
        Catch ex As System.Exception
            result = False
            Call resetodbcCmd(cmd, reader)
            Call resetodbcCmd(cmd1, reader)
            If Not sb1 Is Nothing And Not pb1 Is Nothing Then
                pb1.Visible = False
                pb1.Dispose()
                sb1.Refresh()
            End If
            ' The last SQL text built is appended to the rethrown message, so the failing or most
            ' recent statement appears with the error.
            Throw New System.Exception(ex.ToString + vbCrLf + vbCrLf + str쿼리)

        End Try
        ds = Nothing
        da = Nothing
        Call resetodbcCmd(cmd, reader)
        Call resetodbcCmd(cmd1, reader)
        If Not sb1 Is Nothing Then
            pb1.Visible = False
            pb1.Dispose()
            sb1.Refresh()
        End If
        Return result
    End Function
    ''' <summary>
    ''' Ensures that every account used by this instance's 전표 (its '0' lines in 계정원장 on dt거래일자) has
    ''' a 계정일계 row with 거래일자 dt누계일자 and the given 자료종류. Missing rows are inserted with zero amounts.
    ''' Errors are rethrown.
    ''' </summary>
    Public Function 누계계정확인(ByVal dt거래일자 As Date, ByVal dt누계일자 As Date, ByVal str자료종류 As String) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Dim tmp_list As New System.Collections.ArrayList
        Dim i As Integer
        Dim strij As String
        Try
            Call setodbcCmd(cmd, reader)

            cmd.CommandText = "select 계정코드 from " & cls계정원장.TBLNAME_계정원장
            cmd.CommandText = cmd.CommandText & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            cmd.CommandText = cmd.CommandText & " and 자료종류='" & "0" & "'"
            cmd.CommandText = cmd.CommandText & " and 전표번호=" & CStr(전표번호)
            reader = cmd.ExecuteReader()
            ' Codes are collected first and the reader closed, because the same command then runs
            ' a lookup per code.
            tmp_list.Clear()
            If reader.HasRows Then
                With tmp_list
                    Do While reader.Read
                        .Add(cls공통.checknull(reader.GetValue(reader.GetOrdinal("계정코드")), "S"))
                    Loop
                End With
            End If
            reader.Close()

            ' A code that appears twice in the list causes no second insert: the row added on the
            ' first pass is found by the lookup on the second.
            For i = 0 To tmp_list.Count - 1
                strij = cls공통.checknull(tmp_list(i), "S")
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("계정코드", strij)
                ' Parameters are bound in the order the '?' markers appear: 계정코드 then 자료종류. That
                ' order matches both the SELECT and the INSERT built after it.
                cmd.Parameters.AddWithValue("자료종류", str자료종류)
                cmd.CommandText = "select * from " & TBLNAME_계정일계
                cmd.CommandText = cmd.CommandText & " where 계정코드=?"
                cmd.CommandText = cmd.CommandText & " and 거래일자=" & DATE_QT & dt누계일자.ToShortDateString & DATE_QT
                cmd.CommandText = cmd.CommandText & " and 자료종류=?"
                reader = cmd.ExecuteReader()
                If reader.HasRows = False Then
                    reader.Close()
                    cmd.CommandText = "insert into " & TBLNAME_계정일계
                    cmd.CommandText = cmd.CommandText & " (계정코드,거래일자,자료종류,차변금액,대변금액,잔액)"
                    cmd.CommandText = cmd.CommandText & " values("
                    cmd.CommandText = cmd.CommandText & "?,"
                    cmd.CommandText = cmd.CommandText & DATE_QT & dt누계일자.ToShortDateString & DATE_QT & ",?"
                    cmd.CommandText = cmd.CommandText & ",0,0,0)"
                    cmd.ExecuteNonQuery()
                Else
                    reader.Close()
                End If
            Next
            tmp_list.Clear()
        Catch ex As System.Exception
            result = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)

        End Try
        tmp_list.Clear()
        tmp_list = Nothing
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Ensures zero '2' rows on the 전표's own 거래일자 for every account the 전표 uses.
    ''' </summary>
    Public Function 일계계정확인() As Boolean
        Return 누계계정확인(Me.거래일자, Me.거래일자, "2")
    End Function
    ''' <summary>
    ''' Ensures zero '4' rows dated 현재 for every account the 전표 uses.
    ''' </summary>
    Public Function 누계계정확인() As Boolean
        Return 누계계정확인(Me.거래일자, Date.Parse(cls기준일자종류.현재), "4")
    End Function
    Public Function 일계누계계정확인() As Boolean
        If 일계계정확인() = False Then
            Return False
        End If
        Return 누계계정확인()
    End Function
    ''' <summary>
    ''' The zero rows must exist first, because 일계집계 only UPDATEs matching 계정일계 rows. An account
    ''' with no row would otherwise have its amounts silently dropped.
    ''' </summary>
    Public Function 일계집계() As Boolean
        If 일계계정확인() = False Then
            Return False
        End If
        Return 일계집계(거래일자, 전표번호, 거래일자, "2")
    End Function
    Public Function 누계집계() As Boolean
        If 누계계정확인() = False Then
            Return False
        End If
        Return 일계집계(거래일자, 전표번호, Date.Parse(cls기준일자종류.현재), "4")
    End Function
    ''' <summary>
    ''' Applies the 전표 to its day's '2' rows and then to the 현재 '4' rows. It stops at the first
    ''' False, but an exception thrown by either step propagates instead.
    ''' </summary>
    Public Function 일계누계집계() As Boolean
        If Me.일계집계() = False Then
            Return False
        End If
        Return 누계집계()
    End Function
    ''' <summary>
    ''' Adds (or, with str연산자 "-", subtracts) the non-폐기 '0' ledger lines of one 전표 into the
    ''' matching 계정일계 rows dated 일계거래일자 of kind str자료종류. It clears their 일마감여부 to 'N'. Example: an
    ''' existing 차변 1000 with a ledger 차변 of 200 becomes 1200 with "+", and 일계복원 then returns it to
    ''' 1000.
    ''' </summary>
    Public Shared Function 일계집계(ByVal 거래일자 As Date, ByVal 전표번호 As Long, ByVal 일계거래일자 As Date, ByVal str자료종류 As String, Optional ByVal str연산자 As String = "+") As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Dim str쿼리 As String
        ' These literals open with g_작업환경.str날짜구분문자 but close with DATE_QT, so the two settings
        ' must pair up for the current DB종류.
        Dim str일계거래일자 As String = g_작업환경.str날짜구분문자 & 일계거래일자.ToShortDateString & DATE_QT
        Dim str거래일자 As String = g_작업환경.str날짜구분문자 & 거래일자.ToShortDateString & DATE_QT

        Try
            Call setodbcCmd(cmd, reader)
            Select Case g_작업환경.DB종류
                Case "MDB"

                ' The MYSQL form lists all three tables after UPDATE and joins them in WHERE. 잔액
                ' changes by the line's signed amount: 차변 minus 대변 for "차" accounts, otherwise 대변
                ' minus 차변.
                Case "MYSQL"
                    str쿼리 = "UPDATE " & TBLNAME_계정일계 _
                    & " AS 일계, " & cls계정원장.TBLNAME_계정원장 _
                    & " AS 원장," & cls계정과목.TBLNAME_계정과목 & " AS 계정" & _
                    " SET 일계.일마감여부='N',일계.차변금액 = 일계.차변금액" & str연산자 & "원장.차변금액" & _
                    ", 일계.대변금액 = 일계.대변금액" & str연산자 & "원장.대변금액" & _
                    ", 일계.잔액=일계.잔액" & str연산자 & _
                    " CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" & _
                    " ELSE 원장.대변금액-원장.차변금액 END" & _
                    " WHERE 원장.거래일자=" & str거래일자 & _
                    " AND 원장.자료종류=" & "'0'" & _
                    " AND 원장.전표번호=" & CStr(전표번호) & _
                    " AND 원장.폐기여부='N'" & _
                    " AND 일계.거래일자=" & str일계거래일자 & _
                    " AND 일계.자료종류=" & "'" & str자료종류 & "'" & _
                    " AND 일계.계정코드=원장.계정코드" & _
                    " AND 원장.계정코드=계정.계정코드"
                ' Every other DB종류 uses UPDATE ... SET ... FROM, qualifying the target columns
                ' with the full table name instead of an alias. The arithmetic and conditions are
                ' the same as in the MYSQL form.
                Case Else
                    str쿼리 = "UPDATE " & TBLNAME_계정일계 _
                    & " SET " & TBLNAME_계정일계 & ".일마감여부='N'" & _
                    ", " & TBLNAME_계정일계 & ".차변금액 = " & TBLNAME_계정일계 & ".차변금액" & str연산자 & "원장.차변금액" & _
                    ", " & TBLNAME_계정일계 & ".대변금액 = " & TBLNAME_계정일계 & ".대변금액" & str연산자 & "원장.대변금액" & _
                    ", " & TBLNAME_계정일계 & ".잔액 = " & TBLNAME_계정일계 & ".잔액" & str연산자 & _
                    "    CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" & _
                    "          ELSE 원장.대변금액-원장.차변금액" & _
                    "    END" & _
                    " FROM " & cls계정원장.TBLNAME_계정원장 & " AS 원장," & cls계정과목.TBLNAME_계정과목 & " AS 계정" & _
                    " WHERE 원장.거래일자=" & str거래일자 & _
                    " AND 원장.자료종류=" & "'0'" & _
                    " AND 원장.전표번호=" & CStr(전표번호) & _
                    " AND 원장.폐기여부='N'" & _
                    " AND " & TBLNAME_계정일계 & ".거래일자=" & str일계거래일자 & _
                    " AND " & TBLNAME_계정일계 & ".자료종류=" & "'" & str자료종류 & "'" & _
                    " AND " & TBLNAME_계정일계 & ".계정코드=원장.계정코드" & _
                    " AND 원장.계정코드=계정.계정코드"
            End Select
            cmd.CommandText = str쿼리
            cmd.ExecuteNonQuery()
        Catch ex As System.Exception
            result = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Reverses this instance's 전표 from its day's '2' rows by running 일계집계 with "-". No 계정확인 step
    ''' is needed, because rows affected by an earlier 집계 already exist.
    ''' </summary>
    Public Function 일계복원() As Boolean
        Return 일계복원(Me.거래일자, Me.전표번호, Me.거래일자, "2")
    End Function
    Public Function 누계복원() As Boolean
        Return 일계복원(Me.거래일자, Me.전표번호, Date.Parse(cls기준일자종류.현재), "4")
    End Function
    Public Function 일계누계복원() As Boolean
        If Me.일계복원() = False Then
            Return False
        End If
        Return Me.누계복원()
    End Function
    ''' <summary>
    ''' Shared reversal: identical to 일계집계 with str연산자 "-".
    ''' </summary>
    Public Shared Function 일계복원(ByVal 거래일자 As Date, ByVal 전표번호 As Long, ByVal 일계거래일자 As Date, ByVal str자료종류 As String) As Boolean
        Return 일계집계(거래일자, 전표번호, 일계거래일자, str자료종류, "-")
    End Function
    ''' <summary>
    ''' Adds d차변금액 and d대변금액 to the non-폐기 '2' row of one account and date, recomputes 잔액 from the
    ''' new totals and sets 일마감여부 'Y'. When no row exists it inserts one with these amounts. Errors
    ''' are rethrown.
    ''' </summary>
    Public Function update일계(ByVal scrid As String, ByVal str계정코드 As String, ByVal str거래일자 As String, ByVal d차변금액 As Double, ByVal d대변금액 As Double, ByVal str차대구분 As String) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Dim str_query As String
        Dim d_잔액 As Double
        Try
            Call setodbcCmd(cmd, reader)
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("계정코드", str계정코드)
            str_query = "SELECT * FROM " & TBLNAME_계정일계
            str_query = str_query & " WHERE 계정코드=?"
            str_query = str_query & " AND 거래일자=" & DATE_QT & str거래일자 & DATE_QT
            str_query = str_query & " AND 자료종류='" & "2" & "'"
            str_query = str_query & " AND 폐기여부='N'"
            cmd.CommandText = str_query
            reader = cmd.ExecuteReader()
            If reader.HasRows Then
                reader.Read()
                ' A found row overwrites the instance fields (ID, 계정코드, 거래일자, 자료종류 and amounts),
                ' so calling this changes the object's state.
                ID = reader.Item("ID")
                계정코드 = reader.Item("계정코드")
                거래일자 = reader.Item("거래일자")
                자료종류 = reader.Item("자료종류")
                차변금액 = reader.Item("차변금액")
                대변금액 = reader.Item("대변금액")

                차변금액 = 차변금액 + d차변금액
                대변금액 = 대변금액 + d대변금액
                ' 잔액 is recomputed from the accumulated totals rather than adjusted. Example: a
                ' stored 차변 100 and 대변 40, plus 대변 30 with "차", gives 대변 70 and 잔액 100 − 70 = 30.
                If str차대구분 = "차" Then
                    잔액 = 차변금액 - 대변금액
                Else
                    잔액 = 대변금액 - 차변금액
                End If
                str_query = "UPDATE " & TBLNAME_계정일계
                str_query = str_query & " SET 차변금액=" & 차변금액
                str_query = str_query & ", 대변금액=" & 대변금액
                str_query = str_query & ", 잔액=" & 잔액
                str_query = str_query & ", 일마감여부='Y'"
                str_query = str_query & " WHERE 계정코드=?"
                str_query = str_query & " AND 거래일자=" & DATE_QT & str거래일자 & DATE_QT
                str_query = str_query & " AND 자료종류='" & "2" & "'"
                str_query = str_query & " AND 폐기여부='N'"
                reader.Close()
                cmd.CommandText = str_query
                cmd.ExecuteNonQuery()
            Else
                reader.Close()
                ' For a new row the balance is just the signed delta. Example: 대변 500 with "차"
                ' gives 잔액 -500.
                If str차대구분 = "차" Then
                    d_잔액 = d차변금액 - d대변금액
                Else
                    d_잔액 = d대변금액 - d차변금액
                End If

                str_query = "INSERT INTO " & TBLNAME_계정일계
                str_query += "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                str_query += "VALUES ("
                str_query = str_query & "?"
                str_query = str_query & "," & DATE_QT & str거래일자 & DATE_QT
                str_query = str_query & ",'" & "2" & "'"
                str_query = str_query & "," & d차변금액
                str_query = str_query & "," & d대변금액
                str_query = str_query & "," & d_잔액
                str_query = str_query & ",'" & "Y" & "'"
                str_query = str_query & ",'" & "N" & "'"
                str_query = str_query & ")"
                cmd.CommandText = str_query
                cmd.ExecuteNonQuery()
            End If

        Catch ex As Exception
            result = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Recalculates, within one transaction, the daily purchase prices for dt시작일자..dt종료일자 and then
    ''' the 상품 and 상품매출원가 '2' rows in that range. The steps are: reset the price rows, seed them
    ''' from sales, apply purchases, fill missing prices, zero the two accounts, then post quantity
    ''' × purchase price per day. Any failure rolls back everything.
    ''' </summary>
    Public Function 매출원가재계산(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        Dim cmd As OdbcCommand
        Dim reader As OdbcDataReader = Nothing
        Dim dataadapt1 As New OdbcDataAdapter
        Dim result As Boolean = True
        Dim dr As DataRow

        Dim myds As DataTable = New DataTable
        Dim nRowCount As Integer
        Dim i As Integer
        Dim sql As String
        Dim objPurchaseDT As New cls상품일자별매입가격
        Dim objPurchase As cls상품매입가격 = New cls상품매입가격("")
        Dim b_begin As Boolean = False
        Dim b_exist As Boolean = False
        Dim d매출금액 As Double
        Dim d매입금액 As Double
        Dim d건별매출원가 As Double
        Try
            result = g_canDoQuery(scrid)
            ' The network check failure is raised as an exception, so it goes through the Catch
            ' path and its error message.
            If result = False Then Throw New System.Exception("네트웍 오류가 발생되었습니다. 작업을 다시 시도하여 주십시오.")

            ' From here on every exit calls exactly one of commitTrans (result True) or
            ' rollbackTrans, either in the Catch or at error1.
            beginTrans()
            b_begin = True

            setodbcCmd(cmd, reader)

            ' 상품별 매출, 매입 가격 정보 갱신
            sql = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            ' The range is cleared first so that the INSERT ... SELECT below creates one fresh row
            ' per date and product.
            sql &= " WHERE 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' 상품별 매출, 매입 가격 일자별 추가 
            sql = "INSERT INTO " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            sql &= "(거래일자, 상품코드, 매출가격, 매입가격, 매입최저가격, 매입최고가격, 등록일시, 등록자)"
            sql &= "SELECT 거래일자, 상품코드, AVG(단가) as 매출가격"
            ' The three purchase columns start at 0. Later steps treat 0 as "no price yet".
            sql &= ", 0, 0, 0"
            ' 등록일시 uses the "u" format with its trailing Z removed, giving year-month-day
            ' hours:minutes:seconds text.
            sql &= "," & DATE_QT & Now().ToString("u").Replace("Z", "") & DATE_QT
            sql &= ",'" & g_작업환경.작업자아이디 & "'"
            sql &= " FROM " & cls매입매출장.TBLNAME_매입매출장
            sql &= " WHERE "
            sql &= "     자료종류='" & "0" & "'"
            sql &= " AND 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            sql &= " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            sql &= " AND 폐기여부='" & "N" & "'"
            sql &= " GROUP BY 거래일자,상품코드"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            '' 매입가격이 누락되는 경우에 대체 매입가격을 입력한다.
            sql = "SELECT 거래일자, 상품코드, AVG(단가) as 매입가격"
            sql &= " FROM " & cls매입매출장.TBLNAME_매입매출장
            sql &= " WHERE "
            sql &= "     자료종류='" & "0" & "'"
            sql &= " AND 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            sql &= " AND (전표종류='" & cls전표종류.매입 & "')"
            sql &= " AND 폐기여부='" & "N" & "'"
            sql &= " GROUP BY 거래일자,상품코드"
            cmd.CommandText = sql
            dataadapt1.SelectCommand = cmd
            dataadapt1.Fill(myds)
            nRowCount = myds.Rows.Count()
            ' For each date and product bought in the range, 매입가격 becomes that day's average
            ' purchase 단가, rounded by round_internal. The lowest and highest prices are widened to
            ' include it.
            For i = 0 To nRowCount - 1
                dr = myds.Rows(i)
                With objPurchaseDT
                    .거래일자 = dr("거래일자")
                    .상품코드 = dr("상품코드")
                    .initData()
                    result = .exist레코드(scrid, b_exist)
                    ' GoTo error1 skips the Catch. With result False, the label block rolls the
                    ' transaction back.
                    If result = False Then GoTo error1
                    .매입가격 = cls작업환경.round_internal(CDbl(dr("매입가격")))

                    ' A stored 0 means unset and is seeded with the new price. Example: a stored
                    ' 최저 900 and 최고 1100 with a new 매입가격 1200 give 최고 1200, while 최저 stays 900.
                    If .매입최저가격 = 0 Then
                        .매입최저가격 = .매입가격
                    End If
                    If .매입최고가격 = 0 Then
                        .매입최고가격 = .매입가격
                    End If
                    If .매입가격 < .매입최저가격 Then
                        .매입최저가격 = .매입가격
                    End If
                    If .매입가격 > .매입최고가격 Then
                        .매입최고가격 = .매입가격
                    End If

                    If b_exist = True Then ' 매출전표에 매입상품을 입력하여 매입가격이 매출가격으로 입력된 경우.
                        sql = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                        sql &= " SET 매입가격=" & .매입가격
                        sql &= ", 매입최저가격=" & .매입최저가격
                        sql &= ", 매입최고가격=" & .매입최고가격
                        sql &= " WHERE 거래일자=" & DATE_QT & .거래일자.ToShortDateString() & DATE_QT
                        sql &= " AND 상품코드='" & .상품코드 & "'"
                        cmd.CommandText = sql
                        cmd.ExecuteNonQuery()
                    Else
                        result = .write매입가격레코드(scrid)
                        If result = False Then GoTo error1
                    End If
                End With
            Next
            myds.Clear()

            ' 상품별 매입가격 정보를 조회하고 매입가격이 없는 경우에는 매출가격에서 가져온다.
            sql = "SELECT * FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            sql &= " WHERE 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            cmd.CommandText = sql
            dataadapt1.SelectCommand = cmd
            dataadapt1.Fill(myds)
            nRowCount = myds.Rows.Count()
            For i = 0 To nRowCount - 1
                dr = myds.Rows(i)
                ' Rows still without a purchase price take one from cls상품매입가격.get매입가격. If that is
                ' also 0, the price becomes 매출가격 divided by d매입단가요율. Example: 매출가격 1300 with 요율
                ' 1.3 gives 1000 before rounding.
                If CDbl(checknull(dr("매입가격"), "D")) = 0 Then
                    objPurchase.상품코드 = dr("상품코드")
                    result = objPurchase.get매입가격(objPurchase.매입가격)
                    If result = False Then GoTo error1
                    With objPurchaseDT
                        .ID = dr("ID")
                        .거래일자 = dr("거래일자")
                        .상품코드 = dr("상품코드")
                        .매출가격 = CDbl(checknull(dr("매출가격"), "D"))
                        .매입가격 = objPurchase.매입가격
                        If .매입가격 = 0 Then
                            .매입가격 = cls작업환경.round_internal(.매출가격 / g_작업환경.d매입단가요율)
                        End If
                        .매입최저가격 = CDbl(checknull(dr("매입최저가격"), "D"))
                        .매입최고가격 = CDbl(checknull(dr("매입최고가격"), "D"))
                        If .매입최저가격 = 0 Then
                            .매입최저가격 = .매입가격
                        End If
                        If .매입최고가격 = 0 Then
                            .매입최고가격 = .매입가격
                        End If
                        If .매입가격 < .매입최저가격 Then
                            .매입최저가격 = .매입가격
                        End If
                        If .매입가격 > .매입최고가격 Then
                            .매입최고가격 = .매입가격
                        End If
                        .등록일시 = Now()
                        .등록자 = g_작업환경.작업자아이디

                        result = .write매입가격레코드(scrid)
                        If result = False Then GoTo error1
                    End With
                End If
            Next
            myds.Clear()

            '매출원가를 갱신한다.
            sql = "UPDATE " & TBLNAME_계정일계
            ' The amounts this routine posts are zeroed first (상품's 대변 here, 상품매출원가's 차변 next), so
            ' rerunning it replaces the cost figures instead of adding to them.
            sql &= " SET 대변금액=0"
            sql &= " WHERE 계정코드='" & cls계정코드.상품 & "'"
            sql &= " AND 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            sql &= " AND 자료종류='" & "2" & "'"
            sql &= " AND 폐기여부='N'"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            sql = "UPDATE " & TBLNAME_계정일계
            sql &= " SET 차변금액=0"
            sql &= " WHERE 계정코드='" & cls계정코드.상품매출원가 & "'"
            sql &= " AND 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            sql &= " AND 자료종류='2'"
            sql &= " AND 폐기여부='N'"
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()

            ' The cost per day is the sum of 수량 × that day's 매입가격 for sales lines. Lines without a
            ' price row join to NULL and are left out of SUM.
            sql = "SELECT 입출.거래일자, SUM(입출.공급가) AS 매출금액, SUM(입출.수량*일매.매입가격) AS 매입금액"
            sql &= " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            sql &= " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일매"
            sql &= " ON 입출.거래일자=일매.거래일자 AND 입출.상품코드=일매.상품코드"
            sql &= " WHERE "
            sql &= "     입출.자료종류='" & "0" & "'"
            sql &= " AND 입출.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString() & DATE_QT
            sql &= " AND 입출.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString() & DATE_QT
            sql &= " AND (입출.전표종류='" & cls전표종류.매출 & "' OR 입출.전표종류='" & cls전표종류.AS선출고 & "')"
            sql &= " AND 입출.폐기여부='" & "N" & "'"
            sql &= " GROUP BY 입출.거래일자"

            cmd.CommandText = sql
            dataadapt1.SelectCommand = cmd
            myds.Clear()
            dataadapt1.Fill(myds)
            nRowCount = myds.Rows.Count()
            For i = 0 To nRowCount - 1
                dr = myds.Rows(i)
                '매입원가재계산.
                '매입원가 = 매입가격(수량 * 단가).
                d매입금액 = CDbl(checknull(dr("매입금액"), "D"))
                ' When purchase prices include 부가세, the cost is divided by 1.1. Example: 11000
                ' becomes 10000 after round_internal.
                If g_작업환경.b부가세포함매입단가 = True Then
                    d매입금액 = cls작업환경.round_internal(d매입금액 / 1.1)
                End If
                d건별매출원가 = 0
                ' The cost is posted to the 대변 side of 상품 and then to the 차변 side of 상품매출원가, both
                ' through update일계 with "차" as the balance rule.
                d매출금액 = d매입금액
                result = update일계(scrid, cls계정코드.상품, checknull(dr("거래일자"), "S"), d건별매출원가, d매출금액, "차")
                If result = False Then GoTo error1
                '대변금액 << 매입금액
                d건별매출원가 = d매입금액
                d매출금액 = 0
                result = update일계(scrid, cls계정코드.상품매출원가, checknull(dr("거래일자"), "S"), d건별매출원가, d매출금액, "차")
                If result = False Then GoTo error1
            Next
            myds.Clear()
        Catch ex As System.Exception
            result = False
            resetodbcCmd(cmd, reader)
            If b_begin = True Then
                rollbackTrans()
            End If
            b_begin = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
' Reached both on normal completion and through GoTo error1. It commits only when result is still
' True.
error1:
        resetodbcCmd(cmd, reader)
        If b_begin = True Then
            If result = True Then
                commitTrans()
            Else
                rollbackTrans()
            End If
        End If
        Return result
    End Function

#Region "데이타무결성"
    ''' <summary>
    ''' Runs the whole daily close inside one transaction with a progress form. Without b강제마감, it
    ''' processes each date from 기초 to 현재 whose 일마감 marker is 'N' or missing, one at a time. With
    ''' b강제마감, it processes the given range in one pass. It then runs the monthly closes and
    ''' recomputes the current account, customer and stock balances.
    ''' </summary>
    Public Function 일마감_종합(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, ByVal b강제마감 As Boolean, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim frm As StatusProgressForm = Nothing
        Dim reader As OdbcDataReader = Nothing
        Dim dataadapt1 As New OdbcDataAdapter
        Dim result As Boolean = False
        Dim dr As DataRow
        Dim myds As DataTable = New DataTable
        Dim msg As String
        Dim msg1 As String = ""
        Dim dt마감시작일 As Date
        Dim b_연계월마감 As Boolean
        Dim dt연계시작일 As Date
        Dim dt연계종료일 As Date
        Dim objAcntLeg As cls계정원장
        Dim objAcntDil As cls계정일계
        Dim objBuySell As cls매입매출장
        Dim objBrive As cls거래처원장
        Dim rtnValue As Boolean = False
        Dim ok_complete As Boolean = False
        Dim i As Integer
        Dim iMonth As Integer
        Try
            ' The month loops below rebuild dates from a single year plus month numbers, so a
            ' range crossing years is refused before any work starts.
            If dt시작일자.Year <> dt종료일자.Year Then
                MsgBox("시작일자와 종료일자의 연도가 다릅니다." & vbCrLf & "연도가 같아야 합니다.", MsgBoxStyle.Exclamation)
                Return False
            End If
            result = g_canDoQuery(scrid)
            If result = False Then Return result

            msg = "일마감작업 처리 중 입니다." & vbCrLf & "잠시 기다려 주십시오." & vbCrLf
            frm = New StatusProgressForm
            frm.set제목("처리 상태")
            frm.setPBVisible()
            frm.lbMsg.Text = msg
            frm.TopMost = True
            frm.Show()

            beginTrans()
            ok_complete = True
            setodbcCmd(cmd, reader)
            objAcntLeg = New cls계정원장(scrid)
            objAcntDil = New cls계정일계(scrid)
            objBuySell = New cls매입매출장(scrid)
            objBrive = New cls거래처원장(scrid)

            ' Selects the distinct dates of non-폐기 전표 rows between 기초 and 현재 whose '5' marker is
            ' 'N' or absent (the left join yields NULL). Each of these dates still needs closing.
            If b강제마감 = False Then
                msg1 = "SELECT DISTINCT C.거래일자"
                msg1 &= " FROM (SELECT DISTINCT A.거래일자, B.일마감여부 FROM " & cls전표.TBLNAME_전표 & " A"
                msg1 &= " LEFT JOIN " & TBLNAME_계정일계 & " B"
                msg1 &= " ON (A.거래일자=B.거래일자"
                msg1 &= "    AND B.계정코드='" & cls계정코드.일마감 & "'"
                msg1 &= "    AND B.자료종류='" & "5" & "'"
                msg1 &= "    )"
                msg1 &= " WHERE A.거래일자 >=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
                msg1 &= " AND A.거래일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT
                msg1 &= " AND A.폐기여부='N'"
                msg1 &= ") C WHERE C.일마감여부='N' OR C.일마감여부 IS NULL"
                cmd.CommandText = msg1
                dataadapt1.SelectCommand = cmd
                dataadapt1.Fill(myds)
            End If
            i = 0
            dt마감시작일 = Date.Parse("0001-01-01")
            b_연계월마감 = False
            i = 0
            ' Without b강제마감, each pass takes the next unclosed date as a one-day range and records
            ' the first and last dates read for the monthly step. With b강제마감, it runs once over
            ' the caller's range and then leaves the loop.
            Do While True
                If b강제마감 = False Then
                    If (myds.Rows.Count <= 0) Or (i >= myds.Rows.Count) Then Exit Do
                    dr = myds.Rows(i)
                    dt시작일자 = dr("거래일자")
                    dt종료일자 = dt시작일자
                    b_연계월마감 = True
                    If i = 0 Then
                        dt연계시작일 = dt시작일자
                    End If
                    dt연계종료일 = dt시작일자
                    i = i + 1
                End If

                frm.lbMsg.Text = msg & "일마감 처리 중..."
                frm.setPBValue(7)
                Application.DoEvents()
                ' Each range first runs cls계정원장's 매출원가재계산, then this class's 일마감 with marker
                ' setting on. Any False jumps to error1, where the transaction is rolled back.
                result = objAcntLeg.매출원가재계산(scrid, dt시작일자, dt종료일자, False, False)
                If result = False Then GoTo error1
                result = objAcntDil.일마감(scrid, dt시작일자, dt종료일자, True)
                If result = False Then GoTo error1
                If b강제마감 Then
                    frm.lbMsg.Text = msg & "월마감 처리 중..."
                    frm.setPBValue(14)
                    Application.DoEvents()
                End If
                If b강제마감 Then
                    ' A forced close runs the customer and 매입매출장 monthly closes for every month
                    ' from the start month to the end month of the same year.
                    For iMonth = dt시작일자.Month To dt종료일자.Month
                        dt마감시작일 = Date.Parse(Format(dt시작일자.Year, "0000") & "-" & Format(iMonth, "00") & "-" & "01")
                        result = objBrive.월마감(scrid, dt마감시작일)
                        If result = False Then GoTo error1

                        result = objBuySell.월마감(scrid, dt마감시작일)
                        If result = False Then GoTo error1
                    Next iMonth
                End If
                If b강제마감 Then
                    Exit Do
                End If
            Loop
            If b강제마감 = False And b_연계월마감 Then
                frm.lbMsg.Text = msg & "월마감 처리 중..."
                frm.setPBValue(14)
                Application.DoEvents()
            End If
            If b강제마감 = False And b_연계월마감 Then
                ' After unforced daily closes, the monthly closes cover every month from the month
                ' of the first date read to the month of the last date read, in the first date's
                ' year.
                For iMonth = dt연계시작일.Month To dt연계종료일.Month
                    dt마감시작일 = Date.Parse(Format(dt연계시작일.Year, "0000") & "-" & Format(iMonth, "00") & "-" & "01")
                    result = objBrive.월마감(scrid, dt마감시작일)
                    If result = False Then GoTo error1

                    result = objBuySell.월마감(scrid, dt마감시작일)
                    If result = False Then GoTo error1
                Next iMonth
            End If
            ' Current balances are recomputed only if some work ran. With no unclosed dates and no
            ' force, the transaction commits with nothing changed and the function still returns
            ' True.
            If b강제마감 = True Or b_연계월마감 = True Then
                frm.lbMsg.Text = msg & "현잔액 집계 중..."
                frm.setPBValue(56)
                Application.DoEvents()
                With objAcntDil
                    result = .update현재계정잔액(scrid, sb1)
                    If result = False Then GoTo error1
                End With
                frm.setPBValue(70)
                Application.DoEvents()
                With objBrive
                    result = .update현재외상잔액(scrid)
                    If result = False Then GoTo error1
                End With
                frm.setPBValue(84)
                Application.DoEvents()
                With objBuySell
                    result = .update현재고()
                    If result = False Then GoTo error1
                End With
            End If

            If ok_complete = True Then
                commitTrans()
            End If
            ok_complete = False
            frm.setPBValue(100)
            Application.DoEvents()


            rtnValue = True
        Catch ex As Exception
            If Not frm Is Nothing Then
                frm.resetPBVisible()
                frm.TopMost = False
                frm.Visible = False
                frm.Dispose()
            End If
            rtnValue = False
            If ok_complete = True Then
                rollbackTrans()
            End If
            ok_complete = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
' Reached normally and through GoTo. ok_complete is still True only when a GoTo left the work
' unfinished, so this rollback never follows a commit.
error1:
        If ok_complete = True And rtnValue = False Then rollbackTrans()
        resetodbcCmd(cmd, reader)
        If Not frm Is Nothing Then
            frm.resetPBVisible()
            frm.TopMost = False
            frm.Visible = False
            frm.Dispose()
        End If
        Return rtnValue
    End Function
#End Region

    ''' <summary>
    ''' Monthly close in one transaction. It runs this class's 월마감 and then update현재계정잔액, which sums
    ''' the '2' rows 월마감 has just rebuilt, followed by the 상품 monthly close, the stock refresh and
    ''' the customer monthly close with its balance refresh.
    ''' </summary>
    Public Function 월마감_종합(ByVal scrid As String, ByVal dt처리연월 As Date, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        Dim rtnValue As Boolean = False
        Dim ok_complete As Boolean = False
        Dim obj계정일계 As cls계정일계
        Dim obj매입매출장 As cls매입매출장
        Dim obj상품월마감 As cls상품월마감
        Dim obj거래처 As cls거래처원장
        Try
            beginTrans()
            ok_complete = True
            obj계정일계 = New cls계정일계("")
            With obj계정일계
                If .월마감(scrid, dt처리연월, sb1) = False Then GoTo error1
                If .update현재계정잔액(scrid, sb1) = False Then GoTo error1
            End With
            obj상품월마감 = New cls상품월마감
            With obj상품월마감
                If .월마감(scrid, dt처리연월, sb1) = False Then GoTo error1
            End With
            obj매입매출장 = New cls매입매출장("")
            With obj매입매출장
                If .update현재고() = False Then GoTo error1
            End With

            obj거래처 = New cls거래처원장("")
            With obj거래처
                If .월마감(scrid, dt처리연월, sb1) = False Then GoTo error1
                If .update현재외상잔액(scrid) = False Then GoTo error1
            End With


            ' The return value is whatever commitTrans reports, so a failed commit also reaches
            ' the rollback check at error1.
            rtnValue = commitTrans()
        Catch ex As Exception
            rtnValue = False
            If ok_complete = True Then
                rollbackTrans()
            End If
            ok_complete = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
error1:
        ' The success message appears only after a commit that reported True.
        If ok_complete = True And rtnValue = False Then rollbackTrans()
        If rtnValue = True Then
            MsgBox("월마감 작업이 정상적으로 끝났습니다.", MsgBoxStyle.Information)
        End If
        Return rtnValue
    End Function
    ''' <summary>
    ''' Upserts the single 'F' row on the 기초 date, setting its 일마감여부 to str여부. An inserted row gets
    ''' an empty 계정코드, zero amounts and 폐기여부 'N'. Errors are rethrown.
    ''' </summary>
    Private Function 기초잔액집계여부_기록(ByVal str여부) As Boolean
        Dim result As Boolean = True
        Dim exist_flag As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim reader As Odbc.OdbcDataReader
        Dim str_query As String
        Try
            setodbcCmd(cmd, reader)
            str_query = "select 일마감여부 from " & TBLNAME_계정일계
            str_query = str_query & " where "
            str_query = str_query & "    거래일자=" & cls기준일자종류.get기초일자()
            str_query = str_query & " and 자료종류='" & "F" & "'"
            cmd.CommandText = str_query
            reader = cmd.ExecuteReader()
            exist_flag = False
            If reader.HasRows Then
                exist_flag = True
            End If
            reader.Close()
            If exist_flag = True Then
                str_query = "update " & TBLNAME_계정일계
                str_query += " set 일마감여부='" + str여부 + "'"
                str_query = str_query & " where "
                str_query = str_query & "    거래일자=" & cls기준일자종류.get기초일자()
                str_query = str_query & " and 자료종류='" & "F" & "'"
            Else
                str_query = "insert into " & TBLNAME_계정일계
                str_query = str_query & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
                str_query = str_query & "values ("
                ' The 'F' row is keyed only by date and 자료종류. Its 계정코드 is written as an empty
                ' string to satisfy the NOT NULL column.
                str_query = str_query & "''"
                str_query = str_query & "," & cls기준일자종류.get기초일자()
                str_query = str_query & ",'" & "F" & "'"
                str_query = str_query & ", " & "0"
                str_query = str_query & ", " & "0"
                str_query = str_query & ", " & "0"
                str_query += ",'" + str여부 + "', 'N'"
                str_query = str_query & ")"
            End If
            cmd.CommandText = str_query
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            result = False
            resetodbcCmd(cmd, reader)
            Throw New System.Exception(ex.ToString)
        End Try
        resetodbcCmd(cmd, reader)
        Return result
    End Function
    ''' <summary>
    ''' Records the 'F' flag as "Y". get기초잔액집계여부 reports True for any 'F' row, whatever this value
    ''' is.
    ''' </summary>
    Public Function 기초잔액집계여부_설정() As Boolean
        Return 기초잔액집계여부_기록("Y")
    End Function
    ''' <summary>
    ''' Records the 'F' flag as "N". The row stays in place, so get기초잔액집계여부 still finds it.
    ''' </summary>
    Public Function 기초잔액집계여부_초기화() As Boolean
        Return 기초잔액집계여부_기록("N")
    End Function
End Class
