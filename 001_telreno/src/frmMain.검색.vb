Imports System.Data.Odbc

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "사내게시판 저장"
    '-----------------------------------------------------------------------------
    '사내게시판 Dialog의 내용을 추가(새 자료) 또는 갱신(선택한 자료)한다.
    '-----------------------------------------------------------------------------
    Private Sub process사내게시판저장(ByVal str기록종류 As String)
        Try
            ' A new post starts from ID 0, so get사내게시판_DialogItems registers it for this worker.
            If str기록종류 = DbManager.cls기록종류.추가 Then m_게시판.ID = 0
            get사내게시판_DialogItems()
            ' The list is reloaded through set사내게시판 only when write레코드 returns True, so a failed
            ' write leaves the grid showing what it held before.
            If m_게시판.write레코드(str기록종류) Then set사내게시판()
        Catch ex As Exception
            ' Any exception from reading the dialog or writing the record ends here with a message
            ' and is not rethrown.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    '-----------------------------------------------------------------------------
    'spread사내게시판의 한 행을 m_게시판에 읽어온다. (칼럼 순서는 cls사내게시판.loadSpread)
    '-----------------------------------------------------------------------------
    Private Sub getValueSpread사내게시판(ByVal nRow As Integer)
        With spread사내게시판.ActiveSheet
            ' initData runs before any field is set, so a field skipped below, such as 예정일시 when
            ' column 9 is empty, keeps whatever initData left rather than the previous row's
            ' value.
            m_게시판.initData()
            m_게시판.ID = CInt(cls공통.checknull(.GetValue(nRow, 0), "N"))
            ' The grid shows the type's name; its code is the item of the same name in the type box.
            For i As Integer = 0 To cb사내게시판_자료종류.Items.Count - 1
                ' The loop never exits early, so if two items share the text the last one wins,
                ' and if none match 자료종류 keeps its initData value.
                If cb사내게시판_자료종류.Items.Get(i).DisplayText = .Cells(nRow, 1).Text Then m_게시판.자료종류 = CStr(cb사내게시판_자료종류.Items.Get(i).DataValue)
            Next
            ' Date.Parse throws on empty or unparseable text, and there is no Try here, so the
            ' exception goes to the caller.
            m_게시판.등록일자 = Date.Parse(.Cells(nRow, 2).Text)
            ' Column 2 holds the date and column 3 the time, and they are joined with a space into
            ' one parseable date-time.
            m_게시판.등록일시 = Date.Parse(.Cells(nRow, 2).Text & " " & .Cells(nRow, 3).Text)
            m_게시판.등록자 = .Cells(nRow, 4).Text
            m_게시판.대상자 = .Cells(nRow, 5).Text
            m_게시판.참조자 = .Cells(nRow, 6).Text
            m_게시판.제목 = .Cells(nRow, 7).Text
            m_게시판.내용 = .Cells(nRow, 8).Text
            If .Cells(nRow, 9).Text <> "" Then m_게시판.예정일시 = Date.Parse(.Cells(nRow, 9).Text)
            ' Columns 10 to 14 are check cells, and each is stored as the flag "1" or "0".
            m_게시판.항상표시 = IIf(CBool(cls공통.checknull(.GetValue(nRow, 10), "L")), "1", "0")
            m_게시판.완료여부 = IIf(CBool(cls공통.checknull(.GetValue(nRow, 11), "L")), "1", "0")
            m_게시판.보류여부 = IIf(CBool(cls공통.checknull(.GetValue(nRow, 12), "L")), "1", "0")
            m_게시판.취소여부 = IIf(CBool(cls공통.checknull(.GetValue(nRow, 13), "L")), "1", "0")
            m_게시판.폐기여부 = IIf(CBool(cls공통.checknull(.GetValue(nRow, 14), "L")), "1", "0")
        End With
    End Sub
#End Region

