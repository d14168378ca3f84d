' Manages the 계정과목 table over ODBC: it creates the table, seeds a fixed set of default rows,
' inserts or updates single records, switches the 폐기여부 flag, and reads rows back into a record
' object, a FarPoint spread, combo boxes or a list. Every database method asks
' DbManager.g_canDoQuery before touching the connection; if refused, it shows a retry message and
' returns a failure value. Otherwise it borrows a command and reader through DbManager.setodbcCmd
' and hands them back through DbManager.resetodbcCmd on both the normal path and the exception
' path. List-style loaders emit items as name=code, so consumers split on '=' to recover the 계정코드.
' Instance methods use the scrid given to the constructor as the gate key, while most shared
' loaders pass an empty string instead.
Imports System.Data.Odbc
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Excel

''' <summary>
''' Holds one account row as public fields, along with the default seed arrays. Instance methods act
''' on a record passed to them or on the table, so one instance can work on behalf of another
''' record.
''' </summary>
Public Class cls계정과목

    Public Const clsName As String = "계정과목"

    ''' <summary>
    ''' This column is used as the key in WHERE clauses and as the value half of every name=code
    ''' item, so changing it changes every lookup in this class.
    ''' </summary>
    Public Const 계정과목_기준키 As String = "계정코드"
    ''' <summary>
    ''' This is a shared field rather than a constant, so code elsewhere can redirect every query
    ''' here, including create계정과목, to another table name at run time.
    ''' </summary>
    Public Shared TBLNAME_계정과목 As String = "계정과목"

    ''' <summary>
    ''' The key passed to DbManager.g_canDoQuery by the instance methods; the constructor sets it
    ''' once.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' Filled from the identity column only after an insert in write계정과목레코드; get계정과목레코드 does not
    ''' set it and initData does not reset it.
    ''' </summary>
    Public Id As Long
    Public 계정코드 As String
    Public 계정명 As String
    Public 계정표기명 As String
    Public 차대변구분 As String
    Public 그룹식별자코드 As String
    Public 그룹식별자 As String
    Public 분개과목여부 As String
    Public 보조장출력 As String
    Public 재무제표라벨 As String
    Public 비고 As String
    Public 내부계정코드 As String
    Public 계정과목계층 As Integer
    Public 계정대분류 As String
    ''' <summary>
    ''' Comes from the joined 계정대분류 table, not from this table, so write계정과목레코드 never stores it.
    ''' </summary>
    Public 계정대분류명 As String
    Public 계정중분류 As String
    Public 계정소분류 As String
    ''' <summary>
    ''' A 'Y'/'N' flag. Rows with 'N' get grey code and name cells in loadSpread계정과목, and
    ''' writeDefault계정과목 always writes 'N'.
    ''' </summary>
    Public 수정가능여부 As String
    ''' <summary>
    ''' Combo and list loaders show only rows where this is 'N'; update폐기여부 switches it between 'Y'
    ''' and 'N'.
    ''' </summary>
    Public 폐기여부 As String
    ''' <summary>
    ''' Holds 0001-01-01 after initData. get계정과목레코드 replaces it only when both 등록자 and the stored
    ''' date are non-empty.
    ''' </summary>
    Public 등록일자 As Date
    Public 등록자 As String
    Public 최종수정일자 As Date
    Public 최종수정자 As String

    '계정코드에 연계된 일계 레코드 
    Public 계정일계 As New cls계정일계("")

    ''' <summary>
    ''' Read from the joined 계정대분류 table by get계정과목레코드; write계정과목레코드 does not store it.
    ''' </summary>
    Public 분류레벨 As Integer

    Private odbcCmd As OdbcCommand
    ''' <summary>
    ''' update폐기여부 passes this field to setodbcCmd and resetodbcCmd in place of a local reader.
    ''' </summary>
    Private odbcRd As OdbcDataReader

    ''' <summary>
    ''' The three default arrays are parallel: index i of each describes one seed row. New
    ''' String(19) gives an upper bound of 19, so each holds 20 entries, and all three must keep the
    ''' same length and order.
    ''' </summary>
    Public strDefault계정코드() As String = New String(19) _
    {"현금", "받어", "지어", "차입", "대여", "비품", "부가", "매입", "외입", "매출", "매할", "매에", "외출", "보예", "부예", "지수", "미비", "미수", "운반", "잡익"}

    Public strDefault계정명() As String = New String(19) _
    {"현금", "받을어음", "지급어음", "차입금", "대여금", "비품", "부가세대급금", "매입",
    "외상매입금", "매출", "매출할인", "매출에누리", "외상매출금", "보통예금", "부가세예수금", "지급수수료",
    "미지급비용", "미수금", "운반비", "잡이익"}

    ''' <summary>
    ''' Each entry pairs with the same index in the two arrays above; writeDefault계정과목 writes it to
    ''' 차대변구분.
    ''' </summary>
    Public strDefault차대변() As String = New String(19) _
    {"차", "차", "대", "대", "차", "차", "대", "차", "대", "대", "차", "차",
    "차", "차", "대", "차", "차", "대", "차", "대"}

    ''' <summary>
    ''' scr_id becomes the gate key for every instance method. initKey and initData then put the
    ''' record into its empty state.
    ''' </summary>
    Public Sub New(Optional scr_id As String = "cls계정과목")
        scrid = scr_id
        initKey()
        initData()
    End Sub


    ''' <summary>
    ''' Kept apart from initData so the key can be cleared on its own. get계정과목레코드 calls only
    ''' initData, so the old key stays on the record until a row is found.
    ''' </summary>
    Public Sub initKey()
        Me.계정코드 = ""
    End Sub

    ''' <summary>
    ''' Resets every non-key field except Id. The flags default to 'N' rather than empty, and the
    ''' dates default to 0001-01-01; get계정과목레코드 keeps those dates when the stored user or date is
    ''' blank.
    ''' </summary>
    Public Sub initData()
        Me.계정명 = ""
        Me.계정표기명 = ""
        Me.차대변구분 = ""
        Me.그룹식별자코드 = ""
        Me.그룹식별자 = ""
        Me.분개과목여부 = ""
        Me.보조장출력 = ""
        Me.재무제표라벨 = ""
        Me.비고 = ""
        Me.내부계정코드 = ""
        Me.계정과목계층 = 0
        Me.계정대분류 = ""
        Me.계정대분류명 = ""
        Me.계정중분류 = ""
        Me.계정소분류 = ""
        Me.수정가능여부 = "N"
        Me.폐기여부 = "N"
        ' Parsing this fixed string gives the same day as Date.MinValue.
        Me.등록일자 = Date.Parse("0001-01-01")
        Me.등록자 = ""
        Me.최종수정일자 = Date.Parse("0001-01-01")
        Me.최종수정자 = ""
        Me.분류레벨 = 0
    End Sub

    ''' <summary>
    ''' ODBC parameters here are positional, so the order of addParam calls must match the order of
    ''' ? marks in the command text. A field that was never set is bound as "" instead of Nothing.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("?", value)
    End Sub


    ''' <summary>
    ''' Builds and runs CREATE TABLE for TBLNAME_계정과목. Any failure, including a table that already
    ''' exists, returns False instead of throwing, unlike the other methods in this class.
    ''' </summary>
    Public Shared Function create계정과목(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim b As Boolean = True

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            strSQL = "CREATE TABLE " & TBLNAME_계정과목
            strSQL = strSQL & "("
            ' Identity syntax differs by engine: AUTO_INCREMENT when Common.g_작업환경.DB종류 is
            ' "MYSQL", and IDENTITY(1,1) otherwise.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "계정코드       VARCHAR (24)  NOT NULL ,"
            strSQL = strSQL & "계정명         VARCHAR (50)  NULL ,"
            strSQL = strSQL & "계정표기명     VARCHAR (50)  NULL ,"
            strSQL = strSQL & "차대변구분     VARCHAR (2)  NULL ,"
            strSQL = strSQL & "그룹식별자코드 VARCHAR (5)  NULL ,"
            strSQL = strSQL & "그룹식별자     VARCHAR (50)  NULL ,"
            strSQL = strSQL & "분개과목여부   VARCHAR (1)  NULL ,"
            strSQL = strSQL & "보조장출력     VARCHAR (1)  NULL ,"
            strSQL = strSQL & "재무제표라벨   VARCHAR (50)  NULL ,"
            strSQL = strSQL & "비고           VARCHAR (50)  NULL ,"
            strSQL = strSQL & "내부계정코드   VARCHAR (10)  NULL ,"
            strSQL = strSQL & "계정과목계층   int NULL  DEFAULT 0,"
            strSQL = strSQL & "계정대분류 VARCHAR (2)  NULL  DEFAULT '',"
            strSQL = strSQL & "계정중분류 VARCHAR (2)  NULL ,"
            strSQL = strSQL & "계정소분류 VARCHAR (2)  NULL ,"
            strSQL = strSQL & "수정가능여부 VARCHAR (1)  NULL ,"
            strSQL = strSQL & "폐기여부 VARCHAR (1)  NULL  DEFAULT 'N',"
            strSQL = strSQL & "등록일자 datetime NULL ,"
            strSQL = strSQL & "등록자 VARCHAR (32)  NULL ,"
            strSQL = strSQL & "최종수정일자 datetime NULL ,"
            strSQL = strSQL & "최종수정자 VARCHAR (32)  NULL ,"
            ' 계정코드 is the primary key, so every lookup and write elsewhere goes through it. ID is
            ' only kept unique and is read back after an insert.
            strSQL = strSQL & "CONSTRAINT PK_계정과목 PRIMARY KEY (계정코드),"
            strSQL = strSQL & "CONSTRAINT U1_계정과목 UNIQUE (ID)"
            ' DbManager.g_strCHARSET is appended after the closing parenthesis, so it must hold
            ' table options valid for the engine in use.
            strSQL = strSQL & ") " & DbManager.g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' The exception is swallowed here, and callers see only False.
            b = False
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return b
    End Function


    ' 계정과목, 계정일계 Join 자료
    Public Function loadSpread계정과목(ByRef spread계정과목 As FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer _
                                  , ByVal str수정가능여부 As String _
                                  , ByVal str검색어 As String _
                                  , ByRef n자료개수 As Integer _
                                  , Optional b폐기여부 As Boolean = False) As Boolean

        ' Fills the spread with one row per account that matches the 폐기여부 choice, the search word
        ' and the 수정가능여부 filter. Each column is placed according to the field name in
        ' strFieldsArray, and n자료개수 returns the number of rows added. Only the first COL_COUNT
        ' entries of strFieldsArray are read, so the array must hold at least that many.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True
        Dim b_exists As Boolean = False
        Dim strSQL As String
        Dim i As Integer
        Dim j As Integer
        Dim strField As String
        Dim str계정분류일련번호 As String
        Dim str계정분류명 As String
        Dim strValue As String
        Dim str폐기여부 As String
        Dim p As Integer


        Try
            ' b폐기여부 chooses which rows are listed: False lists rows marked 'N', True lists rows
            ' marked 'Y'. The letter is spliced into the SQL as a fixed value, not bound as a
            ' parameter.
            str폐기여부 = "N"
            If b폐기여부 = True Then str폐기여부 = "Y"

            ' The counter and the sheet are cleared before the gate check, so a refused query
            ' still leaves an empty grid and a count of 0.
            n자료개수 = 0
            spread계정과목.ActiveSheet.RowCount = 0

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            ' Checks whether a row with 계정코드 '현금', the first code in strDefault계정코드, exists.
            cmd.CommandText = "select 계정코드 from " & TBLNAME_계정과목 _
                            & " where 계정코드='현금'"

            rd = cmd.ExecuteReader()

            b_exists = rd.HasRows()

            rd.Close()

            If b_exists = False Then
                Dim 데이터테이블 As New cls데이터테이블("")
            End If

            ' Left joins keep every account even when it has no classification or ledger rows. The
            ' missing columns then come back as null, which is why every read below goes through
            ' cls공통.checknull.
            strSQL = "select 계정.*, 분류.계정대분류명, 분류.분류레벨"
            strSQL = strSQL & ", b.차변금액, b.대변금액, b.잔액"
            strSQL = strSQL & ", c.차변합계, c.대변합계, c.잔액합계"
            strSQL = strSQL & " from " & TBLNAME_계정과목 & " as 계정"
            ' Join b takes the 계정일계 row(s) dated at DbManager.cls기준일자종류.기초 with 자료종류 '1' as the
            ' opening amounts. Join c sums 차변금액, 대변금액 and 잔액 per account, from that date through
            ' today's Date.Now short date, over 자료종류 values not above '2' in string order.
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on 계정.계정대분류=분류.계정대분류"

            '기초 금액 Sub Query
            strSQL = strSQL & " left join " & cls계정일계.TBLNAME_계정일계 & " as b on 계정.계정코드=b.계정코드" _
                            & "   and b.거래일자=" & DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT _
                            & "   and b.자료종류='1'"

            '화면계층형 집계 Sub Query
            strSQL = strSQL & " left join (" _
                    & "    select 계정코드, sum(차변금액) as 차변합계, sum(대변금액) as 대변합계, sum(잔액) as 잔액합계" _
                    & "    from " & cls계정일계.TBLNAME_계정일계 _
                & "    where 거래일자 >= " & DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT _
                & "    and 거래일자 <= " & DbManager.DATE_QT & Date.Now.ToShortDateString & DbManager.DATE_QT _
                & "    and 자료종류 <='2'" _
                    & "    group by 계정코드" _
                    & " ) as c on 계정.계정코드=c.계정코드"

            strSQL = strSQL & " where 계정.폐기여부='" & str폐기여부 & "'"

            ' The search word is matched as a substring of five columns. These five ? marks line
            ' up with the five addParam calls in the loop below, and the 수정가능여부 marker comes after
            ' them, so both blocks must stay in this order.
            If str검색어 <> "" Then
                strSQL = strSQL & " and (계정.계정코드 like ?"
                strSQL = strSQL & " or 계정.계정명 like ?"
                strSQL = strSQL & " or 계정.계정표기명 like ?"
                strSQL = strSQL & " or 계정.그룹식별자 like ?"
                strSQL = strSQL & " or 분류.계정대분류명 like ?"
                strSQL = strSQL & ")"
            End If

            If str수정가능여부 <> "" Then
                strSQL = strSQL & " and 계정.수정가능여부=?"
            End If

            strSQL = strSQL & " order by 계정.계정대분류, 계정.내부계정코드"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            If str검색어 <> "" Then
                ' Example: a search word of 현 binds '%현%' five times, so the account 현금 matches
                ' through its code or its name.
                For p = 1 To 5
                    addParam(cmd, "%" & str검색어 & "%")
                Next
            End If
            If str수정가능여부 <> "" Then
                addParam(cmd, str수정가능여부)
            End If
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                ' j is the next sheet row, so rows are appended at the bottom in the query's
                ' order.
                j = 0
                Do While rd.Read
                    n자료개수 = n자료개수 + 1
                    With spread계정과목.ActiveSheet

                        .AddRows(j, 1)

                        For i = 0 To COL_COUNT - 1

                            strValue = ""

                            strField = strFieldsArray(i)
                            Select Case strField

                                ' 계정분류 shows the raw 계정대분류 code. 계정분류명 shows name=code, so a name
                                ' A with code 01 gives "A=01"; it stays empty when the account has
                                ' no 계정대분류.
                                Case "계정분류"
                                    strValue = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정대분류")), "S"))
                                Case "계정분류명"
                                    str계정분류명 = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정대분류명")), "S"))
                                    str계정분류일련번호 = Trim(cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정대분류")), "S"))
                                    If str계정분류일련번호 <> "" Then
                                        strValue = str계정분류명 & "=" & str계정분류일련번호
                                    End If

                                ' Unlike 계정분류명, this value always contains '=' even when both the
                                ' group name and the group code are empty.
                                Case "계정그룹"
                                    strValue = cls공통.checknull(rd.Item("그룹식별자"), "S") & "=" & cls공통.checknull(rd.Item("그룹식별자코드"), "S")

                                ' Amounts pass through checknull with "D" and then
                                ' cls작업환경.format_internal. The 기초 columns come from join b and the
                                ' 합계 columns come from join c.
                                Case "차변기초금액"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("차변금액"), "D"))

                                Case "대변기초금액"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("대변금액"), "D"))
                                Case "기초잔액"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("잔액"), "D"))
                                Case "차변합계"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("차변합계"), "D"))
                                Case "대변합계"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("대변합계"), "D"))
                                Case "잔액합계"
                                    strValue = cls작업환경.format_internal(cls공통.checknull(rd.Item("잔액합계"), "D"))

                                ' A stored 'Y' becomes the text True and anything else becomes
                                ' False. The value is written as the cell's Formula below instead
                                ' of its Text.
                                Case "수정가능여부"
                                    strValue = "False"
                                    If Trim(cls공통.checknull(rd.Item(strFieldsArray(i)), "S")) = "Y" Then
                                        strValue = "True"
                                    End If
                                ' An empty field name leaves the cell blank, so callers can
                                ' reserve columns that are not tied to any result column.
                                Case ""

                                ' Any other name is read as a column of the joined result. A name
                                ' missing from the result raises an exception, which the Catch
                                ' rethrows.
                                Case Else
                                    strValue = cls공통.checknull(rd.Item(strFieldsArray(i)), "S")

                            End Select

                            Select Case strFieldsArray(i)
                                Case "수정가능여부"
                                    .Cells(j, i).Formula = strValue
                                Case Else
                                    .Cells(j, i).Text = strValue

                            End Select

                            ' Code and name cells in rows whose 수정가능여부 is 'N' get a light grey
                            ' background of (240,240,240); all other cells keep their default
                            ' colour.
                            Select Case strFieldsArray(i)
                                Case 계정과목_기준키, "계정명"
                                    If cls공통.checknull(rd.GetValue(rd.GetOrdinal("수정가능여부")), "S") = "N" Then
                                        .Cells(j, i).BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                    End If
                            End Select

                        Next

                    End With
                    j = j + 1
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ' On failure, the command is released here and the exception is rethrown with its full
            ' text, so the caller never receives False from this path.
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Fills a WinForms combo with an empty first entry, followed by name=code for every row whose
    ''' 폐기여부 is 'N', sorted by 계정코드. It uses an empty gate key.
    ''' </summary>
    Public Shared Function load계정과목(ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            ' The combo is cleared and given its blank entry before the gate check, so a refused
            ' query still leaves the blank item selectable.
            cb.Items.Clear()
            cb.Items.Add("")

            If DbManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목 _
                            & " where 폐기여부='N' order by 계정코드"

            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정명")), "S")
                    strVal = cls공통.checknull(rd.GetValue(rd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Adds name=code items for rows with 폐기여부 'N', ordered by 계정코드, without clearing the combo
    ''' first, so callers that reload it must clear it themselves.
    ''' </summary>
    Public Shared Function load계정과목(ByVal scrid As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목 _
                            & " where 폐기여부='N' order by 계정코드"

            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정명")), "S")
                    strVal = cls공통.checknull(rd.GetValue(rd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Same as the Infragistics overload but for a WinForms ComboBox: items are appended to
    ''' whatever the combo already holds, and no blank first entry is added.
    ''' </summary>
    Public Shared Function load계정과목(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목 _
                            & " where 폐기여부='N' order by 계정코드"

            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정명")), "S")
                    strVal = cls공통.checknull(rd.GetValue(rd.GetOrdinal(계정과목_기준키)), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Fills an ArrayList with name=code for rows whose 폐기여부 is 'N', ordered by 내부계정코드 rather than
    ''' 계정코드. The list is cleared before the gate check.
    ''' </summary>
    Public Shared Function load계정과목2(ByRef list As ArrayList) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            list.Clear()

            If DbManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            ' 내부계정코드 is selected only to drive the ordering and is not placed in the list.
            strSQL = "select 내부계정코드, 계정코드, 계정명 from " & TBLNAME_계정과목 _
                            & " where 폐기여부='N' order by 내부계정코드"

            cmd.CommandText = strSQL
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.GetValue(rd.GetOrdinal("계정명")), "S")
                    strVal = cls공통.checknull(rd.GetValue(rd.GetOrdinal(계정과목_기준키)), "S")
                    list.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Appends name=code items for rows with 폐기여부 'N' whose 그룹식별자 equals the argument, ordered by
    ''' 내부계정코드. It binds the group value as a parameter and does not clear the combo.
    ''' </summary>
    Public Shared Function load계정과목By그룹식별자(ByVal str그룹식별자 As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            If DbManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목
            strSQL = strSQL & " where 그룹식별자=? and 폐기여부='N'"
            strSQL = strSQL & " order by 내부계정코드"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, str그룹식별자)
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.Item("계정명"), "S")
                    strVal = cls공통.checknull(rd.Item(계정과목_기준키), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' Same selection but filtered by 계정대분류 for the Infragistics combo. When no row matches,
    ''' nothing is added and the existing items stay.
    ''' </summary>
    Public Shared Function load계정과목By계정분류(ByVal str계정분류 As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            If DbManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목
            strSQL = strSQL & " where 계정대분류=? and 폐기여부='N'"
            strSQL = strSQL & " order by 내부계정코드"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, str계정분류)
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.Item("계정명"), "S")
                    strVal = cls공통.checknull(rd.Item(계정과목_기준키), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    ''' <summary>
    ''' WinForms version of the 계정대분류 filter, with identical query, ordering and append behaviour.
    ''' </summary>
    Public Shared Function load계정과목By계정분류(ByVal str계정분류 As String, ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            If DbManager.g_canDoQuery("") = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim strName, strVal As String

            strSQL = "select * from " & TBLNAME_계정과목
            strSQL = strSQL & " where 계정대분류=? and 폐기여부='N'"
            strSQL = strSQL & " order by 내부계정코드"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, str계정분류)
            rd = cmd.ExecuteReader()

            If rd.HasRows Then

                Do While rd.Read
                    strName = cls공통.checknull(rd.Item("계정명"), "S")
                    strVal = cls공통.checknull(rd.Item(계정과목_기준키), "S")
                    cb.Items.Add(strName & "=" & strVal)
                Loop

            End If

            rd.Close()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function


    ''' <summary>
    ''' Inserts the default rows from the parallel arrays, each with 수정가능여부 'N'. Every insert is its
    ''' own ExecuteNonQuery, so a code that already exists fails on the primary key, the exception
    ''' is rethrown, and later rows are not attempted.
    ''' </summary>
    Public Function writeDefault계정과목() As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader

        Dim i As Integer

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            ' UBound of strDefault계정코드 drives the loop, so the other two arrays must be at least
            ' as long.
            For i = 0 To UBound(strDefault계정코드)
                cmd.CommandText = "insert into " & TBLNAME_계정과목 _
                                & "(계정코드, 계정명, 차대변구분, 수정가능여부)" _
                                & " values('" & strDefault계정코드(i) & "','" & strDefault계정명(i) & "','" & strDefault차대변(i) & "','N')"
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)


        Return ret
    End Function


    Public Function write계정과목레코드(ByRef 계정과목 As cls계정과목 _
                                 , ByVal strMethod As String) As Boolean

        ' Inserts 계정과목 when its 계정코드 is not yet in the table and updates it otherwise. A strMethod
        ' of "추가" throws instead of updating when the code exists. The audit fields on the passed
        ' record are filled in here, so the caller sees them after the call.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim bInsert As Boolean

        Dim ret As Boolean = True

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            cmd.CommandText = "select * from " & TBLNAME_계정과목 _
                                          & " where " & 계정과목_기준키 & "=?"
            cmd.Parameters.Clear()
            addParam(cmd, 계정과목.계정코드)
            rd = cmd.ExecuteReader()

            ' Example: a code that is already stored, combined with strMethod "추가", throws the
            ' exists message; the same code with any other strMethod becomes an update.
            bInsert = True

            If rd.HasRows Then
                bInsert = False
            End If

            rd.Close()

            If strMethod = "추가" And bInsert = False Then
                Throw New Exception("계정코드 [" & 계정과목.계정코드 & "] 이(가) 이미 존재합니다.")
            End If

            With 계정과목
                If bInsert Then
                    ' 등록자 comes from Common.g_str직원아이디. The date is formatted into the SQL by
                    ' cls공통.getStrDateFull rather than bound, so it sits between the ? marks and
                    ' 등록자 becomes the fifteenth parameter.
                    .등록자 = Common.g_str직원아이디
                    .등록일자 = Date.Now
                    cmd.CommandText = "insert into " & TBLNAME_계정과목 _
                                    & " (" _
                                    & "계정코드,계정명,계정표기명,차대변구분,그룹식별자코드,그룹식별자" _
                                    & ",분개과목여부,보조장출력,재무제표라벨,비고,내부계정코드" _
                                    & ",계정대분류,수정가능여부,폐기여부,등록일자,등록자" _
                                    & ")" _
                                    & "  values(" _
                                    & "?,?,?,?,?" _
                                    & ",?,?,?,?,?" _
                                    & ",?,?,?,?" _
                                    & "," & cls공통.getStrDateFull(.등록일자) & ",?" _
                                    & ")"
                    ' Fourteen field parameters go in column order, then 등록자 fills the ? after the
                    ' date literal.
                    cmd.Parameters.Clear()
                    addParam(cmd, .계정코드)
                    addParam(cmd, .계정명)
                    addParam(cmd, .계정표기명)
                    addParam(cmd, .차대변구분)
                    addParam(cmd, .그룹식별자코드)
                    addParam(cmd, .그룹식별자)
                    addParam(cmd, .분개과목여부)
                    addParam(cmd, .보조장출력)
                    addParam(cmd, .재무제표라벨)
                    addParam(cmd, .비고)
                    addParam(cmd, .내부계정코드)
                    addParam(cmd, .계정대분류)
                    addParam(cmd, .수정가능여부)
                    addParam(cmd, .폐기여부)
                    addParam(cmd, .등록자)

                Else
                    .최종수정자 = Common.g_str직원아이디
                    .최종수정일자 = Date.Now
                    ' The key is bound twice from the same field, once as the new 계정코드 in SET and
                    ' once in WHERE, so this update never changes an account's code. 최종수정일자 is
                    ' inlined, which makes 최종수정자 the fifteenth parameter and the key the
                    ' sixteenth.
                    cmd.CommandText = "update " & TBLNAME_계정과목 _
                                    & " set 계정코드=?" _
                                    & ",계정명=?" _
                                    & ",계정표기명=?" _
                                    & ",차대변구분=?" _
                                    & ",그룹식별자코드=?" _
                                    & ",그룹식별자=?" _
                                    & ",분개과목여부=?" _
                                    & ",보조장출력=?" _
                                    & ",재무제표라벨=?" _
                                    & ",비고=?" _
                                    & ",내부계정코드=?" _
                                    & ",계정대분류=?" _
                                    & ",수정가능여부=?" _
                                    & ",폐기여부=?" _
                                    & ",최종수정일자=" & cls공통.getStrDateFull(.최종수정일자) _
                                    & ",최종수정자=?" _
                                    & " where " & 계정과목_기준키 & "=?"
                    cmd.Parameters.Clear()
                    addParam(cmd, .계정코드)
                    addParam(cmd, .계정명)
                    addParam(cmd, .계정표기명)
                    addParam(cmd, .차대변구분)
                    addParam(cmd, .그룹식별자코드)
                    addParam(cmd, .그룹식별자)
                    addParam(cmd, .분개과목여부)
                    addParam(cmd, .보조장출력)
                    addParam(cmd, .재무제표라벨)
                    addParam(cmd, .비고)
                    addParam(cmd, .내부계정코드)
                    addParam(cmd, .계정대분류)
                    addParam(cmd, .수정가능여부)
                    addParam(cmd, .폐기여부)
                    addParam(cmd, .최종수정자)
                    addParam(cmd, .계정코드)
                End If


            End With

            ' One ExecuteNonQuery serves both branches and runs whichever text was set above.
            cmd.ExecuteNonQuery()

            ' After an insert, the generated ID is read back by 계정코드 into 계정과목.Id. Updates leave
            ' Id as it was.
            If bInsert = True Then
                cmd.CommandText = "select ID from " & TBLNAME_계정과목 _
                                           & " where " & 계정과목_기준키 & "=?"
                cmd.Parameters.Clear()
                addParam(cmd, 계정과목.계정코드)
                rd = cmd.ExecuteReader()
                If rd.HasRows Then
                    rd.Read()
                    계정과목.Id = CInt(cls공통.checknull(rd.GetValue(rd.GetOrdinal("ID")), "N"))
                End If
                rd.Close()
            End If

            cmd.Dispose()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function


    ''' <summary>
    ''' Alias of get계정과목레코드 with the same result.
    ''' </summary>
    Public Function read계정과목레코드(ByVal str계정코드 As String, ByRef 계정과목 As cls계정과목) As Boolean
        Return get계정과목레코드(str계정코드, 계정과목)
    End Function

    Public Function get계정과목레코드(ByVal str계정코드 As String, ByRef 계정과목 As cls계정과목) As Boolean
        ' Loads one row by 계정코드, joined with its 계정대분류 name and 분류레벨, into 계정과목, then asks that
        ' record's 계정일계 for its opening balance.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = True

        Try

            ' initData resets the 계정과목 argument, so no previous values remain when no row
            ' matches.
            Call 계정과목.initData()

            ' A blank or whitespace-only code returns False without touching the database.
            If Trim(str계정코드) = "" Then
                Return False
            End If

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim bFound As Boolean = False

            strSQL = "select 계정.*, 분류.계정대분류명, 분류.분류레벨"
            strSQL = strSQL & " from " & TBLNAME_계정과목 & " as 계정"
            strSQL = strSQL & " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on 계정.계정대분류=분류.계정대분류"
            strSQL = strSQL & " where 계정.계정코드=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, str계정코드)
            rd = cmd.ExecuteReader()

            If rd.HasRows Then
                rd.Read()
                계정과목.계정코드 = cls공통.checknull(rd.Item(계정과목_기준키), "S")
                계정과목.계정명 = cls공통.checknull(rd.Item("계정명"), "S")
                계정과목.계정표기명 = cls공통.checknull(rd.Item("계정표기명"), "S")
                ' An empty 계정표기명 falls back to 계정명, so a named account never comes back with a
                ' blank display name.
                If 계정과목.계정표기명 = "" Then
                    계정과목.계정표기명 = 계정과목.계정명
                End If
                계정과목.차대변구분 = cls공통.checknull(rd.Item("차대변구분"), "S")
                계정과목.그룹식별자코드 = cls공통.checknull(rd.Item("그룹식별자코드"), "S")
                계정과목.그룹식별자 = cls공통.checknull(rd.Item("그룹식별자"), "S")
                계정과목.분개과목여부 = cls공통.checknull(rd.Item("분개과목여부"), "S")
                계정과목.보조장출력 = cls공통.checknull(rd.Item("보조장출력"), "S")
                계정과목.재무제표라벨 = cls공통.checknull(rd.Item("재무제표라벨"), "S")
                ' 재무제표라벨 uses the same fallback to 계정명 when it is stored empty.
                If 계정과목.재무제표라벨 = "" Then
                    계정과목.재무제표라벨 = 계정과목.계정명
                End If
                계정과목.비고 = cls공통.checknull(rd.Item("비고"), "S")
                계정과목.계정대분류 = cls공통.checknull(rd.Item("계정대분류"), "S")
                계정과목.계정대분류명 = cls공통.checknull(rd.Item("계정대분류명"), "S")
                계정과목.내부계정코드 = cls공통.checknull(rd.Item("내부계정코드"), "S")
                계정과목.수정가능여부 = cls공통.checknull(rd.Item("수정가능여부"), "S")
                계정과목.폐기여부 = cls공통.checknull(rd.Item("폐기여부"), "S")
                계정과목.등록자 = cls공통.checknull(rd.Item("등록자"), "S")
                ' Dates are read as text and parsed only when both the user and the text are
                ' non-empty; otherwise the 0001-01-01 left by initData stays.
                Dim str등록일자 As String = cls공통.checknull(rd.Item("등록일자"), "S")
                If 계정과목.등록자 <> "" And str등록일자 <> "" Then
                    계정과목.등록일자 = Date.Parse(str등록일자)
                End If
                계정과목.최종수정자 = Trim(cls공통.checknull(rd.Item("최종수정자"), "S"))
                ' str등록일자 is reused here to hold the modification date text.
                str등록일자 = cls공통.checknull(rd.Item("최종수정일자"), "S")
                If 계정과목.최종수정자 <> "" And str등록일자 <> "" Then
                    계정과목.최종수정일자 = Date.Parse(str등록일자)
                End If
                계정과목.분류레벨 = CInt(cls공통.checknull(rd.Item("분류레벨"), "N"))
                bFound = True
            End If
            rd.Close()

            계정과목.계정일계.계정코드 = str계정코드
            ' The result is whatever get기초잔액 returns, or False when no account row was found.
            ' The daily-ledger code is set even when no account row was found.
            If bFound Then
                ret = 계정과목.계정일계.get기초잔액()
            Else
                ret = False
            End If

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function


    Public Function update폐기여부(ByVal str계정코드 As String, ByVal bVal As Boolean) As Boolean
        ' Sets 폐기여부 to 'Y' when bVal is True and to 'N' otherwise for the given 계정코드. A code with
        ' no row updates nothing and still returns True.
        Dim cmd As OdbcCommand
        Dim ret As Boolean = True
        Dim str폐기여부 As String

        Try

            If bVal = True Then
                str폐기여부 = "Y"
            Else
                str폐기여부 = "N"
            End If

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, odbcRd)

            ' The flag is always one of two fixed letters, so it is spliced into the SQL; only the
            ' code is bound.
            cmd.CommandText = "update " & TBLNAME_계정과목 _
                            & " set 폐기여부='" & str폐기여부 & "'" _
                            & " where 계정코드=?"
            cmd.Parameters.Clear()
            addParam(cmd, str계정코드)
            cmd.ExecuteNonQuery()

            cmd.Dispose()

        Catch ex As Exception
            ret = False
            Call DbManager.resetodbcCmd(cmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, odbcRd)

        Return ret


    End Function

    Public Function get신규내부계정코드(ByVal str계정분류 As String, ByRef str신규내부계정코드 As String) As Boolean
        ' Proposes the next 내부계정코드 for a 계정대분류: the current maximum within that classification
        ' plus 10, formatted to five digits. ret becomes True only after the code has been built.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Boolean = False

        Try

            str신규내부계정코드 = ""

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Dim strSQL As String
            Dim iMAX_ACCOUNT_CODE As Integer

            ' MAX over a character column compares text, so the highest string equals the highest
            ' number only while all codes share one width, as the five-digit format below
            ' produces.
            strSQL = "SELECT MAX(내부계정코드) AS MAX_ACCOUNT_CODE FROM " & TBLNAME_계정과목
            strSQL = strSQL & " WHERE 계정대분류=?"

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            addParam(cmd, str계정분류)
            rd = cmd.ExecuteReader()

            ' With no stored code, the base is the classification value as a number times 1000.
            ' Example: 계정분류 "3" with no rows gives 3000, plus 10 is 3010, formatted "03010"; if
            ' the stored maximum is "03050", the result is "03060".
            iMAX_ACCOUNT_CODE = CInt(cls공통.checknull(str계정분류, "N")) * 1000

            If rd.HasRows Then
                rd.Read()
                ' MAX returns one row holding null when nothing matches, so this null check, not
                ' HasRows, decides whether the base from 계정분류 is kept.
                If Not IsDBNull(rd.Item("MAX_ACCOUNT_CODE")) Then
                    iMAX_ACCOUNT_CODE = CInt(cls공통.checknull(rd.Item("MAX_ACCOUNT_CODE"), "N"))
                End If
            End If

            rd.Close()

            iMAX_ACCOUNT_CODE = iMAX_ACCOUNT_CODE + 10
            str신규내부계정코드 = Format(iMAX_ACCOUNT_CODE, "00000")

            ret = True

        Catch ex As Exception

            ret = False
            Call DbManager.resetodbcCmd(cmd, rd)
            ' Only ex.Message is rethrown here, while most methods above rethrow ex.ToString.
            Throw New Exception(ex.Message)

        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

    Public Function get다음내부계정코드(ByVal n내부계정코드 As String) As Integer
        ' Starting from n내부계정코드, probes each successive value and returns the first one not stored
        ' as a 내부계정코드, issuing one query per occupied value. Example: with 3010 and 3011 stored,
        ' an input of "3010" checks 3010, then 3011, then 3012, and returns 3012.
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim ret As Integer = 0

        Try

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return 0
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            Do While 1
                Dim strSQL As String

                strSQL = "SELECT 내부계정코드 FROM " & TBLNAME_계정과목
                strSQL = strSQL & " WHERE 내부계정코드 = ?"

                cmd.CommandText = strSQL
                cmd.Parameters.Clear()
                ' The value is bound as a Double, so matching it against the character column
                ' follows the database's conversion rules.
                cmd.Parameters.AddWithValue("?", CDbl(n내부계정코드))
                rd = cmd.ExecuteReader()

                If rd.HasRows = False Then

                    ' The string is converted implicitly to the Integer result; when the first
                    ' value is already free, the input itself is returned.
                    ret = n내부계정코드
                    rd.Close()
                    Exit Do

                End If

                rd.Close()

                ' Adding 1 stores the number's string form back into the parameter, so leading
                ' zeros are dropped after the first step: "03010" becomes "3011".
                n내부계정코드 = CDbl(n내부계정코드) + 1

            Loop

        Catch ex As Exception

            ' The exception is rethrown right after, so this 0 is never returned; 0 reaches the
            ' caller only when the gate refuses the query.
            ret = 0
            Call DbManager.resetodbcCmd(cmd, rd)
            Throw New Exception(ex.Message)

        End Try

        Call DbManager.resetodbcCmd(cmd, rd)

        Return ret
    End Function

End Class
