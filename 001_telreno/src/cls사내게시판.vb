Imports System.Data.Odbc

''' <summary>
''' The in-house notice board of the main window (table 사내게시판). Flags are stored as "1"/"0".
''' The grid layout is frmMain's: ID, 자료종류, 등록일자, 등록시간, 등록자, 대상자, 참조자, 제목, 내용,
''' 예정일시, then the 항상표시/완료/보류/취소/폐기 check boxes.
''' </summary>
Public Class cls사내게시판

    ''' <summary>
    ''' All SQL in this class builds the table name from this field, so the create, insert, update
    ''' and select statements always refer to the same table.
    ''' </summary>
    Public Shared TBLNAME_사내게시판 As String = "사내게시판"

    ''' <summary>
    ''' Serves both as the default 자료종류 given by initData and as the first case in get자료종류명2.
    ''' </summary>
    Public Const 자료종류_공지사항 As String = "1"

    Public ID As Integer
    Public 자료종류 As String
    Public 등록일자 As Date
    Public 등록일시 As Date
    Public 등록자 As String
    Public 대상자 As String
    Public 참조자 As String
    Public 제목 As String
    Public 내용 As String
    Public 예정일시 As Date
    Public 항상표시 As String
    Public 완료여부 As String
    Public 완료일시 As Date
    Public 보류여부 As String
    Public 취소여부 As String
    Public 폐기여부 As String
    Public 폐기자 As String
    Public 폐기일시 As Date

    ''' <summary>
    ''' The 조건_ fields are read only by loadSpread; an empty 조건_자료종류 or 조건_검색어 adds no filter for
    ''' that field.
    ''' </summary>
    Public 조건_자료종류 As String = ""
    Public 조건_시작일자 As Date
    Public 조건_종료일자 As Date
    ''' <summary>
    ''' When a flag is False, posts with that status stored as "1" are left out; when it is True,
    ''' they are shown along with the rest.
    ''' </summary>
    Public 조건_완료여부 As Boolean
    Public 조건_보류여부 As Boolean
    Public 조건_취소여부 As Boolean
    Public 조건_폐기여부 As Boolean
    Public 조건_검색어 As String = ""

    ''' <summary>
    ''' Stays 0 after a failed load, because it is reset first and only assigned once every row has
    ''' been written.
    ''' </summary>
    Public 결과_자료개수 As Integer

    ''' <summary>
    ''' A new object starts as a blank notice dated now.
    ''' </summary>
    Public Sub New()
        initData()
    End Sub

    ''' <summary>
    ''' Resets only the record fields, so the 조건_ search fields and 결과_자료개수 survive a call. 완료일시 and
    ''' 폐기일시 become the minimum Date; write레코드 keeps that value out of the table while the matching
    ''' flag is "0".
    ''' </summary>
    Public Sub initData()
        ID = 0
        자료종류 = 자료종류_공지사항
        등록일자 = Date.Now.Date
        등록일시 = Date.Now
        등록자 = "" : 대상자 = "" : 참조자 = "" : 제목 = "" : 내용 = ""
        예정일시 = Date.Now
        항상표시 = "0" : 완료여부 = "0" : 보류여부 = "0" : 취소여부 = "0" : 폐기여부 = "0"
        완료일시 = Nothing
        폐기자 = ""
        폐기일시 = Nothing
    End Sub

    Public Shared Function get자료종류명2(ByVal str자료종류 As String) As String
        ' The codes "1", "2", "3" and "9" map to names; any other code returns "", which shows as
        ' a blank type cell in the grid.
        Select Case str자료종류
            Case 자료종류_공지사항
                Return "공지사항"
            Case "2"
                Return "업무연락"
            Case "3"
                Return "일정"
            Case "9"
                Return "기타"
        End Select
        Return ""
    End Function

    Public Shared Function get자료종류명2_공지사항() As String
        Return get자료종류명2(자료종류_공지사항)
    End Function

    ''' <summary>
    ''' Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function create사내게시판(ByVal scrid As String) As Boolean
        ' Each string is one column definition passed through to DbManager.create테이블; the final
        ' constraint makes ID the primary key.
        Return DbManager.create테이블(scrid, TBLNAME_사내게시판,
                                   "자료종류        CHAR(1)         NULL DEFAULT '1',",
                                   "등록일자        DATETIME        NULL,",
                                   "등록일시        DATETIME        NULL,",
                                   "등록자          VARCHAR(32)     NULL,",
                                   "대상자          VARCHAR(255)    NULL,",
                                   "참조자          VARCHAR(255)    NULL,",
                                   "제목            VARCHAR(255)    NULL,",
                                   "내용            VARCHAR(4000)   NULL,",
                                   "예정일시        DATETIME        NULL,",
                                   "항상표시        CHAR(1)         NULL DEFAULT '0',",
                                   "완료여부        CHAR(1)         NULL DEFAULT '0',",
                                   "완료일시        DATETIME        NULL,",
                                   "보류여부        CHAR(1)         NULL DEFAULT '0',",
                                   "취소여부        CHAR(1)         NULL DEFAULT '0',",
                                   "폐기여부        CHAR(1)         NULL DEFAULT '0',",
                                   "폐기자          VARCHAR(32)     NULL,",
                                   "폐기일시        DATETIME        NULL,",
                                   "CONSTRAINT 사내게시판_PK PRIMARY KEY (ID)")
    End Function

    ''' <summary>
    ''' Stores the discard fields of the post with this ID.
    ''' </summary>
    Public Function update폐기() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            ' The command comes from DbManager.setodbcCmd and is released by resetodbcCmd after
            ' the Try block, which runs on both success and failure.
            Call DbManager.setodbcCmd(cmd, dr)
            ' ODBC binds "?" placeholders by position, so the four AddWithValue calls must stay in
            ' the order 폐기자, 폐기여부, 폐기일시, ID.
            cmd.CommandText = "UPDATE " & TBLNAME_사내게시판 & " SET 폐기자=?, 폐기여부=?, 폐기일시=? WHERE ID=?"
            ' Nothing is replaced by "" for 폐기자 and by "0" for 폐기여부; 폐기일시 is bound as it stands,
            ' whatever the flag.
            cmd.Parameters.AddWithValue("?", If(폐기자, ""))
            cmd.Parameters.AddWithValue("?", If(폐기여부, "0"))
            cmd.Parameters.AddWithValue("?", 폐기일시)
            cmd.Parameters.AddWithValue("?", ID)
            cmd.ExecuteNonQuery()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Stores the post: 추가 inserts it as a new row, 갱신 rewrites the row with this ID. The times
    ''' 완료일시 and 폐기일시 are stored only while their flag is "1".
    ''' </summary>
    Public Function write레코드(ByVal str기록종류 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            ' Any 기록종류 other than 추가 takes the UPDATE path.
            If str기록종류 = DbManager.cls기록종류.추가 Then
                cmd.CommandText = "INSERT INTO " & TBLNAME_사내게시판 & " (자료종류, 등록일자, 등록일시, 등록자, 대상자, 참조자, 제목, 내용, 예정일시, 항상표시, 완료여부, 완료일시, 보류여부, 취소여부, 폐기여부, 폐기자, 폐기일시) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
            Else
                cmd.CommandText = "UPDATE " & TBLNAME_사내게시판 & " SET 자료종류=?, 등록일자=?, 등록일시=?, 등록자=?, 대상자=?, 참조자=?, 제목=?, 내용=?, 예정일시=?, 항상표시=?, 완료여부=?, 완료일시=?, 보류여부=?, 취소여부=?, 폐기여부=?, 폐기자=?, 폐기일시=? WHERE ID=?"
            End If
            ' The array order matches the column order of both the INSERT and the UPDATE text.
            ' 등록일자 is stored without its time. CObj gives both branches of each If the type
            ' Object, so a date or DBNull.Value can sit in the same array.
            For Each v As Object In New Object() {자료종류, 등록일자.Date, 등록일시, 등록자, 대상자, 참조자, 제목, 내용, 예정일시, 항상표시, 완료여부,
                                                   If(완료여부 = "1", CObj(완료일시), DBNull.Value), 보류여부, 취소여부, 폐기여부, If(폐기자, ""),
                                                   If(폐기여부 = "1", CObj(폐기일시), DBNull.Value)}
                cmd.Parameters.AddWithValue("?", v)
            Next
            ' ID is bound last because WHERE ID=? is the final placeholder of the UPDATE; INSERT
            ' binds no ID.
            If str기록종류 <> DbManager.cls기록종류.추가 Then cmd.Parameters.AddWithValue("?", ID)
            cmd.ExecuteNonQuery()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Lists the posts registered between 조건_시작일자 and 조건_종료일자, plus every post marked
    ''' 항상표시. Completed, held, cancelled and discarded posts are shown only when their 조건_ flag is
    ''' on. The search word looks in 제목, 내용, 등록자, 대상자 and 참조자. Newest first.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            ' The grid is cleared before the query, so it is left empty if the load fails.
            spread.ActiveSheet.RowCount = 0
            결과_자료개수 = 0

            Call DbManager.setodbcCmd(cmd, dr)
            ' The parentheses exempt 항상표시 posts only from the date range; the type, status and
            ' search filters added below still apply to them.
            Dim strSQL As String = "SELECT * FROM " & TBLNAME_사내게시판 _
                                 & " WHERE (항상표시='1' OR (등록일자>=? AND 등록일자<?))"
            cmd.Parameters.AddWithValue("?", 조건_시작일자.Date)
            ' The range runs from midnight of the start day to the midnight after the end day,
            ' exclusive. For example, an end date with an afternoon time is cut to midnight, then
            ' moved one day on, so posts from any time on the end day still match.
            cmd.Parameters.AddWithValue("?", 조건_종료일자.Date.AddDays(1))
            ' Parameters are added in the same order as their placeholders are appended. The
            ' status filters use literals and bind nothing, so they cannot shift that order.
            If 조건_자료종류 <> "" Then
                strSQL = strSQL & " AND 자료종류=?"
                cmd.Parameters.AddWithValue("?", 조건_자료종류)
            End If
            If Not 조건_완료여부 Then strSQL = strSQL & " AND 완료여부<>'1'"
            If Not 조건_보류여부 Then strSQL = strSQL & " AND 보류여부<>'1'"
            If Not 조건_취소여부 Then strSQL = strSQL & " AND 취소여부<>'1'"
            If Not 조건_폐기여부 Then strSQL = strSQL & " AND 폐기여부<>'1'"
            ' The trimmed word is wrapped in % so it matches anywhere in the text. It is bound
            ' five times, once for each LIKE placeholder.
            If Trim(조건_검색어) <> "" Then
                strSQL = strSQL & " AND (제목 LIKE ? OR 내용 LIKE ? OR 등록자 LIKE ? OR 대상자 LIKE ? OR 참조자 LIKE ?)"
                For i As Integer = 1 To 5
                    cmd.Parameters.AddWithValue("?", "%" & Trim(조건_검색어) & "%")
                Next
            End If
            ' ID DESC breaks ties between posts with the same 등록일시.
            strSQL = strSQL & " ORDER BY 등록일시 DESC, ID DESC"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                ' Rows are sized once up front; r walks the DataTable in query order, so the grid
                ' keeps the newest-first sort.
                .RowCount = dt.Rows.Count
                Dim r As Integer = 0
                For Each row As DataRow In dt.Rows
                    .Cells(r, 0).Value = CInt(cls공통.checknull(row("ID"), "N"))
                    .Cells(r, 1).Text = get자료종류명2(Trim(cls공통.checknull(row("자료종류"), "S")))
                    ' A null date leaves the cell without text instead of failing in CDate.
                    If Not IsDBNull(row("등록일자")) Then .Cells(r, 2).Text = CDate(row("등록일자")).ToString("yyyy-MM-dd")
                    If Not IsDBNull(row("등록일시")) Then .Cells(r, 3).Text = CDate(row("등록일시")).ToString("HH:mm:ss")
                    .Cells(r, 4).Text = cls공통.checknull(row("등록자"), "S")
                    .Cells(r, 5).Text = cls공통.checknull(row("대상자"), "S")
                    .Cells(r, 6).Text = cls공통.checknull(row("참조자"), "S")
                    .Cells(r, 7).Text = cls공통.checknull(row("제목"), "S")
                    .Cells(r, 8).Text = cls공통.checknull(row("내용"), "S")
                    If Not IsDBNull(row("예정일시")) Then .Cells(r, 9).Text = CDate(row("예정일시")).ToString("yyyy-MM-dd HH:mm")
                    ' The flag columns are bound to Booleans. The stored value is trimmed before
                    ' the comparison, so only "1" ticks the box and any other value leaves it
                    ' clear.
                    .Cells(r, 10).Value = (Trim(cls공통.checknull(row("항상표시"), "S")) = "1")
                    .Cells(r, 11).Value = (Trim(cls공통.checknull(row("완료여부"), "S")) = "1")
                    .Cells(r, 12).Value = (Trim(cls공통.checknull(row("보류여부"), "S")) = "1")
                    .Cells(r, 13).Value = (Trim(cls공통.checknull(row("취소여부"), "S")) = "1")
                    .Cells(r, 14).Value = (Trim(cls공통.checknull(row("폐기여부"), "S")) = "1")
                    r += 1
                Next
                결과_자료개수 = r
            End With

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
