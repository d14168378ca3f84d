' Two ODBC-backed table helpers live here. The first creates the deposit-kind table, seeds it with
' nine default rows when no active row is found, and fills a combo box with "name=code" items. The
' second creates the update-history table and reads its newest row per program, either to decide
' whether a newer version should be offered or to fill the instance fields. Every database method
' gets its command through setodbcCmd and releases it through resetodbcCmd. writeDefault예금종류,
' load예금종류 and canUpdate retry on OdbcException while checkDB도소매관리 succeeds, and give up after the
' fourth failure.
Option Strict Off
Option Explicit On 

Imports System.Data.Odbc
Imports System.Windows.Forms

''' <summary>
''' The public fields mirror the table's columns, but every member that touches the database is
''' Shared and never reads them.
''' </summary>
Public Class cls예금종류
    Public id As Integer
    Public 예금종류 As String
    Public 예금종류명 As String
    Public 계정코드 As String
    Public 비고 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' Table name concatenated into every statement of this class.
    ''' </summary>
    Public Shared TBLNAME_예금종류 As String = "예금종류"

    ''' <summary>
    ''' Returns True once CREATE TABLE runs. It returns False when g_canDoQuery refuses (after a
    ''' message box) or when any exception is raised, such as the statement failing because the
    ''' table already exists.
    ''' </summary>
    Public Shared Function create예금종류(ByVal scrid As String) As Boolean
        create예금종류 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create예금종류 = False
                Exit Function
            End If
            setodbcCmd(cmd, dr)

            Dim strSQL As String
            strSQL = "CREATE TABLE " & TBLNAME_예금종류
            strSQL = strSQL & "("
            ' MySQL gets AUTO_INCREMENT and any other DB종류 value gets IDENTITY(1,1), so ID is
            ' always assigned by the database and the INSERTs below leave it out.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "예금종류       char (1)  NULL ,"
            strSQL = strSQL & "예금종류명     VARCHAR (50)  NULL ,"
            strSQL = strSQL & "계정코드       VARCHAR (24)  NULL DEFAULT '보예',"
            strSQL = strSQL & "비고           VARCHAR (50)  NULL ,"
            strSQL = strSQL & "폐기여부       VARCHAR (1)  NULL DEFAULT 'N',"
            strSQL = strSQL & "CONSTRAINT U1_예금종류 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis as table options.
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch e As Exception
            create예금종류 = False
        End Try
        resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Inserts the nine default rows in one transaction. It is called only from load예금종류 when the
    ''' active-row query comes back empty.
    ''' </summary>
    Private Shared Sub writeDefault예금종류(ByVal scrid As String)
        Dim bResult As Boolean
        Dim idx As Integer
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim nTryCount As Integer
        ' The three arrays are parallel: index i of each forms one row, so idx = 0 inserts code
        ' "1", name "보통예금", account "보예". Changing the row count means resizing all three and the
        ' loop bound 8.
        Dim 예금종류(8) As String
        예금종류(0) = "1"
        예금종류(1) = "2"
        예금종류(2) = "3"
        예금종류(3) = "4"
        예금종류(4) = "5"
        예금종류(5) = "6"
        예금종류(6) = "7"
        예금종류(7) = "8"
        예금종류(8) = "9"

        Dim 예금종류명(8) As String
        예금종류명(0) = "보통예금"
        예금종류명(1) = "당좌예금"
        예금종류명(2) = "정기예금"
        예금종류명(3) = "정기적금"
        예금종류명(4) = "금전식탁"
        예금종류명(5) = "개발신탁"
        예금종류명(6) = "상호부금"
        예금종류명(7) = "단기대출"
        예금종류명(8) = "장기대출"

        Dim 계정코드(8) As String
        계정코드(0) = "보예"
        계정코드(1) = "당예"
        계정코드(2) = "단금"
        계정코드(3) = "단금"
        계정코드(4) = "단금"
        계정코드(5) = "단금"
        계정코드(6) = "단금"
        계정코드(7) = "단차"
        계정코드(8) = "장차"


        nTryCount = 0
        bResult = True

        Dim bTransStart As Boolean = False
        ' On success the loop body runs once and reaches Exit Do. An OdbcException rolls back and,
        ' if checkDB도소매관리 passes, starts again with a fresh transaction, so rows from the failed
        ' attempt are not kept.
        Do
            Try
                'Begin Transaction
                beginTrans()
                bTransStart = True

                setodbcCmd(cmd, dr)
                For idx = 0 To 8
                    cmd.CommandText = "INSERT INTO " & TBLNAME_예금종류 & _
                                      "(예금종류, 예금종류명, 계정코드, 폐기여부)" & _
                                      " VALUES(" & _
                                      "'" & 예금종류(idx) & "','" & 예금종류명(idx) & "','" & 계정코드(idx) & "','N'" & _
                                      ")"
                    cmd.ExecuteNonQuery()
                Next
                ' The commit result becomes the outcome. A False commit leaves bTransStart True,
                ' so the rollback after the loop runs.
                bResult = commitTrans()
            Catch odbcException As OdbcException
                resetodbcCmd(cmd, dr)
                If bTransStart Then rollbackTrans()
                bTransStart = False
                bResult = False
                nTryCount = nTryCount + 1
                ' Failures 1 to 3 retry, and the fourth (nTryCount = 4) shows the message and
                ' stops, so there are at most four attempts.
                If nTryCount > 3 Then
                    disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", odbcException, 0)
                    Exit Do
                Else
                    If Not checkDB도소매관리(scrid) Then Exit Do
                    bResult = True
                    Continue Do
                End If
            Catch e As Exception
                bResult = False
                resetodbcCmd(cmd, dr)
                If bTransStart Then rollbackTrans()
                bTransStart = False
                disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
            End Try
            Exit Do
        Loop
        ' Only reached with both flags set when the commit itself reported failure, because the
        ' Catch blocks already clear bTransStart.
        If bTransStart And Not bResult Then
            rollbackTrans()
        End If

        resetodbcCmd(cmd, dr)
    End Sub

    ''' <summary>
    ''' Fills cb with one "name=code" item per row whose 폐기여부 is 'N', in code order, e.g. "보통예금=1".
    ''' It returns False only when an error ends the method.
    ''' </summary>
    Public Shared Function load예금종류(ByVal scrid As String _
        , ByRef cb As System.Windows.Forms.ComboBox _
                    ) As Boolean
        '예금종류콤보박스에 항목을 추가함
        load예금종류 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim nTryCount As Integer
        nTryCount = 0
        Do
            Try
                ' Cleared at the start of every attempt, so a retry after a partial read does not
                ' duplicate items.
                cb.Items.Clear()
                setodbcCmd(cmd, dr)

                Dim str조회 As String
                str조회 = "select * from " & TBLNAME_예금종류 _
                    & " where 폐기여부='N'" _
                    & " order by 예금종류"
                cmd.CommandText = str조회

                dr = cmd.ExecuteReader()
                ' An empty result seeds defaults and re-queries. This also happens when rows exist
                ' but all are discarded, which adds nine more rows. Seeding errors are reported
                ' inside writeDefault예금종류, so the re-query may still be empty, leaving the combo
                ' empty with True returned.
                If dr.HasRows = False Then
                    dr.Close()
                    writeDefault예금종류(scrid)
                    cmd.CommandText = str조회
                    dr = cmd.ExecuteReader()
                End If

                If dr.HasRows Then
                    Dim strTemp예금종류 As String
                    Dim str예금종류명 As String
                    Do While dr.Read()
                        strTemp예금종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("예금종류")), "S")
                        str예금종류명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("예금종류명")), "S")
                        cb.Items.Add("" & str예금종류명 & "=" & strTemp예금종류)
                    Loop
                End If

                dr.Close()
                cmd.Dispose()
            Catch odbcException As OdbcException
                resetodbcCmd(cmd, dr)
                load예금종류 = False
                nTryCount = nTryCount + 1
                ' Same four-attempt limit. load예금종류 is set back to True before each retry so a
                ' later success reports True.
                If nTryCount > 3 Then
                    disErrMsg(scrid, "네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", odbcException, 0)
                    Exit Do
                Else
                    If Not checkDB도소매관리(scrid) Then Exit Do
                    load예금종류 = True
                    Continue Do
                End If
            Catch e As Exception
                load예금종류 = False
                resetodbcCmd(cmd, dr)
                disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
            End Try
            Exit Do
        Loop
        resetodbcCmd(cmd, dr)
    End Function