#Region "작업상태/작업로그 검색"
    '-----------------------------------------------------------------------------
    '작업상태: 기간(작업일시) 안에 작업한 컴퓨터들을 검색어(컴퓨터명,사용자,화면,작업내용)로 찾는다.
    '-----------------------------------------------------------------------------
    Private Sub process검색_작업상태()
        ' cmd and dr are declared outside the Try so resetodbcCmd after End Try can release them
        ' even when the query throws.
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The grid is cleared first, so a failed query leaves it empty rather than showing
            ' stale rows.
            spread작업상태.ActiveSheet.RowCount = 0
            setodbcCmd(cmd, dr)
            ' ODBC markers are positional, so parameters must be added in placeholder order: start
            ' date, end date, then one pattern per LIKE.
            cmd.CommandText = "SELECT 컴퓨터명, IP주소, 사용자아이디, 화면ID, 작업내용, 작업일시, 접속일시 FROM " & cls작업상태.TBLNAME_작업상태 &
                              " WHERE 작업일시>=? AND 작업일시<? AND (컴퓨터명 LIKE ? OR 사용자아이디 LIKE ? OR 화면ID LIKE ? OR 작업내용 LIKE ?) ORDER BY 작업일시 DESC"
            cmd.Parameters.AddWithValue("?", dt시작일자.Value.Date)
            ' Adding a day and comparing with < takes in the whole end day, so the same day in
            ' both pickers gives midnight to the next midnight.
            cmd.Parameters.AddWithValue("?", dt종료일자.Value.Date.AddDays(1))
            For i As Integer = 1 To 4
                ' An empty search term gives "%%", which matches every non-null value.
                cmd.Parameters.AddWithValue("?", "%" & Trim(ed검색어.Text) & "%")
            Next
            dr = cmd.ExecuteReader()
            fillSpread(spread작업상태, dr, 0)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Me.Cursor = Cursors.Default
    End Sub

    '-----------------------------------------------------------------------------
    '작업로그: 기간(등록일시) 안의 작업이벤트를 검색어(사용자,컴퓨터,화면,제목,내용)로 최대개수까지 찾는다.
    '-----------------------------------------------------------------------------
    Private Sub process검색_작업로그()
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            spread작업로그.ActiveSheet.RowCount = 0
            ' The content box is cleared so it does not show text from a row of the previous
            ' result.
            ed작업내용_작업로그.Text = ""
            setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 등록일시, 사용자아이디, 컴퓨터명, 화면ID, 제목, 내용 FROM " & cls작업이벤트.TBLNAME_작업이벤트 &
                              " WHERE 등록일시>=? AND 등록일시<? AND (사용자아이디 LIKE ? OR 컴퓨터명 LIKE ? OR 화면ID LIKE ? OR 제목 LIKE ? OR 내용 LIKE ?) ORDER BY 등록일시 DESC"
            cmd.Parameters.AddWithValue("?", dt시작일자_작업로그.Value.Date)
            cmd.Parameters.AddWithValue("?", dt종료일자_작업로그.Value.Date.AddDays(1))
            For i As Integer = 1 To 5
                cmd.Parameters.AddWithValue("?", "%" & Trim(ed검색어_작업로그.Text) & "%")
            Next
            dr = cmd.ExecuteReader()
            ' A maximum of 0 or less loads every row.
            fillSpread(spread작업로그, dr, CInt(cls공통.checknull(ed최대개수_작업로그.Text, "N")))
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        resetodbcCmd(cmd, dr)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Puts the rows of dr into the spread, one column per field, at most nMax rows (0: all).
    ''' </summary>
    Private Sub fillSpread(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal dr As OdbcDataReader, ByVal nMax As Integer)
        With spread.ActiveSheet
            ' The count is checked before dr.Read, so with nMax 3 the loop stops after three rows
            ' without reading a fourth. RowCount is the counter, so rows already on the sheet
            ' count toward nMax.
            While (nMax <= 0 OrElse .RowCount < nMax) AndAlso dr.Read()
                .RowCount += 1
                ' Field i goes to sheet column i, so the SELECT order must match the sheet's
                ' column order.
                For i As Integer = 0 To dr.FieldCount - 1
                    If TypeOf dr.GetValue(i) Is Date Then
                        .Cells(.RowCount - 1, i).Text = CDate(dr.GetValue(i)).ToString("yyyy-MM-dd HH:mm:ss")
                    Else
                        .Cells(.RowCount - 1, i).Text = cls공통.checknull(dr.GetValue(i), "S")
                    End If
                Next
            End While
        End With
    End Sub
#End Region

#Region "Thread"
    '-----------------------------------------------------------------------------
    '다시 로그인하는 동안 timer들과 업데이트 검사 thread를 멈춘다.
    '-----------------------------------------------------------------------------
    Private Sub disableThread()
        timer_시간표시.Stop()
        Timer_업데이트검사.Stop()
        timer_작업상태갱신.Stop()
        ' Setting the field to Nothing after Abort means the next createUpdateCheckThread finds no
        ' old thread to abort.
        If Not m_threadCheckUpdate Is Nothing Then m_threadCheckUpdate.Abort()
        m_threadCheckUpdate = Nothing
    End Sub

    '-----------------------------------------------------------------------------
    'timer들을 다시 시작한다. 업데이트 검사 thread는 Timer_업데이트검사가 다시 만든다.
    '-----------------------------------------------------------------------------
    Private Sub enableThread()
        ' The progress dialog is hidden before the timers restart, whether or not the login
        ' succeeded.
        If Not _progressDialog Is Nothing Then _progressDialog.Visible = False
        timer_시간표시.Start()
        Timer_업데이트검사.Start()
        timer_작업상태갱신.Start()
    End Sub
#End Region

End Class
