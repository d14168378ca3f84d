''' <summary>
''' Holds one employee row of the 직원마스터 table as public fields and supplies the ODBC routines that
''' create the table, save a row, flag a row as discarded, and load rows into FarPoint spreads, a
''' combo box or a string array. Saving goes through write직원마스터레코드, which looks up 직원번호 to choose
''' between INSERT and UPDATE, fills unset dates through 필드값검사, and after an insert reads the
''' generated ID back into the object. Several routines first ask g_canDoQuery(scrid) and wrap their
''' work in setodbcCmd and resetodbcCmd; loadSpread직원마스터, update직원마스터폐기 and getMaxID직원마스터 build
''' their commands straight from g_odbcConnection. The insert binds its parameters in the column
''' order of 직원마스터레코드필드, and loadSpread직원마스터 picks its date columns by indexes that follow that same
''' order.
''' </summary>
Public Class cls직원마스터
    Public ID As Long
    Public 사용자아이디, 사용자암호 As String

    Public 직원번호, 직원명, 직원직급, 직원직책, 직원부서 As String
    ''' <summary>
    ''' A Date field never assigned holds year 1 (0001-01-01), which 필드값검사 treats as unset and
    ''' loadSpread직원마스터 shows as an empty cell.
    ''' </summary>
    Public 직원입사일자 As Date
    Public 직원재직여부 As String
    Public 직원퇴사일자 As Date
    Public 직원사용권한 As String
    Public 직원주민번호 As String
    Public 직원생일 As Date
    Public 직원전화번호, 직원긴급연락처, 직원우편번호, 직원주소, 직원전자우편 As String
    Public 직원급여통장, 직원비고, 폐기여부 As String
    Public 등록일자 As Date
    Public 등록자 As String
    Public 최종수정일자 As Date
    Public 최종수정자 As String

    ''' <summary>
    ''' Spread column indexes for the user list. COL_사용자리스트_COUNT sizes str사용자리스트FieldList and
    ''' bounds the column loop in loadSpread사용자리스트.
    ''' </summary>
    Public Const COL_사용자리스트_사용자아이디 As Integer = 0
    Public Const COL_사용자리스트_사용자명 As Integer = 1
    Public Const COL_사용자리스트_COUNT As Integer = 2

    ''' <summary>
    ''' Maps each user-list spread column to a database column name. With COUNT 2 the array has
    ''' indexes 0 and 1, and index 1 (사용자명) is read from the 직원명 column.
    ''' </summary>
    Public str사용자리스트FieldList(COL_사용자리스트_COUNT - 1) As String
    Sub New()
        Me.str사용자리스트FieldList(COL_사용자리스트_사용자아이디) = "사용자아이디"
        Me.str사용자리스트FieldList(COL_사용자리스트_사용자명) = "직원명"
    End Sub

    ''' <summary>
    ''' The 25 columns written by the insert in write직원마스터레코드, in the exact order its addParam calls
    ''' bind the 25 '?' markers. ID and 사업장코드 are not listed, so an insert leaves them to the
    ''' database: ID is generated and 사업장코드 is NULL.
    ''' </summary>
    Public Const 직원마스터레코드필드 As String = "사용자아이디,사용자암호" & _
                                                ",직원번호,직원명,직원직급,직원직책,직원부서" & _
                                                ",직원입사일자,직원재직여부,직원퇴사일자,직원사용권한,직원주민번호" & _
                                                ",직원생일,직원전화번호,직원긴급연락처,직원우편번호,직원주소,직원전자우편" & _
                                                ",직원급여통장,직원비고,폐기여부" & _
                                                ",등록일자,등록자,최종수정일자,최종수정자"

    ''' <summary>
    ''' Every SQL statement in the class takes its table name from this Shared field, so all the
    ''' routines follow any change to it.
    ''' </summary>
    Public Shared TBLNAME_직원마스터 As String = "직원마스터"

    ''' <summary>
    ''' ODBC '?' markers are positional, so the order of addParam calls must match the order of
    ''' markers in the SQL. A Nothing string is bound as "" instead.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As Odbc.OdbcCommand, ByVal val As String)
        cmd.Parameters.AddWithValue("?", If(val, ""))
    End Sub

    ''' <summary>
    ''' Returns False when g_canDoQuery refuses, after showing a message, or when either statement
    ''' throws, in which case no message is shown. The CREATE and the admin INSERT run one after the
    ''' other, so a failure in the INSERT still leaves the new table in place.
    ''' </summary>
    Public Shared Function create직원마스터(ByVal scrid As String) As Boolean
        Dim Result As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim SQL, nowstring As String
        Dim e As Exception
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)
            SQL = "CREATE TABLE " & TBLNAME_직원마스터 & "("
            ' Only the value "MYSQL" selects AUTO_INCREMENT; any other DB종류 gets the IDENTITY(1,1)
            ' syntax used by SQL Server.
            If g_작업환경.DB종류 = "MYSQL" Then
                SQL = SQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                SQL = SQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The DEFAULT values ('Y', '9', 'N') apply only when an insert omits the column. The
            ' admin insert below and the insert in write직원마스터레코드 both list these columns, so they
            ' store their own values. 직원번호 has no key or unique constraint here, though
            ' write직원마스터레코드 uses it as its lookup key.
            SQL = SQL & "사용자아이디 VARCHAR(32)," & _
                        "사용자암호   VARCHAR(32)," & _
                        "직원번호     VARCHAR(10)," & _
                        "직원명       VARCHAR(32)," & _
                        "직원직급     VARCHAR(32)," & _
                        "직원직책     VARCHAR(32)," & _
                        "직원부서     VARCHAR(32)," & _
                        "사업장코드   VARCHAR(10) NULL," & _
                        "직원입사일자 DATETIME," & _
                        "직원재직여부 VARCHAR(1) NULL DEFAULT 'Y'," & _
                        "직원퇴사일자 DATETIME," & _
                        "직원사용권한 VARCHAR(1) NULL DEFAULT '9'," & _
                        "직원주민번호 VARCHAR(14)," & _
                        "직원생일     DATETIME," & _
                        "직원전화번호 VARCHAR(32)," & _
                        "직원긴급연락처 VARCHAR(32)," & _
                        "직원우편번호 VARCHAR(7)," & _
                        "직원주소     VARCHAR(128)," & _
                        "직원전자우편 VARCHAR(50)," & _
                        "직원급여통장 VARCHAR(50)," & _
                        "직원비고     VARCHAR(128)," & _
                        "폐기여부     VARCHAR(1) NULL DEFAULT 'N'," & _
                        "등록일자     DATETIME," & _
                        "등록자       VARCHAR(32)," & _
                        "최종수정일자 DATETIME," & _
                        "최종수정자   VARCHAR(32)," & _
                        "CONSTRAINT 직원마스터_PK PRIMARY KEY (사용자아이디)," & _
                        "CONSTRAINT 직원마스터_U1 UNIQUE (ID)" & _
                        ")" & g_strCHARSET

            odbcCmd.CommandText = SQL
            odbcCmd.ExecuteNonQuery()

            ''관리자를 추가한다
            nowstring = DATE_QT & DateTime.Now.ToString("u").Replace("Z", "") & DATE_QT
            ' The admin row uses 관리자ID() as both 사용자아이디 and 직원번호, with 직원사용권한 1 and 재직 'Y'.
            ' nowstring is the current local time in the "u" format with its trailing Z removed
            ' (yyyy-MM-dd HH:mm:ss), wrapped in DATE_QT.
            SQL = "INSERT INTO " & TBLNAME_직원마스터 & _
                    "(사용자아이디,사용자암호,직원번호,직원명,직원사용권한,직원재직여부,등록일자,등록자,폐기여부)" & _
                    "VALUES(" & "'" & 관리자ID() & "','$" & 관리자ID() & "$','" & 관리자ID() & "'" & _
                            ",'관리자',1,'Y'," & _
                            nowstring & _
                            ",'" & 관리자ID() & "','N'" & ")"

            odbcCmd.CommandText = SQL
            odbcCmd.ExecuteNonQuery()

        Catch e
            ' The exception is swallowed: the caller only sees False.
            Result = False
            resetodbcCmd(odbcCmd, odbcReader)
        End Try
        resetodbcCmd(odbcCmd, odbcReader)
        Return Result
    End Function
    ''' <summary>
    ''' 사용자리스트를 읽어온다(사용자아이디, 사용자명만을 읽어온다)
    ''' </summary>
    Public Function loadSpread사용자리스트(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread)

        Dim Result As Boolean = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim SQL, strREADVal As String
        Dim nRow, nCol As Integer
        Dim e As Exception

        Try
            ' The sheet is cleared before the g_canDoQuery check, so a refused call still leaves
            ' it empty.
            spread.ActiveSheet.RowCount = 0

            If g_canDoQuery(scrid) = False Then
                MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcReader)

            SQL = "select * from " & cls직원마스터.TBLNAME_직원마스터
            SQL = SQL & " where 직원재직여부='" & "Y" & "'"
            SQL = SQL & " order by 직원명"

            odbcCmd.CommandText = SQL
            odbcReader = odbcCmd.ExecuteReader()

            nRow = 0
            Do While odbcReader.Read()
                With spread.ActiveSheet
                    ' One row is added per record at index nRow. When the loop ends, RowCount
                    ' equals the number of records read; for example, three active employees give
                    ' rows 0 to 2.
                    .AddRows(nRow, 1)

                    For nCol = 0 To COL_사용자리스트_COUNT - 1
                        ' Each column is read by name through str사용자리스트FieldList: column 0 from
                        ' 사용자아이디 and column 1 from 직원명. checknull with "S" turns the value into
                        ' cell text.
                        strREADVal = checknull(odbcReader.Item(str사용자리스트FieldList(nCol)), "S")
                        .Cells(nRow, nCol).Text = strREADVal
                    Next
                End With
                nRow = nRow + 1
            Loop
            odbcReader.Close()

        Catch e
            Result = False
            resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)
        Return Result
    End Function
    ''' <summary>
    ''' Each date still at year 1 (never assigned) is replaced with the current time. 최종수정일자 is not
    ''' checked, so an insert writes it as 0001-01-01 00:00:00 unless the caller set it. 직원퇴사일자 is
    ''' filled even for active employees; loadSpread직원마스터 hides it while 직원재직여부 is 'Y'.
    ''' </summary>
    Public Sub 필드값검사(ByRef 직원 As cls직원마스터)

        With 직원
            If 직원.직원입사일자.Year = 1 Then
                직원.직원입사일자 = DateTime.Now
            End If
            If 직원.직원퇴사일자.Year = 1 Then
                직원.직원퇴사일자 = DateTime.Now
            End If
            If 직원.직원생일.Year = 1 Then
                직원.직원생일 = DateTime.Now
            End If

            If 직원.등록일자.Year = 1 Then
                직원.등록일자 = DateTime.Now
            End If

        End With

    End Sub

    ''' <summary>
    ''' strMethod "추가" with an existing 직원번호 shows a message and returns False without writing. Any
    ''' other case goes on: INSERT when no row has that 직원번호, UPDATE when one does. So a call with a
    ''' strMethod other than "추가" still inserts a missing employee. There is no Catch: database
    ''' errors reach the caller after the Finally cleanup.
    ''' </summary>
    Public Function write직원마스터레코드(ByRef 직원 As cls직원마스터, ByVal strMethod As String) As Boolean
        '직원마스터에서 해당 직원이 존재하는지 확인한다
        Dim bRet As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim bNotFound As Boolean = False

        setodbcCmd(odbcCmd, odbcReader)

        Try
            odbcCmd.CommandText = "select * from " & cls직원마스터.TBLNAME_직원마스터 & " where 직원번호=?"
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 직원.직원번호)

            odbcReader = odbcCmd.ExecuteReader()
            ' Only HasRows is used to test existence; the matching row itself is not read.
            bNotFound = True
            If odbcReader.HasRows = True Then
                bNotFound = False
            End If
            odbcReader.Close()

            If strMethod = "추가" And bNotFound = False Then
                MsgBox("추가할 자료가 이미 존재합니다" & vbCrLf & _
                            "직원번호를 확인하여 주십시오", MsgBoxStyle.Critical)
                bRet = False

            Else

                필드값검사(직원)

                ' The insert stamps 등록자 and 등록일자 over any caller values. The update below stamps
                ' 최종수정자 and 최종수정일자 but writes 등록일자 and 등록자 back from the object, so the caller
                ' must keep the values it loaded or they are replaced.
                If bNotFound = True Then
                    '미존재 직원이면
                    직원.등록자 = g_str직원아이디
                    직원.등록일자 = DateTime.Now

                    odbcCmd.CommandText = "insert into " & cls직원마스터.TBLNAME_직원마스터 & " (" & _
                                                cls직원마스터.직원마스터레코드필드 & ")" & _
                                                "  values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 직원.사용자아이디)
                    addParam(odbcCmd, 직원.사용자암호)
                    addParam(odbcCmd, 직원.직원번호)
                    addParam(odbcCmd, 직원.직원명)
                    addParam(odbcCmd, 직원.직원직급)
                    addParam(odbcCmd, 직원.직원직책)
                    addParam(odbcCmd, 직원.직원부서)
                    ' Dates are bound as text in the "u" format with the Z removed (yyyy-MM-dd
                    ' HH:mm:ss). "u" does no time-zone conversion, so the local value is stored as
                    ' it is.
                    addParam(odbcCmd, 직원.직원입사일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원재직여부)
                    addParam(odbcCmd, 직원.직원퇴사일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원사용권한)
                    addParam(odbcCmd, 직원.직원주민번호)
                    addParam(odbcCmd, 직원.직원생일.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원전화번호)
                    addParam(odbcCmd, 직원.직원긴급연락처)
                    addParam(odbcCmd, 직원.직원우편번호)
                    addParam(odbcCmd, 직원.직원주소)
                    addParam(odbcCmd, 직원.직원전자우편)
                    addParam(odbcCmd, 직원.직원급여통장)
                    addParam(odbcCmd, 직원.직원비고)
                    addParam(odbcCmd, 직원.폐기여부)
                    addParam(odbcCmd, 직원.등록일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.등록자)
                    addParam(odbcCmd, 직원.최종수정일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.최종수정자)

                Else
                    '존재하는 정보이면 update
                    직원.최종수정자 = g_str직원아이디
                    직원.최종수정일자 = DateTime.Now
                    ' 수정가능한 update이어야 한다
                    odbcCmd.CommandText = "update " & cls직원마스터.TBLNAME_직원마스터 & " set " & _
                                                "사용자아이디=?,사용자암호=?" & _
                                                ",직원명=?,직원직급=?" & _
                                                ",직원직책=?,직원부서=?" & _
                                                ",직원입사일자=?" & _
                                                ",직원재직여부=?,직원퇴사일자=?" & _
                                                ",직원사용권한=?,직원주민번호=?" & _
                                                ",직원생일=?" & _
                                                ",직원전화번호=?,직원긴급연락처=?" & _
                                                ",직원우편번호=?,직원주소=?,직원전자우편=?" & _
                                                ",직원급여통장=?,직원비고=?" & _
                                                ",폐기여부=?" & _
                                                ",등록일자=?" & _
                                                ",등록자=?" & _
                                                ",최종수정일자=?" & _
                                                ",최종수정자=?" & _
                                                " where 직원번호=?"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 직원.사용자아이디)
                    addParam(odbcCmd, 직원.사용자암호)
                    addParam(odbcCmd, 직원.직원명)
                    addParam(odbcCmd, 직원.직원직급)
                    addParam(odbcCmd, 직원.직원직책)
                    addParam(odbcCmd, 직원.직원부서)
                    addParam(odbcCmd, 직원.직원입사일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원재직여부)
                    addParam(odbcCmd, 직원.직원퇴사일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원사용권한)
                    addParam(odbcCmd, 직원.직원주민번호)
                    addParam(odbcCmd, 직원.직원생일.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.직원전화번호)
                    addParam(odbcCmd, 직원.직원긴급연락처)
                    addParam(odbcCmd, 직원.직원우편번호)
                    addParam(odbcCmd, 직원.직원주소)
                    addParam(odbcCmd, 직원.직원전자우편)
                    addParam(odbcCmd, 직원.직원급여통장)
                    addParam(odbcCmd, 직원.직원비고)
                    addParam(odbcCmd, 직원.폐기여부)
                    addParam(odbcCmd, 직원.등록일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.등록자)
                    addParam(odbcCmd, 직원.최종수정일자.ToString("u").Replace("Z", ""))
                    addParam(odbcCmd, 직원.최종수정자)
                    addParam(odbcCmd, 직원.직원번호)
                End If

                odbcCmd.ExecuteNonQuery()

                If bNotFound = True Then
                    ' The generated ID is read back by 직원번호. If several rows share that number,
                    ' only the first row returned is used, and CInt limits the value to the
                    ' Integer range even though ID is a Long.
                    odbcCmd.CommandText = "select ID from " & cls직원마스터.TBLNAME_직원마스터 & " where 직원번호=?"
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 직원.직원번호)
                    odbcReader = odbcCmd.ExecuteReader()
                    If odbcReader.HasRows = True Then
                        odbcReader.Read()
                        직원.ID = CInt(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("ID")), "N"))
                    End If
                    odbcReader.Close()
                End If
            End If

        Finally
            ' Runs on success, on the "추가" rejection and on exceptions, so the command is always
            ' handed back with no leftover parameters.
            odbcCmd.Parameters.Clear()
            resetodbcCmd(odbcCmd, odbcReader)
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' strFieldsArray names the database column for each spread column, and COL_COUNT sets how many
    ''' are filled. b폐기여부 selects rows with 폐기여부 'Y' or 'N'. n재직 1 keeps active rows, 2 keeps
    ''' inactive rows, and 0 or any other value adds no filter. No ORDER BY is used. The spread is
    ''' disabled and shows a wait cursor during the load.
    ''' </summary>
    Public Function loadSpread직원마스터(ByRef spread직원마스터 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer _
                                , Optional ByVal n재직 As Integer = 0, Optional ByVal b폐기여부 As Boolean = False) As Boolean

        Dim bRet As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Dim SQL, str폐기여부, strREADVal As String

        Dim nRow, nCol As Integer

        Try
            str폐기여부 = "N"
            If b폐기여부 = True Then
                str폐기여부 = "Y"
            End If
            spread직원마스터.Enabled = False
            spread직원마스터.ActiveSheet.RowCount = 0
            spread직원마스터.Cursor = Cursors.WaitCursor

            odbcCmd = g_odbcConnection.CreateCommand

            SQL = "select * from " & TBLNAME_직원마스터 & " where 폐기여부='" & str폐기여부 & "'"
            Select Case n재직
                Case 0

                Case 1
                    SQL = SQL & " and 직원재직여부='Y'"
                Case 2
                    SQL = SQL & " and 직원재직여부='N'"
            End Select
            odbcCmd.CommandText = SQL
            odbcReader = odbcCmd.ExecuteReader()

            If odbcReader.HasRows Then
                nRow = 0
                Do While odbcReader.Read()
                    spread직원마스터.ActiveSheet.AddRows(nRow, 1)
                    For nCol = 0 To COL_COUNT - 1
                        strREADVal = checknull(odbcReader.GetValue(odbcReader.GetOrdinal(strFieldsArray(nCol))), "S")
                        Select Case nCol
                            ' The indexes assume strFieldsArray follows 직원마스터레코드필드: 7 is 직원입사일자, 9
                            ' is 직원퇴사일자, 12 is 직원생일, 21 is 등록일자 and 23 is 최종수정일자. Reordering the
                            ' array without changing these cases formats the wrong columns.
                            Case 7, 12, 21, 23  '날짜 필드가 0001-01-01 이면 빈 글자('')로 표시
                                If strREADVal <> "" Then
                                    ' The year-1 test compares against "0001-01-01", so it only
                                    ' matches when the current culture's short date pattern is
                                    ' yyyy-MM-dd. Otherwise the year-1 date is shown formatted.
                                    If Date.Parse(strREADVal).ToShortDateString = "0001-01-01" Then
                                        strREADVal = ""

                                    Else
                                        strREADVal = Date.Parse(strREADVal).ToString("u").Replace("Z", "")
                                    End If
                                End If
                            Case 9  '직원퇴사일자는 재직중이 아닐경우에만 표시한다
                                ' The retirement date is shown only when 직원재직여부, upper-cased, is
                                ' not "Y". For an active employee the cell is blank even though
                                ' 필드값검사 stored a date.
                                If checknull(odbcReader.GetValue(odbcReader.GetOrdinal("직원재직여부")), "S").ToUpper <> "Y" Then
                                    If strREADVal <> "" Then
                                        If Date.Parse(strREADVal).ToShortDateString = "0001-01-01" Then
                                            strREADVal = ""

                                        Else
                                            strREADVal = Date.Parse(strREADVal).ToString("u").Replace("Z", "")
                                        End If
                                    End If
                                Else
                                    strREADVal = ""
                                End If
                        End Select

                        spread직원마스터.ActiveSheet.Cells(nRow, nCol).Text = strREADVal
                    Next
                    nRow = nRow + 1
                Loop
            End If
            odbcReader.Close()

        Catch e As Exception
            ' Shows the full exception text. The cursor is reset again after the Try, together
            ' with re-enabling the spread.
            spread직원마스터.Cursor = Cursors.Default
            MsgBox(e.ToString, MsgBoxStyle.Critical)
            bRet = False
        End Try

        ' Runs on both the success and the error path, closing the reader if it is still open and
        ' disposing the command.
        If IsNothing(odbcReader) = False Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        If IsNothing(odbcCmd) = False Then
            odbcCmd.Dispose()
        End If
        spread직원마스터.Cursor = Cursors.Default
        spread직원마스터.Enabled = True
        Return bRet
    End Function

    ''' <summary>
    ''' bVal True stores 'Y' and False stores 'N', on every row with the given 직원번호. Errors show the
    ''' exception text and return False. Unlike most other routines, it makes no g_canDoQuery check.
    ''' </summary>
    Public Function update직원마스터폐기(ByVal str직원번호 As String, ByVal bVal As Boolean) As Boolean
        Dim bRet As Boolean = True
        Dim str폐기여부 As String

        Dim odbcCmd As Odbc.OdbcCommand
        Try
            If bVal = True Then
                str폐기여부 = "Y"
            Else
                str폐기여부 = "N"
            End If
            odbcCmd = g_odbcConnection.CreateCommand

            odbcCmd.CommandText = "update " & TBLNAME_직원마스터 & _
                                            " set 폐기여부='" & str폐기여부 & "'" & _
                                            " where 직원번호=?"
            addParam(odbcCmd, str직원번호)

            odbcCmd.ExecuteNonQuery()
            odbcCmd.Dispose()

        Catch e As Exception
            bRet = False
            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try
        odbcCmd = Nothing
        Return bRet

    End Function


    ''' <summary>
    ''' Returns max(ID) + 1, for example 42 when the largest ID is 41, and returns 0 when the query
    ''' throws. An aggregate without GROUP BY always returns one row, so on an empty table the
    ''' result depends on what checknull gives for the NULL max.
    ''' </summary>
    Public Function getMaxID직원마스터() As Integer
        Dim bReturn As Boolean = True
        Dim n As Integer
        Dim SQL As String
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            odbcCmd = g_odbcConnection.CreateCommand

            SQL = "select max(ID) as max_id from " & TBLNAME_직원마스터

            odbcCmd.CommandText = SQL
            odbcReader = odbcCmd.ExecuteReader()
            If odbcReader.HasRows Then

                odbcReader.Read()
                n = CInt(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("max_id")), "N")) + 1
            End If
            odbcReader.Close()
            odbcCmd.Dispose()

        Catch e As Exception
            bReturn = False
            MsgBox(e.ToString, MsgBoxStyle.Critical)
        End Try

        If bReturn = False Then
            n = 0
        End If
        If IsNothing(odbcReader) = False Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        odbcReader = Nothing
        odbcCmd = Nothing

        Return n
    End Function

    ''' <summary>
    ''' 전체 유효한(재직중인) 직원의 이름을 콤보상자에 보여준다
    ''' </summary>
    ''' <param name="cb">콤보상자</param>
    Public Shared Function load직원목록(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox)

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        Dim Result As Boolean = True
        Dim SQL As String
        Dim e As Exception

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcDr)

            SQL = "select * from " & TBLNAME_직원마스터
            SQL = SQL & " where 직원재직여부='" & "Y" & "'"
            SQL = SQL & " order by 직원명"

            odbcCmd.CommandText = SQL
            odbcDr = odbcCmd.ExecuteReader()

            Do While odbcDr.Read()
                cb.Items.Add(checknull(odbcDr.Item("직원명"), "S"))
            Loop
            odbcDr.Close()

            Result = True
        Catch e
            Result = False
            resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(e.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcDr)
        Return Result

    End Function
    ''' <summary>
    ''' 전체 유효한(재직중인) 직원의 이름을 배열에 담는다(첫 항목은 빈 글자)
    ''' </summary>
    ''' <param name="str목록">직원명 배열</param>
    Public Shared Function load직원목록(ByVal scrid As String, ByRef str목록() As String)

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Dim odbcAdapter As New Odbc.OdbcDataAdapter()
        Dim row As DataRow
        Dim table As New DataTable      'DataTable 객체 생성
        Dim Result As Boolean = True
        Dim SQL As String
        Dim e As Exception
        Dim n As Integer
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbcCmd, odbcDr)

            SQL = "select 직원명 from " & TBLNAME_직원마스터
            SQL = SQL & " where 직원재직여부='" & "Y" & "'"
            SQL = SQL & " order by 직원명"

            odbcCmd.CommandText = SQL
            odbcAdapter.SelectCommand = odbcCmd ' DataAdapter에 OdbcCommand를 설정
            odbcAdapter.Fill(table)             ' 테이블에 데이터 담기


            ' The upper bound is the row count, so an empty result still yields a one-element
            ' array holding "".
            ReDim str목록(0 To table.Rows.Count)
            str목록(0) = ""
            For n = 0 To table.Rows.Count - 1
                row = table.Rows(n)             'DataRow에서 행 데이터 읽기
                str목록(n + 1) = checknull(row.Item("직원명"), "S")
            Next
            Result = True


        Catch e
            Result = False
            resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(e.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcDr)
        Return Result

    End Function

End Class
