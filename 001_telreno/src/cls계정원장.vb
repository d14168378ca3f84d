' Stores and reports account ledger (계정원장) rows over ODBC. One object carries the fields of a
' single row, and its methods create the table, insert rows, flag or delete them, compute balances
' and fill FarPoint sheets. Writers pass string fields through verifyFieldValue and bind codes as
' positional '?' parameters through setQueryParams; dates and amounts are spliced into the SQL
' text. get계정원장잔액 supplies the carry-forward that loadSpread계정별원장 extends row by row with day,
' month and running totals. write기초잔액 and 기초잔액집계 keep the opening-balance rows and their 계정일계
' summary in step, and 매출원가재계산 rebuilds daily purchase prices, then rewrites cost-of-sales ledger
' pairs through write계정원장레코드.
Imports System.Data.Odbc

''' <summary>
''' Each instance is both the buffer for one ledger row and the holder of result totals. 매출원가재계산
''' fills the object's own public fields and writes the object itself, so calling it replaces
''' whatever row data the object held before.
''' </summary>
Public Class cls계정원장
    ''' <summary>
    ''' Screen id given to New. Only write기초잔액 reads this field, passing it to cls계정일계; the loading
    ''' methods take their own scrid argument instead.
    ''' </summary>
    Public scrid As String

    Public Const className As String = "계정원장"

    Public ID As Long
    Public 거래일자 As Date
    Public 자료종류 As String = "0"  '기본값(0):거래장부(원장),  1:기초잔액
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 표시전표종류 As String

    Public 거래처코드 As String

    Public 계정코드 As String
    ''' <summary>
    ''' Each FLDLEN_ limit equals the width of the matching column in create계정원장, for example 전표종류
    ''' VARCHAR(2) and 적요 VARCHAR(1024). verifyFieldValue hands these limits to DbManager.EStr
    ''' before write계정원장레코드 builds its insert.
    ''' </summary>
    Public Const FLDLEN_자료종류 As Integer = 1
    Public Const FLDLEN_전표종류 As Integer = 2
    Public Const FLDLEN_표시전표종류 As Integer = 10
    Public Const FLDLEN_거래처코드 As Integer = 32
    Public Const FLDLEN_계정코드 As Integer = 24
    Public Const FLDLEN_적요 As Integer = 1024
    Public Const FLDLEN_상대계정코드 As Integer = 24
    Public Const FLDLEN_비고 As Integer = 255
    Public Const FLDLEN_고객담당자 As Integer = 32
    Public Const FLDLEN_폐기여부 As Integer = 1

    Public 적요 As String

    ''' <summary>
    ''' Amounts are written into the SQL as literal numbers, not parameters. 잔액 is not a table
    ''' column: balances are always derived from the debit and credit sums by the account's 차대변구분.
    ''' </summary>
    Public 차변금액 As Double
    Public 대변금액 As Double
    Public 잔액 As Double
    Public 상대계정코드 As String
    Public 비고 As String
    Public 폐기여부 As String

    Public 고객담당자 As String

    ''' <summary>
    ''' Totals of the rows listed by loadSpread계정기초잔액. They are reset to 0 at the start of each load
    ''' and by initData, so they only describe the last load.
    ''' </summary>
    Public 결과_차변합계 As Double
    Public 결과_대변합계 As Double
    Public 결과_잔액합계 As Double

    ''' <summary>
    ''' Instance command and reader. Only write기초잔액 works with these fields; the other methods
    ''' declare locals of the same names, which hide them.
    ''' </summary>
    Private odbcCmd As OdbcCommand
    Private odbcRd As OdbcDataReader
    Private odbcAdt As New OdbcDataAdapter
    Private dset As New DataSet

    ' DB TABLE 조작 ----------------------------
    Public Const 계정원장레코드필드 As String _
                 = "거래일자,자료종류,전표번호,전표종류,표시전표종류,거래처코드,계정코드,적요,차변금액,대변금액,상대계정코드,비고,고객담당자,폐기여부"
    ''' <summary>
    ''' Table name used by every statement here. It is a Shared field rather than a Const, so all
    ''' instances see one value. The field list 계정원장레코드필드 above names the 14 insert columns in the
    ''' exact order in which write계정원장레코드 supplies its values.
    ''' </summary>
    Public Shared TBLNAME_계정원장 As String = "계정원장"


    ''' <summary>
    ''' Stores the screen id and clears every field through initData, so a new object starts as an
    ''' empty row with zero totals.
    ''' </summary>
    Public Sub New(Optional scr_id As String = "")
        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Resets the row fields and the result totals. Because New calls this method, a fresh object
    ''' ends with 자료종류 empty rather than the '0' in its declaration. 거래일자 is set to 0001-01-01,
    ''' which is Date.MinValue.
    ''' </summary>
    Public Sub initData()
        With Me
            .ID = 0
            .거래일자 = Date.Parse("0001-01-01")
            .자료종류 = ""
            .전표번호 = 0
            .전표종류 = ""
            .표시전표종류 = ""
            .거래처코드 = ""

            .계정코드 = ""
            .적요 = ""
            .차변금액 = 0
            .대변금액 = 0
            .상대계정코드 = ""
            .비고 = ""
            .고객담당자 = ""
            .폐기여부 = cls폐기여부.False
            .결과_차변합계 = 0
            .결과_대변합계 = 0
            .결과_잔액합계 = 0
        End With
    End Sub

    ' 쿼리 파라미터 설정
    Private Shared Sub setQueryParams(ByVal cmd As OdbcCommand, ByVal ParamArray values() As String)
        ' OdbcCommand binds parameters by position, so the '@p0', '@p1' names only keep them
        ' distinct. Values must come in the same order as the '?' marks in the command text.
        ' Clearing first lets one command be reused for several statements, and a call with no
        ' values removes leftover parameters.
        cmd.Parameters.Clear()
        For Each value As String In values
            ' A Nothing value is bound as an empty string, so a missing code is compared with ''
            ' rather than with SQL NULL.
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, If(value, ""))
        Next
    End Sub

    ''' <summary>
    ''' Creates the ledger table and its date/slip index. If g_canDoQuery refuses, the method shows
    ''' a retry message and returns False. Any exception, such as the table already existing, also
    ''' returns False, but without a message.
    ''' </summary>
    Public Shared Function create계정원장(ByVal scrid As String) As Boolean
        Dim create = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' setodbcCmd fills the two local variables. The resetodbcCmd call after the Try
            ' releases them on both the success path and the failure path.
            setodbcCmd(odbcCmd, odbcRd)

            'TABLE 생성
            Dim create_str As String = "CREATE TABLE " & TBLNAME_계정원장
            create_str = create_str & "("
            ' The ID column differs by engine: MYSQL gets AUTO_INCREMENT and every other DB종류 gets
            ' IDENTITY(1,1). Either way the database assigns ID, which write계정원장레코드 reads back
            ' with max(ID).
            If g_작업환경.DB종류 = "MYSQL" Then
                create_str = create_str & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                create_str = create_str & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            create_str = create_str & "사업장코드     VARCHAR (10)  NULL ,"


            create_str = create_str & "거래일자       datetime    NOT NULL ,"
            create_str = create_str & "자료종류       char (1)    NOT NULL  DEFAULT '0',"
            create_str = create_str & "전표번호       int         NOT NULL  DEFAULT 0,"
            create_str = create_str & "전표종류       VARCHAR (2)  NOT NULL  DEFAULT '',"
            create_str = create_str & "표시전표종류   VARCHAR (10)  NULL ,"
            create_str = create_str & "거래처코드     VARCHAR (32)  NOT NULL DEFAULT '',"
            create_str = create_str & "계정코드       VARCHAR (24)  NOT NULL ,"
            create_str = create_str & "적요           VARCHAR (1024)  NULL ,"
            ' Both amount columns take their whole type definition from g_strFloat, so changing
            ' that global changes these columns.
            create_str = create_str & "차변금액       " & g_strFloat
            create_str = create_str & "대변금액       " & g_strFloat
            create_str = create_str & "상대계정코드   VARCHAR (24)  NULL ,"
            create_str = create_str & "비고           VARCHAR (255)  NULL ,"
            create_str = create_str & "고객담당자     VARCHAR(32) NULL,"
            create_str = create_str & "폐기여부       VARCHAR (1)  NULL  DEFAULT 'N',"

            ' The primary key starts with 거래일자, 자료종류, 계정코드 and 거래처코드, the columns the balance and
            ' opening-balance queries filter on. It ends with ID so that many rows can share those
            ' four values. U1 separately keeps ID unique on its own.
            create_str = create_str & "CONSTRAINT PK_계정원장 PRIMARY KEY (거래일자,자료종류,계정코드,거래처코드,ID),"
            create_str = create_str & "CONSTRAINT U1_계정원장 UNIQUE (ID)"
            create_str = create_str & ") " & DbManager.g_strCHARSET
            odbcCmd.CommandText = create_str

            odbcCmd.ExecuteNonQuery()

            'INDEX 생성
            create_str = "CREATE INDEX I1_계정원장 ON " & TBLNAME_계정원장 & " (거래일자, 전표번호)"
            odbcCmd.CommandText = create_str

            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            create = False
        End Try


        DbManager.resetodbcCmd(odbcCmd, odbcRd)

        Return create
    End Function

    ''' <summary>
    ''' Passes each string field through DbManager.EStr with its FLDLEN_ limit, changing the given
    ''' object in place. Numeric, date and ID fields are left alone.
    ''' </summary>
    Public Shared Sub verifyFieldValue(ByRef 계정원장 As cls계정원장)
        With 계정원장
            .자료종류 = DbManager.EStr(.자료종류, FLDLEN_자료종류)
            .전표종류 = DbManager.EStr(.전표종류, FLDLEN_전표종류)
            .표시전표종류 = DbManager.EStr(.표시전표종류, FLDLEN_표시전표종류)
            .거래처코드 = DbManager.EStr(.거래처코드, FLDLEN_거래처코드)
            .계정코드 = DbManager.EStr(.계정코드, FLDLEN_계정코드)
            .적요 = DbManager.EStr(.적요, FLDLEN_적요)
            .상대계정코드 = DbManager.EStr(.상대계정코드, FLDLEN_상대계정코드)
            .비고 = DbManager.EStr(.비고, FLDLEN_비고)
            .고객담당자 = DbManager.EStr(.고객담당자, FLDLEN_고객담당자)
            .폐기여부 = DbManager.EStr(.폐기여부, FLDLEN_폐기여부)
        End With
    End Sub


    ''' <summary>
    ''' Fills the sheet with the opening-balance (기초) rows of one account, one sheet row per ledger
    ''' row, and totals debit, credit and balance into the 결과_ fields. strFieldsArray gives, for
    ''' each column index from 0 to COL_COUNT-1, the query field that feeds that column. Returns
    ''' True on success and for an empty account code, and False after errors.
    ''' </summary>
    Public Function loadSpread계정기초잔액(ByVal scrid As String, _
                                   ByRef spread계정기초잔액 As FarPoint.Win.Spread.FpSpread, _
                                   ByVal strFieldsArray() As String, _
                                   ByVal COL_COUNT As Integer, ByVal str계정코드 As String) As Boolean
        ' Opening-balance rows are stored on the fixed 기초 reference date, quoted with DATE_QT,
        ' rather than on a transaction date.
        Dim strDate기초 = DATE_QT & DbManager.cls기준일자종류.기초 & DATE_QT
        loadSpread계정기초잔액 = True

        Dim itry = 0

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim rowDataStr, str, str거래처명필드명 As String
        Dim I, j As Integer
' An OdbcException jumps back to this label. The totals and the sheet are cleared again at the
' top, so a retry does not double the rows or the sums.
TryAgain:
        Try
            결과_차변합계 = 0
            결과_대변합계 = 0
            결과_잔액합계 = 0

            spread계정기초잔액.ActiveSheet.RowCount = 0

            ' Leaving the Try here gives an empty sheet, zero totals and a True result.
            If str계정코드 = "" Then
                Exit Try
            End If

            Dim tempStr, spField As String

            ' 거래처 필드 정보 ------------------------------------------------------
            With g_작업환경.m_cls거래처마스터_필드정보
                ' The key and name columns of the 거래처 master are configurable. Without a
                ' configured key the join falls back to a column named 거래처코드. Without a name
                ' column, an empty 거래처명 is selected so that the reader field still exists.
                If .거래처코드 <> "" Then
                    str = .거래처코드
                Else
                    str = "거래처코드"
                End If

                If .거래처명 <> "" Then
                    str거래처명필드명 = ", 거래처." & .거래처명 & " as 거래처명"
                Else
                    str거래처명필드명 = ", '' as 거래처명"
                End If
            End With

            setodbcCmd(odbcCmd, odbcRd)

            ' Each row's 잔액 follows the account side. A 차 account gives debit minus credit. Any
            ' other value gives credit minus debit, including an account missing from 계정과목 after
            ' the LEFT JOIN. For example, debit 0 and credit 500 on a 대 account yields 500.
            str = "SELECT 원장.거래처코드, 원장.차변금액, 원장.대변금액, (case when 계정.차대변구분='차' then 원장.차변금액-원장.대변금액 " & _
                  " else 원장.대변금액-원장.차변금액 end) as 잔액" & str거래처명필드명 & _
                  " FROM " & cls계정원장.TBLNAME_계정원장 & " 원장" & _
                  " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드" & _
                  " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 원장.거래처코드=거래처." & str & _
                  " WHERE 원장.거래일자=" & strDate기초 & _
                  " AND 원장.자료종류='" & cls자료종류.기초 & "'" & _
                  " AND 원장.계정코드=?" & _
                  " AND 원장.폐기여부='N'"
            ' Rows without a 거래처코드 sort first, with key 0; the rest follow in ascending ID.
            str = str & " ORDER BY CASE WHEN 원장.거래처코드 IS NULL OR 원장.거래처코드='' THEN 0 ELSE 원장.ID END"

            odbcCmd.CommandText = str
            ' The account code is the only parameter and fills the single '?' on 계정코드.
            setQueryParams(odbcCmd, str계정코드)

            odbcRd = odbcCmd.ExecuteReader

            Dim rowIndex As Integer = 0

            Do Until odbcRd.Read = False
                ' Each read inserts one sheet row at rowIndex, so the sheet keeps the query order.
                spread계정기초잔액.ActiveSheet.AddRows(rowIndex, 1)

                결과_차변합계 += checknull(odbcRd("차변금액"), "D")
                결과_대변합계 += checknull(odbcRd("대변금액"), "D")
                결과_잔액합계 += checknull(odbcRd("잔액"), "D")

                For j = 0 To COL_COUNT - 1
                    rowDataStr = ""

                    spField = strFieldsArray(j)

                    ' The 거래처 column shows 'name=code' and stays blank for rows without a 거래처코드.
                    ' The three amount fields are formatted with format_internal. Any other
                    ' non-empty field name is read straight from the reader, and an empty name
                    ' leaves the cell blank.
                    If (spField = "거래처") Then
                        If Trim(checknull(odbcRd("거래처코드"), "S")) <> "" Then
                            rowDataStr = Trim(checknull(odbcRd("거래처명"), "S")) + "=" + Trim(checknull(odbcRd("거래처코드"), "S"))
                        End If
                    ElseIf (spField = "차변금액" OrElse spField = "대변금액" OrElse spField = "잔액") Then
                        rowDataStr = g_작업환경.format_internal(checknull(odbcRd(strFieldsArray(j)), "D"))
                    ElseIf (strFieldsArray(j) <> "") Then
                        rowDataStr = checknull(odbcRd(strFieldsArray(j)), "S")
                    End If

                    spread계정기초잔액.ActiveSheet.Cells(rowIndex, j).Text = rowDataStr
                Next
                rowIndex = rowIndex + 1
            Loop

            odbcRd.Close()
        Catch ex As Odbc.OdbcException
            ' ODBC failures are retried, counted by itry. The first three failures check the
            ' connection with checkDB도소매관리 and start over. The fourth shows the network/DB message
            ' and returns False. If the connection check fails, the method stops with False and
            ' shows no message.
            resetodbcCmd(odbcCmd, odbcRd)
            loadSpread계정기초잔액 = False
            itry = itry + 1
            If itry > 3 Then
                Common.disErrMsg(scrid, "네트워크 또는 DB관련 오류가 발생되었습니다.", ex, 0)
                Exit Try
            Else
                If checkDB도소매관리(scrid) = False Then
                    Exit Try
                End If
                ' The result is set back to True before the retry, so a later successful pass
                ' reports success.
                loadSpread계정기초잔액 = True
                GoTo TryAgain
            End If
        Catch ex As Exception
            ' Any non-ODBC error is shown once and is not retried.
            loadSpread계정기초잔액 = False
            resetodbcCmd(odbcCmd, odbcRd)
            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Reached on every exit from the Try, including the give-up after four failures, so the
        ' command is released there too.
        resetodbcCmd(odbcCmd, odbcRd)
    End Function


    ''' <summary>
    ''' Builds the account ledger sheet for 검색조건. The sheet gets an opening 이월 row, then the
    ''' matching transaction rows in date and slip order. 일계 and 월계 subtotal rows, each followed by
    ''' a fresh 이월 row, mark every day or month change, and a closing 누계 row ends the sheet. n건수
    ''' returns the number of ledger rows and d현잔액 the final running balance. b폐기여부 True lists the
    ''' discarded rows instead of the live ones.
    ''' </summary>
    Public Function loadSpread계정별원장(ByVal scrid As String, _
                                      ByRef sb1 As System.Windows.Forms.StatusBar, _
                                      ByRef spread계정별원장 As FarPoint.Win.Spread.FpSpread, _
                                      ByVal strFieldsArray() As String, _
                                      ByVal COL_COUNT As Integer, _
                                      ByVal 검색조건 As cls계정원장검색조건, _
                                      ByRef n건수 As Integer, _
                                      ByRef d현잔액 As Double, _
                                      Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bStatus, bIsLoopEnded As Boolean
        bStatus = True

        Dim odbcAdt As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim DataTbl As New DataTable
        Dim DataRow As DataRow

        Dim odbcRd As OdbcDataReader
        Dim pbar As System.Windows.Forms.ProgressBar
        Dim d금액차변, d금액대변 As Double
        Dim n순번 As Integer

        Dim cls계정일계 As New cls계정일계("")
        Dim cls계정과목 As New cls계정과목("cls계정과목")
        ' cls누계금액 keeps the carry-forward up to the start date for the first 이월 row. 누계금액 starts
        ' as a copy of it and becomes the running total over every listed row.
        Dim cls누계금액 As New cls누계금액
        Dim cls누계금액_CurPageIndex As New cls누계금액 ' 거래일자 단위 일계
        Dim 월계금액 As New cls누계금액 ' 거래일자 월 단위 일계
        Dim 누계금액 As New cls누계금액

        Dim nPrevDay, nCurDay As Integer
        Dim nPrevMonth, nCurMonth As Integer

        Dim r_date_cur_pageindex As Date
        Dim strCRType As String
        Dim I As Integer
        Dim strWhere, strWhere1, strOrderBy, strJoin, sp거래처코드 As String

        Dim cnt, nTotalRows As Integer ' 순번
        Dim tempStr, spField As String
        Dim 이월 As String

        Try
            ' The progress bar is parented to sb1. The sheet is hidden and disabled while rows are
            ' added, and it is shown and enabled again after the Try, even when loading fails.
            pbar = newProgressBar(Nothing)
            pbar.Parent = sb1

            spread계정별원장.ActiveSheet.RowCount = 0
            spread계정별원장.Enabled = False
            spread계정별원장.Visible = False
            System.Windows.Forms.Application.DoEvents()

            ' ---------------------------------------------------------------------------
            cls누계금액.init()

            ' This first value is replaced by each row's own 차대변구분 inside the loop.
            strCRType = 검색조건.차대변구분

            d현잔액 = 0

            ' The carry-forward comes from get계정원장잔액 with the same conditions, start date
            ' excluded. That method throws rather than returning False on errors, so its failures
            ' land in the Catch below.
            If get계정원장잔액( _
                    검색조건, _
                    cls누계금액.차변금액, _
                    cls누계금액.대변금액,
                    cls누계금액.잔액 _
            ) = False Then
                Exit Try
            End If

            누계금액.copyFrom(cls누계금액)
            ' d현잔액 gets the carry-forward first, so it holds a meaningful value even when no rows
            ' follow.
            d현잔액 = 누계금액.잔액

            Dim strDel As String

            ' The deleted-flag switch only affects the listed rows. The carry-forward above always
            ' counts rows with 폐기여부='N'.
            strDel = "N"
            If (b폐기여부) Then
                strDel = "Y"
            End If

            ' --------------------------------------------------------------------------------------------------------
            Dim whereParams As New List(Of String)
            ' Dates are written into the SQL as quoted short-date strings. Codes and the search
            ' word are bound as parameters collected in whereParams, appended in the same order as
            ' their '?' marks appear in strWhere.
            strWhere = ""
            ' Equal start and end dates give an equality test; otherwise the range is inclusive at
            ' both ends.
            If 검색조건.시작일자 = 검색조건.종료일자 Then
                strWhere = strWhere + " 원장.거래일자 =" + DATE_QT + 검색조건.시작일자.ToShortDateString + DATE_QT
            Else
                strWhere = strWhere + " 원장.거래일자 >=" + DATE_QT + 검색조건.시작일자.ToShortDateString + DATE_QT
                strWhere = strWhere + " and 원장.거래일자 <=" + DATE_QT + 검색조건.종료일자.ToShortDateString + DATE_QT
            End If

            If (strWhere <> "") Then strWhere = strWhere + " and "
            strWhere = strWhere + " 원장.자료종류='" & cls자료종류.거래 & "'"

            ' The category and group filters refer to the 계정 alias, which comes from the LEFT JOIN
            ' to 계정과목 below. A ledger row whose account is missing there fails these tests.
            If (검색조건.계정분류 <> "") Then
                If strWhere <> "" Then
                    strWhere = strWhere + " and "
                End If
                strWhere = strWhere + " 계정.계정대분류=?"
                whereParams.Add(검색조건.계정분류)
            End If
            If (검색조건.계정그룹 <> "") Then
                If strWhere <> "" Then
                    strWhere = strWhere + " and "
                End If
                strWhere = strWhere + " 계정.그룹식별자=?"
                whereParams.Add(검색조건.계정그룹)
            End If

            strWhere1 = ""
            ' Non-empty entries of the 계정코드 array are OR-ed inside one parenthesised group, so a
            ' row matching any of them passes. For codes (A, empty, B) the group is '( 원장.계정코드=?
            ' or 원장.계정코드=?)' with parameters A and B. If every entry is empty, no account filter
            ' is added.
            For I = 0 To UBound(검색조건.계정코드)
                If (검색조건.계정코드(I) <> "") Then
                    If (strWhere1 <> "") Then
                        strWhere1 = strWhere1 & " or "
                    End If
                    strWhere1 = strWhere1 & " 원장.계정코드=?"
                    whereParams.Add(검색조건.계정코드(I))
                End If
            Next

            If (strWhere1 <> "") Then
                If (strWhere <> "") Then strWhere = strWhere & " and "
                strWhere = strWhere & "(" & strWhere1 & ")"
            End If

            If (검색조건.거래처코드 <> "") Then
                If (strWhere <> "") Then strWhere = strWhere & " and "
                strWhere = strWhere & " 원장.거래처코드=?"
                whereParams.Add(검색조건.거래처코드)
            End If

            ' The search word is wrapped in % signs for a contains match on 적요 and 비고. When no
            ' single 거래처 is chosen, it is also matched against the configured 거래처 code and name
            ' columns. All of these tests are OR-ed in one group, each with its own copy of the
            ' parameter.
            If (검색조건.검색어 <> "") Then
                strWhere1 = " 원장.적요" + " like ?"
                whereParams.Add("%" + 검색조건.검색어 + "%")
                strWhere1 = strWhere1 + " or 원장.비고" + " like ?"
                whereParams.Add("%" + 검색조건.검색어 + "%")

                With g_작업환경.m_cls거래처마스터_필드정보
                    If (검색조건.거래처코드 = "") Then
                        If (.거래처코드 <> "") Then
                            If strWhere1 <> "" Then
                                strWhere1 = strWhere1 & " or "
                            End If
                            strWhere1 = strWhere1 + " 거래처." + .거래처코드 + " like ?"
                            whereParams.Add("%" + 검색조건.검색어 + "%")
                        End If
                        If (.거래처명 <> "") Then
                            If strWhere1 <> "" Then
                                strWhere1 = strWhere1 & " or "
                            End If
                            strWhere1 = strWhere1 + " 거래처." + .거래처명 + " like ?"
                            whereParams.Add("%" + 검색조건.검색어 + "%")
                        End If
                    End If
                End With

                If strWhere1 <> "" Then
                    If (strWhere <> "") Then strWhere = strWhere & " and "
                    strWhere = strWhere & "(" & strWhere1 & ")"
                End If
            End If

            If strWhere <> "" Then strWhere = strWhere + " and "
            strWhere = strWhere + " 원장.폐기여부='" & strDel & "'"

            ' The clause is never empty by this point, because the date, 자료종류 and 폐기여부 tests are
            ' always added.
            If strWhere <> "" Then strWhere = " where " & strWhere

            ' -----------------------------------------------------------
            ' 거래처 필드 정보 ------------------------------------------------------
            strJoin = ""

            ' The join key and the selected 거래처명 come from the configured 거래처 master columns. An
            ' empty name column selects '' so that the 거래처명 field is still present.
            With g_작업환경.m_cls거래처마스터_필드정보
                sp거래처코드 = .거래처코드
                If .거래처명 <> "" Then
                    strJoin = strJoin + ", 거래처." & .거래처명 & " as 거래처명"
                Else
                    strJoin = strJoin + ", '' as 거래처명"
                End If
            End With

            strOrderBy = " order by 원장.거래일자, 원장.전표번호"

            ' 전표.비고 is selected as 전표비고 so that the 비고 column can fall back to the slip-level
            ' note. 계정.차대변구분 sets each row's balance direction.
            tempStr = "select 원장.*, 전표.비고 as 전표비고, 계정.차대변구분, 계정.계정명" & strJoin
            tempStr = tempStr & " from " & cls계정원장.TBLNAME_계정원장 & " 원장"
            tempStr = tempStr & " left join " & cls전표.TBLNAME_전표 & " 전표 on 원장.거래일자=전표.거래일자 and 원장.전표번호=전표.전표번호"
            tempStr = tempStr & " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드"
            tempStr = tempStr & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 on 원장.거래처코드=거래처." & sp거래처코드

            tempStr = tempStr & strWhere
            tempStr = tempStr & strOrderBy

            setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandText = tempStr
            setQueryParams(odbcCmd, whereParams.ToArray())

            ' The whole result is loaded into DataTbl at once, so nTotalRows is known for the
            ' progress bar.
            odbcAdt.SelectCommand = odbcCmd

            ' 전표 내역 Spread에 입력
            odbcAdt.Fill(DataTbl)

            Dim k, nAddedRowIndex As Integer

            nTotalRows = DataTbl.Rows.Count

            nAddedRowIndex = 0

            n건수 = 0

            Dim 색 As String

            For cnt = 0 To nTotalRows - 1
                ' The bar moves and the UI is pumped only when the rounded percentage is not a
                ' multiple of 10.
                If CInt(((cnt) / (nTotalRows)) * 100) Mod 10 <> 0 Then
                    pbar.Value = ((cnt) / (nTotalRows)) * 100
                    System.Windows.Forms.Application.DoEvents()
                End If

                DataRow = DataTbl.Rows.Item(cnt)

                n건수 = n건수 + 1

                spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                ' 거래일자 passes through a string and Date.Parse. The day and month breaks compare
                ' the calendar parts of that date.
                r_date_cur_pageindex = Date.Parse(checknull(DataRow("거래일자"), "S"))
                strCRType = Trim(checknull(DataRow("차대변구분"), "S"))


                ' ============================================================================================================
                If nAddedRowIndex = 0 Then

                    ' Only the first data row reaches this block. It writes the opening 이월 row
                    ' from cls누계금액 and adds a blank row for the data. It clears the day and month
                    ' totals and records the first row's day and month, so no break fires for that
                    ' row.
                    spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).ForeColor = FCOLOR_이월

                    ' The screen id picks the layout. For '3010' the label goes to column 4 and
                    ' debit, credit and balance go to columns 5 to 7. For the other four ids the
                    ' label goes to column 5 and the amounts to columns 6 to 8. Column 0 is
                    ' blanked and column 1 set to '0' on every summary row. Any other id leaves
                    ' summary rows empty apart from their color.
                    Select Case getScrId(scrid)
                        Case "3010"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(cls누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                        Case "3160", "3170", "3180", "3070"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(cls누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    End Select

                    nAddedRowIndex = nAddedRowIndex + 1

                    spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                    cls누계금액_CurPageIndex.init()
                    월계금액.init()

                    nPrevDay = r_date_cur_pageindex.Day
                    nPrevMonth = r_date_cur_pageindex.Month
                End If

                d금액차변 = checknull(DataRow("차변금액"), "D")
                d금액대변 = checknull(DataRow("대변금액"), "D")

                nCurDay = r_date_cur_pageindex.Day

                ' A break fires only when the day number or the month number differs from the
                ' previous row. Going from the 5th of one month to the 5th of the next gives an 일계
                ' row and then the 월계 row.
                If nPrevDay <> nCurDay OrElse nPrevMonth <> r_date_cur_pageindex.Month Then
                    ' 일계 Row 만듬
                    spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).BackColor = COLOR_일계

                    ' At a day change, the 일계 row shows the previous day's totals. The following
                    ' 이월 row shows 누계금액, which at this moment covers everything up to the previous
                    ' data row, because the current row is only added after the breaks.
                    Select Case getScrId(scrid)
                        Case "3010"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "일계")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                        Case "3160", "3170", "3180", "3070"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "일계")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    End Select

                    nAddedRowIndex = nAddedRowIndex + 1

                    spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                    ' 이월 Row 만듬
                    spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).ForeColor = FCOLOR_이월

                    Select Case getScrId(scrid)
                        Case "3010"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                        Case "3160", "3170", "3180", "3070"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    End Select

                    nAddedRowIndex = nAddedRowIndex + 1

                    spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                    ' nPrevDay moves to the new day and the day totals restart. nPrevMonth is
                    ' still old for the month test below, so a month change always passes through
                    ' this day block first.
                    nPrevDay = nCurDay
                    cls누계금액_CurPageIndex.init()
                End If

                nCurMonth = r_date_cur_pageindex.Month

                ' A month change adds a 월계 row with the previous month's totals and another 이월 row
                ' after the 일계/이월 pair written above, then restarts the month totals.
                If nPrevMonth <> nCurMonth Then
                    ' 월계 Row 만듬
                    spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).BackColor = COLOR_월계

                    Select Case getScrId(scrid)
                        Case "3010"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "월계")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(월계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(월계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(월계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                        Case "3160", "3170", "3180", "3070"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "월계")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(월계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(월계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(월계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    End Select

                    nAddedRowIndex = nAddedRowIndex + 1

                    spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                    ' 이월 Row 만듬
                    spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).ForeColor = FCOLOR_이월

                    Select Case getScrId(scrid)
                        Case "3010"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                        Case "3160", "3170", "3180", "3070"
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "이월")
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.차변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.대변금액)
                            spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(누계금액.잔액)
                            spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    End Select

                    nAddedRowIndex = nAddedRowIndex + 1

                    spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                    nPrevMonth = nCurMonth
                    월계금액.init()
                End If

                ' The current row is added to all three accumulators before its cells are written,
                ' so the 잔액 column shows the running balance including this row. calc잔액 receives
                ' the row's 차대변구분 to choose the balance direction.
                cls누계금액_CurPageIndex.add(d금액차변, d금액대변)
                cls누계금액_CurPageIndex.calc잔액(strCRType)
                월계금액.add(d금액차변, d금액대변)
                월계금액.calc잔액(strCRType)
                누계금액.add(d금액차변, d금액대변)
                누계금액.calc잔액(strCRType)


                For k = 0 To COL_COUNT - 1
                    spField = strFieldsArray(k)

                    ' 전표종류 cells show 'name=code' and are colored red for 입금 slips and blue for 출금
                    ' slips.
                    If spField = "전표종류" Then
                        tempStr = checknull(DataRow("전표종류"), "S")

                        Select Case tempStr
                            Case cls전표종류.입금
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Red

                            Case cls전표종류.출금
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Blue
                        End Select

                        tempStr = cls전표.get전표종류명(tempStr) + "=" + tempStr

                    ElseIf spField = "계정명" Then
                        tempStr = checknull(DataRow("계정명"), "S") + "=" + checknull(DataRow("계정코드"), "S")
                    ElseIf spField = "거래처" Then
                        tempStr = checknull(DataRow("거래처명"), "S") + "=" + checknull(DataRow("거래처코드"), "S")
                    ElseIf spField = "적요" Then
                        tempStr = checknull(DataRow(strFieldsArray(k)), "S")
                    ElseIf spField = "차변금액" Then
                        ' For 입금 and 출금 slips a positive debit is red and a negative debit blue;
                        ' the credit column below uses the opposite colors. The sign is read back
                        ' from the formatted text with CDbl.
                        tempStr = g_작업환경.format_internal(checknull(DataRow(strFieldsArray(k)), "D"))

                        색 = checknull(DataRow("전표종류"), "S")
                        If 색 = cls전표종류.입금 OrElse 색 = cls전표종류.출금 Then
                            If CDbl(tempStr) > 0 Then
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Red
                            ElseIf CDbl(tempStr) < 0 Then
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Blue
                            End If
                        End If
                    ElseIf spField = "대변금액" Then
                        tempStr = g_작업환경.format_internal(checknull(DataRow(strFieldsArray(k)), "D"))
                        색 = checknull(DataRow("전표종류"), "S")
                        If 색 = cls전표종류.입금 OrElse 색 = cls전표종류.출금 Then
                            If CDbl(tempStr) > 0 Then
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Blue
                            ElseIf CDbl(tempStr) < 0 Then
                                spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).ForeColor = Color.Red
                            End If
                        End If
                    ElseIf spField = "잔액" Then
                        ' 잔액 shows the running 누계금액 balance, not a field of the row.
                        tempStr = g_작업환경.format_internal(누계금액.잔액)
                    ElseIf spField = "상대계정" Then
                        tempStr = checknull(DataRow("상대계정코드"), "S")
                    ElseIf spField = "비고" Then
                        ' An empty row note falls back to the slip's 비고 from the 전표 join.
                        tempStr = checknull(DataRow("비고"), "S")
                        If tempStr = "" Then tempStr = checknull(DataRow("전표비고"), "S")
                    ElseIf strFieldsArray(k) = "" Then
                        tempStr = ""
                    Else
                        tempStr = checknull(DataRow(strFieldsArray(k)), "S")
                    End If

                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, k).Text = tempStr
                Next

                nAddedRowIndex = nAddedRowIndex + 1
            Next

            ' After the last row, the open day and month are closed with an 일계 row and then a 월계
            ' row, with no 이월 row between them. Worked layout for rows dated 3/1, 3/1 and 3/2: 이월,
            ' row1, row2, 일계, 이월, row3, 일계, 월계, 누계, nine sheet rows in all. With no rows, none of
            ' these closing rows are written.
            If n건수 > 0 Then
                spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).BackColor = COLOR_일계

                Select Case getScrId(scrid)
                    Case "3010"
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "일계")
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.차변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.대변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.잔액)
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    Case "3160", "3170", "3180", "3070"
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "일계")
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.차변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.대변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(cls누계금액_CurPageIndex.잔액)
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                End Select

                nAddedRowIndex = nAddedRowIndex + 1

                spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

                Select Case getScrId(scrid)
                    Case "3010"
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, "월계")
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(월계금액.차변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(월계금액.대변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(월계금액.잔액)
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                    Case "3160", "3170", "3180", "3070"
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, "월계")
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(월계금액.차변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(월계금액.대변금액)
                        spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(월계금액.잔액)
                        spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                End Select

                nAddedRowIndex = nAddedRowIndex + 1
            End If

            ' The closing row is labelled 누계 when rows were listed and 이월 when none were. With no
            ' rows it simply repeats the carry-forward. Either way it shows 누계금액 in the 누계 color.
            If n건수 > 0 Then
                이월 = "누계"
            Else
                이월 = "이월"
            End If
            spread계정별원장.ActiveSheet.AddRows(nAddedRowIndex, 1)

            spread계정별원장.ActiveSheet.Rows(nAddedRowIndex).BackColor = COLOR_누계

            Select Case getScrId(scrid)
                Case "3010"
                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 4, 이월)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 5).Text = g_작업환경.format_internal(누계금액.차변금액)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.대변금액)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.잔액)
                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
                Case "3160", "3170", "3180", "3070"
                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 0, "")

                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 5, 이월)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 6).Text = g_작업환경.format_internal(누계금액.차변금액)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 7).Text = g_작업환경.format_internal(누계금액.대변금액)
                    spread계정별원장.ActiveSheet.Cells(nAddedRowIndex, 8).Text = g_작업환경.format_internal(누계금액.잔액)
                    spread계정별원장.ActiveSheet.SetValue(nAddedRowIndex, 1, "0")
            End Select

            ' d현잔액 ends as the running balance after every listed row.
            d현잔액 = 누계금액.잔액

        Catch ex As Exception
            bStatus = False

            ' On error, the sheet keeps the rows added before the failure.
            resetodbcCmd(odbcCmd, odbcRd)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        '--------------------------------------------------------------------------------
        pbar.Visible = False
        ' The progress bar is disposed whether or not the load succeeded.
        pbar.Dispose()
        If Not sb1 Is Nothing Then sb1.Update()

        spread계정별원장.Enabled = True
        spread계정별원장.Visible = True

        Return bStatus
    End Function

    ' return: 같이 주어지는 parameter들은 계정원장테이블 레코드의 집합을  연산 산출한다
    Public Function get계정원장잔액(ByRef 검색조건 As cls계정원장검색조건, _
                               ByRef d차변금액 As Double, _
                               ByRef d대변금액 As Double, _
                               ByRef d계정잔액 As Double, _
                               Optional ByVal b시작일자포함 As Boolean = False) As Boolean
        ' Sums debit and credit of the live ledger rows from 1 January of the start date's year up
        ' to the start date. It uses the same account, category, group and 거래처 filters as the
        ' ledger listing and derives the balance per account side. Errors are rethrown wrapped, so
        ' callers see an exception rather than False.
        Dim bStatus As Boolean
        bStatus = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim str, str차대변구분, str계정코드 As String
        Dim d행차변, d행대변 As Double
        Dim i, 계정순번 As Integer
        Dim 시작일자, 계정코드, 거래처코드, 계정분류, 계정그룹, 차대변구분, 검색어 As String
        Dim strOP1, strOP2 As String
        Dim sqlParams As New List(Of String)

        ' 시작일자 연도의 1월 1일부터 시작일자까지
        시작일자 = DATE_QT + Format(검색조건.시작일자.Year, "0000") & "-01-01" + DATE_QT
        Try
            ' Operator cases. With start 2024-03-15 and the flag False, the tests are 거래일자 < 03-15
            ' and 자료종류 <= the 기초 code; b시작일자포함 True turns the date test into <=. With start
            ' 2024-01-01 and the flag False, the tests become 거래일자 <= 01-01 on top of >= 01-01,
            ' and 자료종류 equal to the 기초 code, so only that day's opening-balance data is summed.
            strOP1 = " < "    ' 전일(소급) 잔고
            strOP2 = " <= "
            If (b시작일자포함 Or (검색조건.시작일자.Month = 1 And _
                                   검색조건.시작일자.Day = 1)) Then     ' 전년도 잔고
                strOP1 = " <= "
            End If

            If (b시작일자포함 = False And _
                (검색조건.시작일자.Month = 1 And _
                 검색조건.시작일자.Day = 1)) Then
                strOP2 = " = "
            End If

            str = ""

            ' Only one of three filters is applied, chosen in this order: category over group, and
            ' group over account codes.
            If 검색조건.계정분류 <> "" Then
                If str <> "" Then
                    str = str & " and "
                End If
                str = str & " 계정.계정대분류=?"
                sqlParams.Add(검색조건.계정분류)
            ElseIf 검색조건.계정그룹 <> "" Then
                If str <> "" Then
                    str = str & " and "
                End If

                str = str & " 계정.그룹식별자=?"
                sqlParams.Add(검색조건.계정그룹)
            Else
                ' Unlike the listing, every entry of the 계정코드 array is bound here, empty ones
                ' included, each as an OR-ed '원장.계정코드=?'.
                str계정코드 = ""
                For 계정순번 = 0 To UBound(검색조건.계정코드)
                    If str계정코드 <> "" Then
                        str계정코드 = str계정코드 & " or "
                    End If
                    str계정코드 = str계정코드 & " 원장.계정코드=?"
                    sqlParams.Add(검색조건.계정코드(계정순번))
                Next

                If str계정코드 <> "" Then
                    If str <> "" Then
                        str = str & " and "
                    End If
                    str = " (" & str계정코드 & ")"
                End If
            End If

            ' The 거래처 parameter is added after the account parameters, matching the position of
            ' its '?' in the text.
            If 검색조건.거래처코드 <> "" Then
                If str <> "" Then str = str & " and "
                str = str & " 원장.거래처코드=?"
                sqlParams.Add(검색조건.거래처코드)
            End If

            If str <> "" Then str = str + " and "
            str = str + " 원장.폐기여부='N'"

            setodbcCmd(odbcCmd, odbcRd)

            ' Grouping by 계정.차대변구분 returns at most one row per side. Ledger rows whose account is
            ' missing from 계정과목 fall into a NULL group.
            str = "select 계정.차대변구분" & _
                    ", sum(원장.차변금액) as 차변금액" & _
                    ", sum(원장.대변금액) as 대변금액" & _
                  " from " & TBLNAME_계정원장 & " 원장" & _
                  " left join " & cls계정과목.TBLNAME_계정과목 & " 계정 on 원장.계정코드=계정.계정코드" & _
                  " where 원장.거래일자 >=" & 시작일자 & _
                  " and 원장.거래일자 " & strOP1 & DATE_QT & 검색조건.시작일자.ToShortDateString & DATE_QT & _
                  " and 원장.자료종류 " & strOP2 & "'" & cls자료종류.기초 & "'" & _
                  " and " & str & _
                  " group by 계정.차대변구분"

            odbcCmd.CommandText = str
            setQueryParams(odbcCmd, sqlParams.ToArray())

            odbcRd = odbcCmd.ExecuteReader

            d차변금액 = 0
            d대변금액 = 0
            d계정잔액 = 0
            ' With no matching rows, both sums stay 0 and the balance comes out 0.
            ' Every 차대변구분 group is read and added to the sums and the balance.
            Do While odbcRd.Read()
                str차대변구분 = checknull(odbcRd("차대변구분"), "S")
                d행차변 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("차변금액")), "D")
                d행대변 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대변금액")), "D")
                d차변금액 += d행차변
                d대변금액 += d행대변

                ' A NULL or unknown side is treated like 차. Example: a 차 group with debit 500 and
                ' credit 200 adds 300, and a 대 group with debit 100 and credit 400 adds another
                ' 300. The balance is then 600, with sums of 600 debit and 600 credit.
                Select Case str차대변구분
                    Case cls차대변구분.차
                        d계정잔액 += d행차변 - d행대변
                    Case cls차대변구분.대
                        d계정잔액 += d행대변 - d행차변
                    Case Else
                        d계정잔액 += d행차변 - d행대변
                End Select
            Loop

            odbcRd.Close()

        Catch ex As Exception
            bStatus = False

            resetodbcCmd(odbcCmd, odbcRd)

            ' The exception text is wrapped in a new Exception, so callers do not get the original
            ' exception type.
            Throw New Exception(ex.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bStatus
    End Function

    ''' <summary>
    ''' Returns one slip's debit and credit sums for one account on one date, plus the balance in
    ''' the account's direction. The outputs are zeroed first, so a slip with no matching rows
    ''' yields all zeros.
    ''' </summary>
    Public Function get계정금액(ByVal dt거래일자 As DateTime, _
                             ByVal n전표번호 As Integer, _
                             ByVal str계정코드 As String, _
                             ByRef d차변금액 As Double, _
                             ByRef d대변금액 As Double, _
                             ByRef d잔액 As Double) As Boolean
        Dim bStatus As Boolean
        bStatus = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim str, str차대변구분 As String

        Try
            d차변금액 = 0
            d대변금액 = 0
            d잔액 = 0

            setodbcCmd(odbcCmd, odbcRd)

            str = "SELECT A.*, B.차대변구분" & _
                  " FROM "

            ' The inner query sums the slip's 거래 rows for the account, grouped by code, so at most
            ' one row comes back. The outer LEFT JOIN only adds the account's 차대변구분.
            str = str & "(SELECT 계정코드, sum(차변금액) as 차변합계, sum(대변금액) as 대변합계"
            str = str & " FROM " & TBLNAME_계정원장
            str = str & " WHERE 거래일자=" & DATE_QT & dt거래일자.ToShortDateString + DATE_QT
            str = str & " AND 전표번호=" & n전표번호
            str = str & " AND 자료종류='" & cls자료종류.거래 & "'"
            str = str & " AND 계정코드=?"
            str = str & " AND 폐기여부='N'"
            str = str & " GROUP BY 계정코드"
            str = str & ") A"

            str = str & " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " B ON A.계정코드=B.계정코드"

            odbcCmd.CommandText = str
            setQueryParams(odbcCmd, str계정코드)


            odbcRd = odbcCmd.ExecuteReader

            If odbcRd.HasRows Then
                odbcRd.Read()

                d차변금액 = checknull(odbcRd("차변합계"), "D")
                d대변금액 = checknull(odbcRd("대변합계"), "D")
                str차대변구분 = checknull(odbcRd("차대변구분"), "S")
            End If

            odbcRd.Close()

            ' Example: sums of 1000 debit and 300 credit give 700 for a 차 account and -700 for a 대
            ' account. An unknown side, or no row at all, uses debit minus credit.
            Select Case str차대변구분
                Case cls차대변구분.차
                    d잔액 = d차변금액 - d대변금액
                Case cls차대변구분.대
                    d잔액 = d대변금액 - d차변금액
                Case Else
                    d잔액 = d차변금액 - d대변금액
            End Select

        Catch ex As Exception
            bStatus = False

            resetodbcCmd(odbcCmd, odbcRd)

            ' Errors are shown without a screen id and reported as False.
            Common.disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bStatus
    End Function

    ''' <summary>
    ''' Physically removes the 거래 rows of one slip, identified by date and 전표번호, that are not
    ''' flagged as discarded; rows already flagged 'Y' stay. The command is created directly on
    ''' g_odbcConnection and enlisted in g_odbcTrans, so it commits or rolls back with that
    ''' transaction. Errors are shown in a message box and reported as False.
    ''' </summary>
    Public Function delete계정원장레코드(ByVal dt거래일자 As DateTime, ByVal n전표번호 As Integer) As Boolean
        delete계정원장레코드 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim tempStr As String
        Dim cls계정일계 As New cls계정일계("")

        Try
            ' The date becomes a quoted short-date string, the same form write계정원장레코드 uses when it
            ' stores 거래일자.
            tempStr = DATE_QT & dt거래일자.ToShortDateString & DATE_QT

            odbcCmd = g_odbcConnection.CreateCommand
            odbcCmd.Transaction = g_odbcTrans

            odbcCmd.CommandText = "delete from " & cls계정원장.TBLNAME_계정원장 & _
                                  " where 거래일자=" & tempStr & _
                                  " and 자료종류='" & cls자료종류.거래 & "'" & _
                                  " and 전표번호=" & n전표번호 & _
                                  " and 폐기여부='N'"

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Dispose()
        Catch ex As Exception
            delete계정원장레코드 = False
            MsgBox(ex.ToString(), MsgBoxStyle.Critical)
        End Try

        If Not odbcRd Is Nothing Then
            If Not odbcRd.IsClosed Then
                odbcRd.Close()
            End If
        End If
        odbcRd = Nothing
        If Not odbcCmd Is Nothing Then odbcCmd.Dispose()
        odbcCmd = Nothing
    End Function

    ''' <summary>
    ''' Soft-deletes the opening balance of an account and 거래처. The matching live 기초 rows on the 기초
    ''' reference date get 폐기여부='Y', which drops them from every query here that filters on 'N'.
    ''' Parameters go 거래처코드 first, then 계정코드, the order of the two '?' marks.
    ''' </summary>
    Public Function delete기초잔액(ByVal scrid As String, _
                              ByVal str계정코드 As String, _
                              ByVal str거래처코드 As String) As Boolean
        delete기초잔액 = True

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim str, strDate기초 As String
        strDate기초 = DATE_QT & DbManager.cls기준일자종류.기초 & DATE_QT

        Try
            setodbcCmd(odbcCmd, odbcRd)

            str = "UPDATE " & TBLNAME_계정원장 & _
                  " SET 폐기여부='Y'" & _
                  " WHERE 거래일자=" & strDate기초 & _
                  " AND 자료종류='" & cls자료종류.기초 & "'" & _
                  " AND 거래처코드=?" & _
                  " AND 계정코드=?" & _
                  " AND 폐기여부='N'"

            odbcCmd.CommandText = str
            setQueryParams(odbcCmd, str거래처코드, str계정코드)
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            delete기초잔액 = False

            resetodbcCmd(odbcCmd, odbcRd)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Inserts or updates the single live opening-balance row for an account and 거래처 on the 기초
    ''' reference date. After the write it resets the 계정일계 aggregation flag through a cls계정일계 built
    ''' with this object's scrid. Returns True on success; errors are rethrown wrapped.
    ''' </summary>
    Public Function write기초잔액(ByVal str계정코드 As String, _
                                 ByVal str거래처코드 As String, _
                                 ByVal d차변금액 As Double, _
                                 ByVal d대변금액 As Double) As Boolean
        write기초잔액 = True
        Dim bExist As Boolean = False

        Dim tempStr, strDate기초 As String
        strDate기초 = DATE_QT & DbManager.cls기준일자종류.기초 & DATE_QT

        Dim cls계정일계 As cls계정일계

        Try
            ' Unlike the other methods, this one works with the object's own odbcCmd and odbcRd
            ' fields.
            setodbcCmd(odbcCmd, odbcRd)

            tempStr = "SELECT 계정코드 FROM " & TBLNAME_계정원장 & " 원장" & _
                      " WHERE 원장.거래일자=" & strDate기초 & _
                      " AND 원장.자료종류='" & cls자료종류.기초 & "'" & _
                      " AND 원장.거래처코드=?" & _
                      " AND 원장.계정코드=?" & _
                      " AND 원장.폐기여부='N'"
            odbcCmd.CommandText = tempStr
            setQueryParams(odbcCmd, str거래처코드, str계정코드)
            odbcRd = odbcCmd.ExecuteReader()

            ' The function-name variable only means 'no live row exists' here and picks insert or
            ' update. The value actually returned is bExist, set True after the write.
            write기초잔액 = True
            If odbcRd.HasRows Then
                write기초잔액 = False
            End If
            odbcRd.Close()

            If write기초잔액 = True Then
                ' A new row gets 전표번호 0 and a fixed 적요. Amounts go into the text as literal
                ' numbers and the two codes are '?' parameters. Both the insert and the update put
                ' the 거래처 '?' before the 계정 '?', so the single setQueryParams call below serves
                ' either statement.
                tempStr = "INSERT INTO " & TBLNAME_계정원장 & _
                          " (거래일자, 자료종류, 전표번호, 거래처코드, 계정코드, 적요, 차변금액, 대변금액, 폐기여부)" & _
                          " VALUES (" & strDate기초 & _
                          ",'" & cls자료종류.기초 & "',0,?" & _
                          ",?,'기초잔액: 계좌 기초잔액에서 집계 대입'" & _
                          "," & d차변금액 & "," & d대변금액 & _
                          ",'N'" & _
                          ")"
            Else

                tempStr = "UPDATE " & TBLNAME_계정원장 & _
                          " SET " & _
                          " 적요='기초잔액: 계좌 기초잔액에서 집계 대입'" & _
                          ", 차변금액=" & d차변금액 & _
                          ", 대변금액=" & d대변금액 & _
                         " WHERE 거래일자=" & strDate기초 & _
                         " AND 자료종류='" & cls자료종류.기초 & "'" & _
                         " AND 거래처코드=?" & _
                         " AND 계정코드=?" & _
                         " AND 폐기여부='N'"

            End If

            odbcCmd.CommandText = tempStr
            setQueryParams(odbcCmd, str거래처코드, str계정코드)

            odbcCmd.ExecuteNonQuery()
            ' This runs only after the insert or update succeeds, so a failed write leaves the
            ' flag unchanged.
            cls계정일계 = New cls계정일계(scrid)
            cls계정일계.기초잔액집계여부_초기화()
            bExist = True
        Catch ex As Exception
            bExist = False
            resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bExist
    End Function

    ''' <summary>
    ''' Inserts one ledger row from the fields of 계정원장 and stores the new ID back into that object.
    ''' '수정' shows a message and exits, returning False, the function's default value. Any other
    ''' strMethod behaves like '추가'.
    ''' </summary>
    Public Function write계정원장레코드(ByRef 계정원장 As cls계정원장, _
                                 Optional ByVal strMethod As String = "추가") As Boolean
        Dim bStatus As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim tempStr As String
        Dim bExisting As Boolean
        Dim odbcMyExc As OdbcException

        bStatus = True

        Try
            If strMethod = "수정" Then
                MsgBox("write계정원장레코드(): '수정' 기능은 지원하지 않습니다.", MsgBoxStyle.Exclamation)
                Exit Function
            End If

            ' ToShortDateString drops the time, so only the date part of 거래일자 is stored.
            tempStr = DATE_QT & 계정원장.거래일자.ToShortDateString & DATE_QT

            setodbcCmd(odbcCmd, odbcRd)

            bExisting = True
            Select Case strMethod
                Case "추가"
                    bExisting = True

                Case "수정"
                    bExisting = False
                Case Else
                    bExisting = True
            End Select
            ' verifyFieldValue works on the caller's object, so the caller's string fields change
            ' in place too.
            verifyFieldValue(계정원장)

            If bExisting = True Then
                ' The values line up with 계정원장레코드필드. They are the date, then 자료종류 forced to 거래,
                ' then 전표번호. Five parameters follow (전표종류, 표시전표종류, 거래처코드, 계정코드, 적요), then the two
                ' amounts as literals. Three more parameters (상대계정코드, 비고, 고객담당자) and 폐기여부 forced
                ' to 'N' complete the 14 values. The object's own 자료종류 and 폐기여부 are not used.
                odbcCmd.CommandText = "insert into " & cls계정원장.TBLNAME_계정원장 & _
                                      " (" & 계정원장레코드필드 & ")" & _
                                      "  values(" & tempStr & _
                                      ",'" & cls자료종류.거래 & "'" & _
                                      "," & 계정원장.전표번호 & _
                                      ",?" & _
                                      ",?" & _
                                      ",?" & _
                                      ",?" & _
                                      ",?" & _
                                      "," & 계정원장.차변금액 & "," & 계정원장.대변금액 & _
                                      ",?" & _
                                      ",?" & _
                                      ",?" & _
                                      ",'N'" & _
                                      ")"
                setQueryParams(odbcCmd, 계정원장.전표종류, 계정원장.표시전표종류, 계정원장.거래처코드, _
                               계정원장.계정코드, 계정원장.적요, 계정원장.상대계정코드, _
                               계정원장.비고, 계정원장.고객담당자)
            Else

                odbcCmd.CommandText = "update " & cls계정원장.TBLNAME_계정원장 & _
                                      " set " & _
                                      " 전표종류=?" & _
                                      ",거래처코드=?" & _
                                      ",표시전표종류=?" & _
                                      ",적요=?" & _
                                      ",차변금액=" & 계정원장.차변금액 & _
                                      ",대변금액=" & 계정원장.대변금액 & _
                                      ",상대계정코드=?" & _
                                      ",비고=?" & _
                                      ",고객담당자=?" & _
                                      ",폐기여부=?" & _
                                      " where ID=" & 계정원장.ID
                setQueryParams(odbcCmd, 계정원장.전표종류, 계정원장.거래처코드, 계정원장.표시전표종류, _
                               계정원장.적요, 계정원장.상대계정코드, 계정원장.비고, _
                               계정원장.고객담당자, 계정원장.폐기여부)
            End If

            odbcCmd.ExecuteNonQuery()


            ' The new ID is taken as the largest ID among 거래 rows with the same date and 전표번호,
            ' which depends on the database handing out ascending IDs. setQueryParams with no
            ' values clears the insert's eight parameters, because this query has no '?' marks.
            If bExisting = True Then
                odbcCmd.CommandText = "select max(ID) as max_id from " & cls계정원장.TBLNAME_계정원장 & _
                                      " where 거래일자=" & tempStr & _
                                      " and 자료종류='" & cls자료종류.거래 & "'" & _
                                      " and 전표번호=" & 계정원장.전표번호
                setQueryParams(odbcCmd)

                Try
                    odbcRd = odbcCmd.ExecuteReader
                Catch mye As Odbc.OdbcException
                    ' A failing select is reported in a message box. The method then returns False
                    ' without reading an ID, although the insert has already run.
                    odbcMyExc = CType(mye, OdbcException)
                    MsgBox(odbcMyExc.ToString(), MsgBoxStyle.Critical)
                    bStatus = False
                End Try

                If bStatus = True Then
                    ' With no rows returned, ID keeps its previous value.
                    If odbcRd.HasRows Then
                        odbcRd.Read()
                        계정원장.ID = CInt(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("MAX_ID")), "N"))
                    End If
                    odbcRd.Close()
                End If
            End If


        Catch ex As Exception
            bStatus = False
            resetodbcCmd(odbcCmd, odbcRd)
            ' Errors are rethrown wrapped after the command is released.
            Throw New Exception(ex.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        Return bStatus
    End Function

    ''' <summary>
    ''' Rebuilds the opening-balance summary in 계정일계 inside one transaction. It deletes the old 기초
    ''' rows at the 기초 date, inserts fresh per-account sums from the live ledger opening rows, and
    ''' sets the aggregation flag before the commit. Returns commitTrans's result. ODBC failures are
    ''' retried; other errors are rethrown.
    ''' </summary>
    Public Function 기초잔액집계(ByVal scrid As String) As Boolean
        Dim bStatus As Boolean
        bStatus = True

        Dim bExecuteQuery As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim odbcExc As OdbcException
        Dim itry As Integer
        Dim tempStr, strDate기초 As String
        strDate기초 = DATE_QT & DbManager.cls기준일자종류.기초 & DATE_QT
        bExecuteQuery = False

TryAgain:
        Try
            ' Each attempt starts its own transaction. bExecuteQuery records that a transaction is
            ' open, so every exit path knows whether to roll back.
            beginTrans()
            bExecuteQuery = True

            setodbcCmd(odbcCmd, odbcRd)

            tempStr = "DELETE FROM " & cls계정일계.TBLNAME_계정일계 & _
                " WHERE 거래일자=" & strDate기초 & _
                " AND 자료종류='" & cls자료종류.기초 & "'"


            odbcCmd.CommandText = tempStr

            odbcCmd.ExecuteNonQuery()

            ' Each account gets one row with summed debit and credit and a balance summed row by
            ' row by account side: debit minus credit for 차, otherwise credit minus debit. Rows
            ' are marked 'N' for 일마감여부 and 폐기여부. Example: two opening rows of a 대 account with
            ' credits 300 and 200 give 대변금액 500 and 잔액 500.
            tempStr = "INSERT INTO " & cls계정일계.TBLNAME_계정일계 & _
              " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)" & _
              " SELECT 원장.계정코드, 원장.거래일자, 원장.자료종류" & _
              "   , SUM(원장.차변금액), SUM(원장.대변금액), SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액" & _
              "   ELSE 원장.대변금액 - 원장.차변금액 END), 'N', 'N'" & _
              " FROM " & cls계정원장.TBLNAME_계정원장 & " 원장" & _
              " LEFT JOIN " & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드" & _
              " WHERE 원장.거래일자=" & strDate기초 & _
              " AND 원장.자료종류='" & cls자료종류.기초 & "'" & _
              " AND 원장.폐기여부='N'" & _
              " GROUP BY 원장.계정코드, 원장.거래일자, 원장.자료종류"


            odbcCmd.CommandText = tempStr

            odbcCmd.ExecuteNonQuery()

            Dim csd As New cls계정일계(scrid)
            ' The flag is set only after both statements have run without error, and before the
            ' commit.
            csd.기초잔액집계여부_설정()
            If bExecuteQuery = True Then
                bStatus = commitTrans()
                bExecuteQuery = False
            End If
        Catch mye As Odbc.OdbcException
            odbcExc = CType(mye, OdbcException)

            resetodbcCmd(odbcCmd, odbcRd)
            bStatus = False
            If bExecuteQuery = True Then rollbackTrans()
            bExecuteQuery = False

            ' The first three ODBC failures roll back, check the connection with checkDB도소매관리 and
            ' rerun from TryAgain; the fourth throws. A failed connection check stops the method
            ' with False.
            itry = itry + 1
            If itry > 3 Then
                Throw New Exception(odbcExc.ToString())
            Else
                If checkDB도소매관리(scrid) = False Then
                    Exit Try
                End If

                bStatus = True

                GoTo TryAgain
            End If
        Catch ex As Exception
            bStatus = False

            resetodbcCmd(odbcCmd, odbcRd)
            If bExecuteQuery = True Then rollbackTrans()
            bExecuteQuery = False
            Throw New Exception(ex.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        ' Rolls back any transaction still marked open when the status is False.
        If bExecuteQuery = True And bStatus = False Then
            rollbackTrans()
        End If

        Return bStatus
    End Function

    ''' <summary>
    ''' Recomputes cost of sales for a date range in two phases. First it rebuilds 상품일자별매입가격, one
    ''' row per date and product sold, from sales lines, the product master price and that day's
    ''' purchases, optionally replacing prices with the sales price divided by d매입단가요율. Then it
    ''' replaces the ledger's cost rows with one 상품/상품매출원가 pair per date. With bUseTransaction it
    ''' checks g_canDoQuery and runs in its own transaction; otherwise it starts none. Errors are
    ''' rethrown wrapped after its own transaction is rolled back.
    ''' </summary>
    Public Function 매출원가재계산(ByVal scrid As String, _
                                ByVal dt시작일자 As Date, _
                                ByVal dt종료일자 As Date, _
                           Optional ByVal bUseTransaction As Boolean = True, _
                           Optional ByVal bShowProgress As Boolean = True _
                            ) As Boolean
        Dim bStatus As Boolean
        bStatus = True
        Dim odbcAdt As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim dblTotalPurchasePrice, perPOB As Double

        Dim DataTbl As New DataTable
        Dim DataRow As DataRow
        Dim cnt As Integer
        Dim pbar As System.Windows.Forms.ProgressBar
        Dim sb As System.Windows.Forms.StatusBar
        Dim tempStr, strSubQuery, strDate As String
        Dim cls일계상품매입가격 As New cls상품일자별매입가격
        Dim cls상품매입가격 As New cls상품매입가격("")
        Dim bUseTransaction_Self, b매출원가재계산목록입력여부, bHasPBarInSB As Boolean
        Dim frm As New StatusProgressForm
        Dim cls데이터테이블 As New cls데이터테이블("")

        ' 변수 초기화 ------------------------------------------------------------------
        perPOB = g_작업환경.d매입단가요율
        bUseTransaction_Self = False
        b매출원가재계산목록입력여부 = False
        bHasPBarInSB = False
        Try
            ' Dialog Box --------------------------------------------
            sb = frm.MainStatusBar
            ' The progress form is shown only when bShowProgress is True. Its status bar hosts the
            ' progress bar.
            If bShowProgress = True Then
                frm.TopMost = True
                frm.lbMsg.Text = "매출원가 재계산중..."
                frm.Show()
            End If

            ' -----------------------------------------------
            If bUseTransaction = True Then
                bStatus = g_canDoQuery(scrid)
                If Not bStatus Then
                    Throw New Exception("네트웍 오류가 발생되었습니다. 작업을 다시 시도하여 주십시오.")
                End If
            End If

            ' sb 존재확인 ------------------------------------------------------------
            If Not sb Is Nothing Then
                bHasPBarInSB = True

                ' The bar is created only when the form has a status bar, and it is sized 8 pixels
                ' narrower than that bar.
                pbar = newProgressBar(Nothing)
                pbar.Width = sb.Width - 8
                pbar.Parent = sb
            End If

            ' 시작 ------------------------------------------------------------------------
            If bUseTransaction = True Then
                ' bUseTransaction_Self records that this call opened the transaction, so only then
                ' does this method commit or roll back.
                beginTrans()

                bUseTransaction_Self = True
            End If

            ' 일자별 상품매입가격 정리 ----------------------------------------------------
            setodbcCmd(odbcCmd, odbcRd)

            ' strDate is only the text shown on the progress form.
            If dt시작일자 = dt종료일자 Then
                strDate = dt시작일자.ToShortDateString
            Else
                strDate = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
            End If

            If bShowProgress = True Then
                frm.lbMsg.Text = strDate & ": 일자별 상품매입가격 정리중..."
                frm.lbMsg.Refresh()
                pbar.Value = 0
                System.Windows.Forms.Application.DoEvents()
            End If

            ' 기존 일자별상품매입가격 삭제
            tempStr = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            ' Every step filters on the same date range: equality when start and end match,
            ' otherwise inclusive bounds.
            If dt시작일자 = dt종료일자 Then
                tempStr = tempStr & " WHERE 거래일자=" & getStrDate(dt시작일자)
            Else
                tempStr = tempStr & " WHERE 거래일자 >=" & getStrDate(dt시작일자)
                tempStr = tempStr & " AND 거래일자 <=" & getStrDate(dt종료일자)
            End If
            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            If bShowProgress = True Then
                pbar.Value = 25
                System.Windows.Forms.Application.DoEvents()
            End If

            ' 매출이 있는 일자별 상품매입가격 입력
            tempStr = ""
            ' One row per date and product from 매출 and AS선출고 lines. 매출가격 is the average unit price
            ' |공급가/수량|. The purchase prices come from each line's 이전단가, divided by the VAT factor
            ' when the product master marks its price as tax-included. With d부가세율 10 the divisor
            ' is (10+100)/100 = 1.1, so an 이전단가 of 11000 becomes 10000 before rounding to
            ' n소수점자릿수_내부계산 places.
            tempStr = "INSERT INTO " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            tempStr = tempStr & "(거래일자, 상품코드, 매출가격, 매입가격, 매입가격세액미분리, 매입최저가격, 매입최고가격, 등록일시, 등록자)"
            tempStr = tempStr & "SELECT A.거래일자, A.상품코드, AVG(ROUND(ABS(A.공급가/A.수량), " & g_작업환경.n소수점자릿수_내부계산 & ")) as 매출가격"
            tempStr = tempStr & ", AVG(CASE WHEN B.매입가격세액포함='Y' THEN"
            tempStr = tempStr & "        ROUND(A.이전단가/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ")"
            tempStr = tempStr & "    ELSE A.이전단가 END) AS 매입가격"
            tempStr = tempStr & ", AVG(A.이전단가) as 매입가격세액미분리"
            tempStr = tempStr & ", MIN(CASE WHEN B.매입가격세액포함='Y' THEN"
            tempStr = tempStr & "        ROUND(A.이전단가/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ")"
            tempStr = tempStr & "    ELSE A.이전단가 END) AS 매입최저가격"
            tempStr = tempStr & ", MAX(CASE WHEN B.매입가격세액포함='Y' THEN"
            tempStr = tempStr & "        ROUND(A.이전단가/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ")"
            tempStr = tempStr & "    ELSE A.이전단가 END) AS 매입최고가격"
            ' The registration time is the current time in the 'u' pattern with its trailing Z
            ' removed.
            tempStr = tempStr & "," & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
            tempStr = tempStr & ",'" & g_작업환경.작업자아이디 & "'"
            tempStr = tempStr & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " A"
            tempStr = tempStr & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            tempStr = tempStr & " WHERE "
            tempStr = tempStr & "    A.자료종류='" & cls자료종류.거래 & "'"
            If dt시작일자 = dt종료일자 Then
                tempStr = tempStr & " AND A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            Else
                tempStr = tempStr & " AND A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
            End If
            tempStr = tempStr & " AND (A.전표종류='" & cls전표종류.매출 & "' OR A.전표종류='" & cls전표종류.AS선출고 & "')"
            ' Lines with zero 공급가 are kept only when b매출손익계산여부_매출단가0 is set. Zero 수량 is always
            ' excluded, which also keeps the division by 수량 defined.
            If Not g_작업환경.b매출손익계산여부_매출단가0 Then tempStr = tempStr & " AND A.공급가 <> 0"
            tempStr = tempStr & " AND A.수량 <> 0"
            tempStr = tempStr & " AND A.폐기여부='N'"
            tempStr = tempStr & " GROUP BY A.거래일자, A.상품코드"

            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            If bShowProgress = True Then
                pbar.Value = 25
                System.Windows.Forms.Application.DoEvents()
            End If

            ' 매입가격이 없는 레코드에 상품매입가격을 입력(매입가격, 매입가격세액미분리)
            Select Case g_작업환경.DB종류
                Case "MDB"
                Case "MYSQL"
                    ' Products still without a 매입가격 take the live master price, VAT-adjusted the
                    ' same way, for all four price columns. MySQL needs the UPDATE ... JOIN ...
                    ' SET form.
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " INNER JOIN ("
                    tempStr = tempStr & " SELECT 상품코드, (CASE WHEN 매입가격세액포함='Y' THEN "
                    tempStr = tempStr & " ROUND(매입가격/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ") ELSE 매입가격 END) AS 매입가격"
                    tempStr = tempStr & ", 매입가격 AS 매입가격세액미분리"
                    tempStr = tempStr & ", 폐기여부 FROM " & cls상품매입가격.TBLNAME_상품매입가격 & ") C"
                    tempStr = tempStr & " ON A.상품코드=C.상품코드 AND C.폐기여부='N'"
                    tempStr = tempStr & " SET A.매입가격=C.매입가격"
                    tempStr = tempStr & ", A.매입가격세액미분리=C.매입가격세액미분리"
                    tempStr = tempStr & ", A.매입최저가격=C.매입가격"
                    tempStr = tempStr & ", A.매입최고가격=C.매입가격"

                    If dt시작일자 = dt종료일자 Then
                        tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    Else
                        tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                    End If
                    tempStr = tempStr & " AND (A.매입가격 IS NULL OR A.매입가격 = 0)"
                Case Else
                    ' Other engines apply the same change with the UPDATE ... SET ... FROM ...
                    ' JOIN form.
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                    tempStr = tempStr & " SET 매입가격=C.매입가격"
                    tempStr = tempStr & ", 매입가격세액미분리=C.매입가격세액미분리"
                    tempStr = tempStr & ", 매입최저가격=C.매입가격"
                    tempStr = tempStr & ", 매입최고가격=C.매입가격"
                    tempStr = tempStr & " FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " INNER JOIN ("
                    tempStr = tempStr & " SELECT 상품코드, (CASE WHEN 매입가격세액포함='Y' THEN "
                    tempStr = tempStr & "    ROUND(매입가격/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ") ELSE 매입가격 END) AS 매입가격"
                    tempStr = tempStr & ", 매입가격 AS 매입가격세액미분리"
                    tempStr = tempStr & ", 폐기여부 FROM " & cls상품매입가격.TBLNAME_상품매입가격 & ") C"
                    tempStr = tempStr & "   ON A.상품코드=C.상품코드 AND C.폐기여부='N'"

                    If dt시작일자 = dt종료일자 Then
                        tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    Else
                        tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                    End If

                    tempStr = tempStr & " AND (A.매입가격 IS NULL OR A.매입가격=0)"

            End Select

            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            ' This second pass joins the master price again but fills only 매입가격세액미분리, and only
            ' where it is still empty or zero.
            Select Case g_작업환경.DB종류
                Case "MDB"
                Case "MYSQL"
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " LEFT JOIN ("
                    tempStr = tempStr & " SELECT 상품코드, (CASE WHEN 매입가격세액포함='Y' THEN "
                    tempStr = tempStr & "    ROUND(매입가격/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ") ELSE 매입가격 END) AS 매입가격"
                    tempStr = tempStr & ", 매입가격 AS 매입가격세액미분리"
                    tempStr = tempStr & ", 폐기여부 FROM " & cls상품매입가격.TBLNAME_상품매입가격 & ") C"
                    tempStr = tempStr & " ON A.상품코드=C.상품코드 AND C.폐기여부='N'"
                    tempStr = tempStr & " SET A.매입가격세액미분리=C.매입가격세액미분리"

                    If dt시작일자 = dt종료일자 Then
                        tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    Else
                        tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                    End If
                    tempStr = tempStr & " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리 = 0)"
                Case Else
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                    tempStr = tempStr & " SET 매입가격세액미분리=C.매입가격세액미분리"
                    tempStr = tempStr & " FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " LEFT JOIN ("
                    tempStr = tempStr & " SELECT 상품코드, (CASE WHEN 매입가격세액포함='Y' THEN "
                    tempStr = tempStr & "    ROUND(매입가격/" & (g_작업환경.d부가세율 + 100) / 100 & ", " & g_작업환경.n소수점자릿수_내부계산 & ") ELSE 매입가격 END) AS 매입가격"
                    tempStr = tempStr & ", 매입가격 AS 매입가격세액미분리"
                    tempStr = tempStr & ", 폐기여부 FROM " & cls상품매입가격.TBLNAME_상품매입가격 & ") C"
                    tempStr = tempStr & "   ON A.상품코드=C.상품코드 AND C.폐기여부='N'"

                    If dt시작일자 = dt종료일자 Then
                        tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                    Else
                        tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                    End If

                    tempStr = tempStr & " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리 = 0)"

            End Select

            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            '-----------------------------------------------------------------------------------------------

            If bShowProgress = True Then
                pbar.Value = 50
                System.Windows.Forms.Application.DoEvents()
            End If

            ' 매입이 있는 날자에 대해서 매입가격을 수정(매입가격, 매입가격세액미분리, 매입가격세액포함)
            strSubQuery = "(SELECT 거래일자, 상품코드"
            ' Days on which the product was actually bought override all earlier values. The
            ' subquery averages |공급가/수량| of that day's 매입 lines for 매입가격, takes their minimum and
            ' maximum, and averages 단가 (0 when NULL) for 매입가격세액미분리. The join is INNER, so only
            ' date and product rows already present in the table are updated.
            strSubQuery = strSubQuery & ", AVG(ROUND(ABS(공급가/수량), " & g_작업환경.n소수점자릿수_내부계산 & ")) as 매입가격"
            strSubQuery = strSubQuery & ", AVG(CASE WHEN 단가 IS NOT NULL THEN 단가 ELSE 0 END) AS 매입가격세액미분리"
            strSubQuery = strSubQuery & ", MIN(ROUND(ABS(공급가/수량), " & g_작업환경.n소수점자릿수_내부계산 & ")) AS 매입최저가격"
            strSubQuery = strSubQuery & ", MAX(ROUND(ABS(공급가/수량), " & g_작업환경.n소수점자릿수_내부계산 & ")) AS 매입최고가격"
            strSubQuery = strSubQuery & " FROM " & cls매입매출장.TBLNAME_매입매출장
            strSubQuery = strSubQuery & " WHERE "
            strSubQuery = strSubQuery & "     자료종류='" & cls자료종류.거래 & "'"
            If dt시작일자 = dt종료일자 Then
                strSubQuery = strSubQuery & "   AND 거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            Else
                strSubQuery = strSubQuery & "   AND 거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                strSubQuery = strSubQuery & "   AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
            End If
            strSubQuery = strSubQuery & "   AND (전표종류='" & cls전표종류.매입 & "')"
            strSubQuery = strSubQuery & "   AND 수량 <> 0"

            ' 매입단가0에 대한 요율분석시 '공급가 <> 0' 조건 적용 안되야
            If Not g_작업환경.b매출손익계산여부_매입단가0 Then
                strSubQuery = strSubQuery & " AND 공급가 <> 0 "
            End If
            strSubQuery = strSubQuery & "   AND 폐기여부='N'"
            strSubQuery = strSubQuery & "   GROUP BY 거래일자,상품코드)"

            Select Case g_작업환경.DB종류
                Case "MDB"
                Case "MYSQL"
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " INNER JOIN " & strSubQuery & " C ON A.거래일자 = C.거래일자 AND A.상품코드 = C.상품코드"
                    tempStr = tempStr & " SET A.매입가격=C.매입가격"
                    tempStr = tempStr & ", A.매입가격세액미분리=C.매입가격세액미분리"
                    tempStr = tempStr & ", A.매입최저가격=C.매입최저가격"
                    tempStr = tempStr & ", A.매입최고가격=C.매입최고가격"
                Case Else
                    tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                    tempStr = tempStr & " SET 매입가격=C.매입가격"
                    tempStr = tempStr & ", 매입가격세액미분리=C.매입가격세액미분리"
                    tempStr = tempStr & ", 매입최저가격=C.매입최저가격"
                    tempStr = tempStr & ", 매입최고가격=C.매입최고가격"
                    tempStr = tempStr & " FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                    tempStr = tempStr & " INNER JOIN " & strSubQuery & " C ON A.거래일자 = C.거래일자 AND A.상품코드 = C.상품코드"
            End Select

            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            If bShowProgress = True Then
                pbar.Value = 75
                System.Windows.Forms.Application.DoEvents()
            End If

            '---------------------------------------------------------------
            ' 매출원가 재계산
            If Not g_작업환경.b매출손익계산여부_매입단가0 And perPOB <> 0 Then
                ' 원가조정(매출액=매입원가*d매입단가요율) 조건 - 요율에 의해 매입단가를 결정하고, 매입원가를 조정함
                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case "MYSQL"
                        ' The rate rule sets all four prices to 매출가격 / perPOB, rounded, and marks
                        ' the row 매입가격재계산가능='Y'. It applies to rows with no price or rows already
                        ' marked 'Y'. Example: a 매출가격 of 13000 with a rate of 1.3 gives 10000. The
                        ' block runs only when perPOB is nonzero, which keeps the division
                        ' defined, and when b매출손익계산여부_매입단가0 is off.
                        tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                        tempStr = tempStr & " SET A.매입가격재계산가능='Y'"
                        tempStr = tempStr & ", A.매입가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", A.매입가격세액미분리=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", A.매입최저가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", A.매입최고가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"

                        If dt시작일자 = dt종료일자 Then
                            tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        Else
                            tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                            tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                        End If

                        tempStr = tempStr & " AND (A.매입가격 IS NULL OR A.매입가격 = 0 OR A.매입가격재계산가능='Y')"
                    Case Else
                        tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                        tempStr = tempStr & " SET 매입가격재계산가능='Y'"
                        tempStr = tempStr & ", 매입가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", 매입가격세액미분리=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", 매입최저가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & ", 매입최고가격=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & " FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"

                        If dt시작일자 = dt종료일자 Then
                            tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        Else
                            tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                            tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                        End If

                        tempStr = tempStr & " AND (A.매입가격 IS NULL OR A.매입가격=0 OR A.매입가격재계산가능='Y')"
                End Select

                odbcCmd.CommandText = tempStr
                odbcCmd.ExecuteNonQuery()

                Select Case g_작업환경.DB종류
                    Case "MDB"
                    Case "MYSQL"
                        ' The second rate pass sets 매입가격세액미분리 from the same quotient and marks the
                        ' row 'Y', on rows where that column is empty or zero or the row is
                        ' already marked.
                        tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"
                        tempStr = tempStr & " SET A.매입가격재계산가능='Y'"
                        tempStr = tempStr & ", A.매입가격세액미분리=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"

                        If dt시작일자 = dt종료일자 Then
                            tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        Else
                            tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                            tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                        End If

                        tempStr = tempStr & " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리 = 0 OR A.매입가격재계산가능='Y')"
                    Case Else
                        tempStr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                        tempStr = tempStr & " SET 매입가격재계산가능='Y'"
                        tempStr = tempStr & ", 매입가격세액미분리=ROUND(A.매출가격/" & perPOB & "," & g_작업환경.n소수점자릿수_내부계산 & ")"
                        tempStr = tempStr & " FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " A"

                        If dt시작일자 = dt종료일자 Then
                            tempStr = tempStr & " WHERE A.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                        Else
                            tempStr = tempStr & " WHERE A.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                            tempStr = tempStr & " AND A.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
                        End If

                        tempStr = tempStr & " AND (A.매입가격세액미분리 IS NULL OR A.매입가격세액미분리=0 OR A.매입가격재계산가능='Y')"
                End Select

                odbcCmd.CommandText = tempStr
                odbcCmd.ExecuteNonQuery()
            End If
            If bShowProgress = True Then
                pbar.Value = 100
                System.Windows.Forms.Application.DoEvents()
            End If

            If dt시작일자 = dt종료일자 Then
                strDate = dt시작일자.ToShortDateString
            Else
                strDate = dt시작일자.ToShortDateString & "부터 " & dt종료일자.ToShortDateString & "까지"
            End If


            If bShowProgress = True Then
                frm.lbMsg.Text = strDate & ": 매출원가 계산중..."
                frm.lbMsg.Refresh()
                pbar.Value = 0
                System.Windows.Forms.Application.DoEvents()
            End If

            ' [3단계] 기존 계정원장 중 매출원가 레코드 삭제
            tempStr = "DELETE FROM " & cls계정원장.TBLNAME_계정원장

            ' Every 거래 ledger row of a 매출 or AS선출고 slip on the 상품 or 상품매출원가 account in the range
            ' is deleted outright, including pairs written by earlier runs, before the new pairs
            ' are written.
            If dt시작일자 = dt종료일자 Then
                tempStr = tempStr & " WHERE 거래일자 = " & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            Else
                tempStr = tempStr & " WHERE 거래일자 >= " & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                tempStr = tempStr & " AND 거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
            End If

            tempStr = tempStr & " AND 자료종류='" & cls자료종류.거래 & "'"
            tempStr = tempStr & " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            tempStr = tempStr & " AND (계정코드='" & cls계정코드.상품 & "' OR 계정코드='" & cls계정코드.상품매출원가 & "')"

            odbcCmd.CommandText = tempStr
            odbcCmd.ExecuteNonQuery()

            ' [4단계] 거래일자별 매출원가 집계 후 계정원장에 입력
            tempStr = "SELECT 입출.거래일자"
            ' Per date, 매출금액 sums 공급가 and 매입금액 sums 수량 × that day's 매입가격. A product with no price
            ' row contributes NULL, which SUM skips. Example: 3 units at 1000 and 2 units at 500
            ' give 4000.
            tempStr = tempStr & ", SUM(입출.공급가) AS 매출금액, SUM(입출.수량 * 일매.매입가격) AS 매입금액"
            tempStr = tempStr & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            tempStr = tempStr & " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일매"
            tempStr = tempStr & "       ON 입출.거래일자=일매.거래일자 AND 입출.상품코드=일매.상품코드"
            tempStr = tempStr & " WHERE "
            tempStr = tempStr & "    입출.자료종류='" & cls자료종류.거래 & "'"
            If dt시작일자 = dt종료일자 Then
                tempStr = tempStr & " AND 입출.거래일자 =" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
            Else
                tempStr = tempStr & " AND 입출.거래일자 >=" & DATE_QT & dt시작일자.ToShortDateString & DATE_QT
                tempStr = tempStr & " AND 입출.거래일자 <=" & DATE_QT & dt종료일자.ToShortDateString & DATE_QT
            End If
            tempStr = tempStr & " AND (입출.전표종류='" & cls전표종류.매출 & "' OR 입출.전표종류='" & cls전표종류.AS선출고 & "')"
            tempStr = tempStr & " AND 입출.수량 <> 0"

            If Not g_작업환경.b매출손익계산여부_매출단가0 Then
                tempStr = tempStr & " AND 입출.공급가 <> 0"
            End If

            tempStr = tempStr & " AND 입출.폐기여부='N'"
            tempStr = tempStr & " GROUP BY 입출.거래일자"

            odbcCmd.CommandText = tempStr

            odbcAdt.SelectCommand = odbcCmd

            DataTbl.Clear()
            odbcAdt.Fill(DataTbl)

            Dim nTotalRows As Integer
            nTotalRows = DataTbl.Rows.Count

            For cnt = 0 To nTotalRows - 1
                If bShowProgress = True Then
                    If Not sb Is Nothing Then
                        ' Here the bar moves only when the rounded percentage is a multiple of 10.
                        If CInt(((cnt) / (nTotalRows)) * 100) Mod 10 = 0 Then
                            pbar.Value = ((cnt) / (nTotalRows)) * 100
                            System.Windows.Forms.Application.DoEvents()
                        End If
                    End If
                End If

                DataRow = DataTbl.Rows.Item(cnt)
                ' The object's own public fields serve as the row buffer: 전표번호 0, empty 거래처, 적요
                ' '일계' and 비고 '매출원가재계산'. write계정원장레코드 stores each new ID back into this object.
                dblTotalPurchasePrice = checknull(DataRow("매입금액"), "D")
                ' 계정원장 기록 ------------------------------------------------------------------------------------- START
                거래일자 = CDate(checknull(DataRow("거래일자"), "S"))
                자료종류 = cls자료종류.거래
                전표번호 = 0
                전표종류 = cls전표종류.매출
                표시전표종류 = cls전표.get전표종류명(전표종류)
                거래처코드 = ""
                계정코드 = cls계정코드.상품
                적요 = "일계"
                차변금액 = 0
                대변금액 = dblTotalPurchasePrice
                상대계정코드 = cls계정코드.상품매출원가
                비고 = "매출원가재계산"
                고객담당자 = ""
                폐기여부 = cls폐기여부.False
                ' The first row credits 상품 with the day's purchase cost. write계정원장레코드 throws on
                ' errors, so the Exit Try after a False result is reached only from its
                ' non-throwing False paths.
                bStatus = Me.write계정원장레코드(Me, DbManager.cls기록종류.추가)
                If bStatus = False Then Exit Try
                ' 계정원장 기록 ----------------------------------------------------------------------------------------- FIN

                ' 계정원장 기록 --------------------------------------------------------------------------------------- START
                계정코드 = cls계정코드.상품매출원가
                차변금액 = dblTotalPurchasePrice
                대변금액 = 0
                상대계정코드 = cls계정코드.상품
                ' The matching debit to 상품매출원가 reuses every other field from the first write, so
                ' each date gets a pair with the same amount on opposite sides.
                bStatus = Me.write계정원장레코드(Me, DbManager.cls기록종류.추가)
                If bStatus = False Then Exit Try
                ' 계정원장 기록 ----------------------------------------------------------------------------------------- FIN
            Next

            DataTbl.Clear()
        Catch ex As Exception
            ' On error the form is closed, this method's own transaction is rolled back and the
            ' error is rethrown wrapped, so the commit code below is not reached.
            frm.Visible = False
            frm.Dispose()
            bStatus = False

            resetodbcCmd(odbcCmd, odbcRd)
            If bUseTransaction And bUseTransaction_Self Then rollbackTrans()
            bUseTransaction_Self = False
            Throw New Exception(ex.ToString())
        End Try

        resetodbcCmd(odbcCmd, odbcRd)

        ' Commit or rollback happens only for a transaction this call began. A False status from a
        ' write rolls back the whole rebuild.
        If bUseTransaction And bUseTransaction_Self Then
            If bStatus Then
                commitTrans()
            Else
                rollbackTrans()
            End If
        End If

        If Not sb Is Nothing Then
            pbar.Visible = False
            sb.Refresh()
        End If

        frm.Visible = False
        frm.Dispose()

        Return bStatus
    End Function

    ''' <summary>
    ''' Reports whether any live ledger row uses the account code, fetching at most one row with TOP
    ''' 1, or LIMIT 1 on MYSQL. Errors show a message and return False, the same result as 'not
    ''' used'.
    ''' </summary>
    Public Function exist계정과목(ByVal scrid As String, ByVal str계정코드 As String) As Boolean
        exist계정과목 = False

        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader

        Dim str As String

        Dim pre_statement, post_statement As String


        Try
            pre_statement = ""
            post_statement = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                post_statement = " LIMIT 1"
            Else
                pre_statement = " TOP 1"
            End If

            setodbcCmd(odbcCmd, odbcRd)

            str = "SELECT " & pre_statement & " * FROM " & TBLNAME_계정원장
            str = str & " WHERE 계정코드=?"
            str = str & " AND 폐기여부='N'"
            str = str & post_statement

            odbcCmd.CommandText = str
            setQueryParams(odbcCmd, str계정코드)
            odbcRd = odbcCmd.ExecuteReader

            If odbcRd.HasRows Then
                exist계정과목 = True
            End If

            odbcRd.Close()

        Catch ex As Exception
            exist계정과목 = False

            resetodbcCmd(odbcCmd, odbcRd)

            Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcRd)
    End Function

End Class