End Class

''' <summary>
''' The fields hold one update-history row. get레코드 fills them, and canUpdate only queries and does
''' not set them.
''' </summary>
Public Class cls업데이트이력
    Public ID As Long
    Public 게시일자 As DateTime
    Public 프로그램명 As String
    Public 초기버전 As String
    Public 최종버전 As String
    Public 최종버전일자 As DateTime
    ''' <summary>
    ''' canUpdate treats only "Y" as allowing an update, matching the column default 'Y'.
    ''' </summary>
    Public 업데이트가능 As String  'Yes, No
    Public 내용 As String

    Public Shared TBLNAME_업데이트이력 As String = "업데이트이력"

    ''' <summary>
    ''' Same contract as create예금종류: False after a refused g_canDoQuery or any exception.
    ''' </summary>
    Public Shared Function create업데이트이력(ByVal scrid As String) As Boolean
        create업데이트이력 = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                create업데이트이력 = False
                Exit Function
            End If
            setodbcCmd(cmd, dr)

            Dim strSQL As String
            strSQL = "CREATE TABLE " & TBLNAME_업데이트이력
            strSQL = strSQL & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "게시일자       datetime NOT NULL ,"
            strSQL = strSQL & "프로그램명     VARCHAR (50)  NOT NULL ,"
            strSQL = strSQL & "초기버전       VARCHAR (50)  NULL ,"
            strSQL = strSQL & "최종버전       VARCHAR (50)  NULL ,"
            strSQL = strSQL & "최종버전일자   datetime NULL ,"
            strSQL = strSQL & "업데이트가능   char (1)  NULL DEFAULT 'Y',"
            strSQL = strSQL & "내용           VARCHAR (4000)  NULL ,"
            ' Rows are keyed by posting date, program name and ID together, while the separate
            ' UNIQUE constraint keeps ID alone distinct.
            strSQL = strSQL & "CONSTRAINT PK_업데이트이력 PRIMARY KEY " & vbTab & "(게시일자,프로그램명,ID),"
            strSQL = strSQL & "CONSTRAINT U1_업데이트이력 UNIQUE (ID)"
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch e As Exception
            create업데이트이력 = False
        End Try
        resetodbcCmd(cmd, dr)
    End Function

    '로그인 버전 vs DB에 최종업데이트 버전을 비교하여
    'canUpdate = True인 경우에만 업데이트를 수행한다.
    Public Function canUpdate(ByVal scrid As String _
                        , ByVal dt작업일자 As DateTime _
                        , ByVal str프로그램명 As String) As String
        Dim b업데이트 As Boolean = True
        With Me
            Dim strDATE작업일자 As String
            strDATE작업일자 = g_작업환경.str날짜구분문자 & _
                        dt작업일자.ToShortDateString & _
                        DATE_QT
            Dim cmd As Odbc.OdbcCommand
            Dim dr As Odbc.OdbcDataReader
            Dim nTryCount As Integer
            Dim strSQL As String
            Dim 프로그램의최종버전ID As Long
            Dim str최종버전 As String
            nTryCount = 0
            Do
                Try
                    ' With no usable connection (Nothing, Broken or Closed) the method returns ""
                    ' at once, before any command is created.
                    If (g_odbcConnection Is Nothing) Then
                        canUpdate = ""
                        Exit Function
                    End If
                    Select Case g_odbcConnection.State
                        Case ConnectionState.Broken
                            canUpdate = ""
                            Exit Function
                        Case ConnectionState.Closed
                            canUpdate = ""
                            Exit Function
                    End Select
                    setodbcCmd(cmd, dr)

                    ' The CASE turns a program with no history into MAX_ID 0. The name is a bound
                    ' parameter, while the ID is concatenated as a number in the second query.
                    strSQL = "SELECT (CASE WHEN MAX(ID) IS NULL THEN 0 ELSE MAX(ID) END) AS MAX_ID FROM " & _
                            TBLNAME_업데이트이력 & " WHERE 프로그램명=?"
                    cmd.CommandText = strSQL
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@프로그램명", If(str프로그램명, ""))
                    dr = cmd.ExecuteReader()
                    If dr.HasRows Then
                        dr.Read()
                        프로그램의최종버전ID = CLng(cls공통.checknull(dr("MAX_ID"), "L"))
                    End If
                    dr.Close()
                    strSQL = "SELECT 업데이트가능, 최종버전" & _
                            " FROM " & TBLNAME_업데이트이력 & _
                            " WHERE 프로그램명=?" & _
                            " AND ID = " & 프로그램의최종버전ID
                    cmd.CommandText = strSQL
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@프로그램명", If(str프로그램명, ""))
                    dr = cmd.ExecuteReader()
                    Dim str업데이트가능 As String
                    ' No matching row, as with ID 0, counts as "N", so no update.
                    If dr.HasRows Then
                        dr.Read()
                        str업데이트가능 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("업데이트가능")), "S")
                        str최종버전 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종버전")), "S")
                    Else
                        str업데이트가능 = "N"
                    End If
                    dr.Close()
                    If str업데이트가능 = "Y" Then
                        If Application.ProductVersion = str최종버전 Then
                            b업데이트 = False
                        End If
                    Else
                        b업데이트 = False
                    End If
                    cmd.Dispose()
                Catch odbcException As OdbcException
                    resetodbcCmd(cmd, dr)
                    b업데이트 = False
                    nTryCount = nTryCount + 1
                    ' Same four-attempt limit as the other methods. b업데이트 is set back to True
                    ' before a retry so a later successful pass decides afresh.
                    If nTryCount > 3 Then
                        disErrMsg(scrid, "canUpdate(): 네트웍 오류 또는 DB 관련 오류가 발생되었습니다.", odbcException, 0)
                        Exit Do
                    Else
                        If Not checkDB도소매관리(scrid) Then
                            Exit Do
                        End If
                        b업데이트 = True
                        Continue Do
                    End If
                Catch e As Exception
                    b업데이트 = False
                    resetodbcCmd(cmd, dr)
                    disErrMsg(scrid, "canUpdate(): 오류가 발생되었습니다.", e, 0)
                End Try
                Exit Do
            Loop
            resetodbcCmd(cmd, dr)
            ' Every path that cleared b업데이트 (not allowed, same version, or failure) turns the
            ' result into "".
            If Not b업데이트 Then
                str최종버전 = ""
            End If
            canUpdate = str최종버전

        End With
    End Function

    ''' <summary>
    ''' Shows one modal box per entry in the exception's Errors collection, with its index, message,
    ''' native code, source and SQLState.
    ''' </summary>
    Public Sub DisplayOdbcErrorCollection(ByVal myException As OdbcException)
        Dim i As Integer
        For i = 0 To myException.Errors.Count - 1
            MessageBox.Show("Index #" & i.ToString() & ControlChars.Cr _
            & "Message: " & myException.Errors(i).Message & ControlChars.Cr _
            & "Native: " & myException.Errors(i).NativeError.ToString() & ControlChars.Cr _
            & "Source: " & myException.Errors(i).Source & ControlChars.Cr _
            & "SQL: " & myException.Errors(i).SQLState & ControlChars.Cr)
        Next i
    End Sub

    ''' <summary>
    ''' Loads the newest row for the current 프로그램명 into this instance's fields, so 프로그램명 must be set
    ''' first as the query key. It returns False only when g_canDoQuery refuses or an exception
    ''' occurs, and it does not retry.
    ''' </summary>
    Public Function get레코드() As Boolean
        get레코드 = True
        Dim strDATE작업일자 As String
        strDATE작업일자 = g_작업환경.str날짜구분문자 & _
                    게시일자.ToShortDateString & _
                    DATE_QT
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Try
            If Not g_canDoQuery("DBMGT") Then
                MsgBox("잠시 후에 다시 시도하십시오.", MsgBoxStyle.Information)
                get레코드 = False
                Exit Function
            End If
            setodbcCmd(cmd, dr)

            Dim strSQL As String
            Dim str게시일자 As String
            Dim 최종ID As Long
            ' Unlike canUpdate, MAX has no CASE, so a program with no history yields NULL. Because
            ' the second query filters by the same name, it then matches nothing, and unless that
            ' conversion raises, the fields stay unchanged and True is returned.
            strSQL = "SELECT MAX(id) AS max_id FROM " & TBLNAME_업데이트이력 & " WHERE 프로그램명=?"
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@프로그램명", If(프로그램명, ""))
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                최종ID = CLng(cls공통.checknull(dr.GetValue(dr.GetOrdinal("max_id")), "L"))
            End If
            dr.Close()

            strSQL = "SELECT *  FROM " & TBLNAME_업데이트이력 & " WHERE 프로그램명=?" & _
                                        " AND ID = " & 최종ID
            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@프로그램명", If(프로그램명, ""))
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                ID = CLng(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "L"))
                str게시일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("게시일자")), "S")
                ' Empty date text becomes 0001-01-01, the same date as DateTime.MinValue.
                If str게시일자 <> "" Then
                    게시일자 = DateTime.Parse(str게시일자)
                Else
                    게시일자 = DateTime.Parse("0001-01-01")
                End If
                프로그램명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("프로그램명")), "S")
                초기버전 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("초기버전")), "S")
                최종버전 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종버전")), "S")
                ' str게시일자 is reused as scratch text for the second date column.
                str게시일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종버전일자")), "S")
                If str게시일자 <> "" Then
                    최종버전일자 = DateTime.Parse(str게시일자)
                Else
                    최종버전일자 = DateTime.Parse("0001-01-01")
                End If
                업데이트가능 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("업데이트가능")), "S")
                내용 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("내용")), "S")
            End If
            dr.Close()
            cmd.Dispose()
        Catch e As Exception
            get레코드 = False
            resetodbcCmd(cmd, dr)
            disErrMsg("DBMgt", "오류가 발생되었습니다.", e, 0)
        End Try
        resetodbcCmd(cmd, dr)
    End Function
End Class
