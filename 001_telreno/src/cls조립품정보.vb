' Reads and writes rows of one assembly table, where each row links an assembly product code to
' one component at a numbered position (부품순서) with a quantity. An instance holds the current row's
' values in public fields. Callers set 조립품코드, and usually 부품순서, 부품코드 or ID, before calling a
' write, update, delete or load method, and write레코드 fills ID and 부품순서 back after an insert. Each
' database method checks g_canDoQuery with scrid, gets a command through setodbcCmd, builds SQL by
' concatenation with positional ? parameters added through addParam, and releases with
' resetodbcCmd. The two loadSpread methods fill a FarPoint sheet through the column enums and
' their matching field-name arrays, joining the product classification and product master tables
' for names and prices.
Imports System.Data.Odbc

Public Class cls조립품정보
    Public Const clsName As String = "조립품정보"
    Public scrid As String = ""

    ''' <summary>
    ''' Shared table name used by every query in this class, including the shared createTable that
    ''' has no instance.
    ''' </summary>
    Public Shared TBLNAME_조립품 As String = "조립품정보"

    Public ID As Long
    Public 사업장코드 As String
    Public 조립품코드, 조립품명 As String
    Public 조립품분류코드, 조립품분류명 As String
    ''' <summary>
    ''' 1-based position of the component within its assembly. write레코드 gives the first component 1
    ''' and later ones MAX+1, and loadSpread_부품 places each row at sheet row 부품순서-1.
    ''' </summary>
    Public 부품순서 As Integer
    Public 부품코드, 부품명 As String
    Public 부품분류코드, 부품분류명 As String
    Public 부품수량 As Double
    Public 비고 As String
    Public 등록일시 As Date
    Public 등록자 As String
    ''' <summary>
    ''' 'N' marks an active row; the loaders treat NULL, '' and 'N' all as active.
    ''' </summary>
    Public 폐기여부 As String
    Public 폐기일시 As Date
    Public 폐기자 As String

    Public 조립품매출단가 As Double
    Public 부품매출단가 As Double

    Public strFieldList_조립품 As String()
    Public strFieldList_부품 As String()

    ''' <summary>
    ''' Sheet column indexes for the assembly list. Each value also indexes strFieldList_조립품, and
    ''' COUNT (4) is the number of columns loadSpread_조립품 writes.
    ''' </summary>
    Public Enum COL_LIST_조립품
        조립품분류명
        조립품명
        매출단가
        조립품코드
        COUNT
    End Enum
    ''' <summary>
    ''' Sheet column indexes for the component list, paired by position with strFieldList_부품; COUNT
    ''' is 8, so loadSpread_부품 writes columns 0 to 7.
    ''' </summary>
    Public Enum COL_LIST_부품
        전체검색
        부품순서
        부품분류명
        부품명
        부품수량
        매출단가
        부품코드
        ID
        COUNT
    End Enum

    Public Sub New(Optional ByVal scr_id As String = "")
        'set header list...
        strFieldList_조립품 = New String() {"조립품분류명", "조립품명", "매출단가", "조립품코드"}
        ' Entries are result-set column names in enum order. The empty first entry leaves the 전체검색
        ' column blank, because the default branch skips empty names.
        strFieldList_부품 = New String() {"", "부품순서", "부품분류명", "부품명", "부품수량", "매출단가", "부품코드", "ID"}

        scrid = scr_id
        initData()
    End Sub

    ''' <summary>
    ''' Resets the row fields to empty values with 폐기여부 'N', so a reused instance does not carry the
    ''' previous row's codes into the next write. 사업장코드, the date fields and the price fields keep
    ''' their values.
    ''' </summary>
    Public Sub initData()
        With Me
            .ID = 0
            .조립품코드 = ""
            .조립품명 = ""
            .조립품분류코드 = ""
            .조립품분류명 = ""
            .부품순서 = 0
            .부품코드 = ""
            .부품명 = ""
            .부품분류코드 = ""
            .부품분류명 = ""
            .부품수량 = 0
            .비고 = ""
            .등록자 = ""
            .폐기여부 = "N"
            .폐기자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Appends one positional parameter. ODBC binds ? markers by order, not by name, so every
    ''' caller must add parameters in exactly the order the markers appear in the SQL text. A
    ''' Nothing value is sent as an empty string.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As String)
        If value Is Nothing Then
            value = ""
        End If
        cmd.Parameters.AddWithValue("?", value)
    End Sub

    ''' <summary>
    ''' Creates the table with an auto-numbered ID. It returns False when g_canDoQuery refuses or
    ''' when execution throws. The exception is not rethrown, so the caller sees only the Boolean.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        createTable = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String

        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Return False
            End If

            setodbcCmd(odbcCmd, rs)

            strQuery = "CREATE TABLE " & TBLNAME_조립품 & "("
            ' MySQL spells the auto-number as AUTO_INCREMENT; every other DB종류 value gets the
            ' IDENTITY(1,1) form.
            Select Case g_작업환경.DB종류
                Case "MYSQL"
                    strQuery = strQuery & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
                Case Else
                    strQuery = strQuery & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End Select
            strQuery = strQuery & "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "조립품코드      VARCHAR(128)    NOT NULL DEFAULT '',"
            strQuery = strQuery & "조립품분류코드  VARCHAR(32)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "부품순서        INTEGER         NOT NULL DEFAULT  0,"
            strQuery = strQuery & "부품코드        VARCHAR(128)    NOT NULL DEFAULT '',"
            strQuery = strQuery & "부품분류코드    VARCHAR(32)     NOT NULL DEFAULT '',"
            strQuery = strQuery & "부품수량        " & g_strFloatQty
            strQuery = strQuery & "비고            VARCHAR (255)   NULL ,"
            strQuery = strQuery & "등록일시        DATETIME        NULL ,"
            strQuery = strQuery & "등록자          VARCHAR (32)    NULL ,"
            strQuery = strQuery & "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
            strQuery = strQuery & "폐기일시        DATETIME        NULL ,"
            strQuery = strQuery & "폐기자          VARCHAR (32)    NULL ,"
            ' The key combines business site, assembly, position and component, so the same
            ' component can appear twice in one assembly only at different positions. ID is kept
            ' unique separately so single rows can be addressed by it.
            strQuery = strQuery & "CONSTRAINT 조립품정보_PK PRIMARY KEY (사업장코드, 조립품코드, 부품순서, 부품코드),"
            strQuery = strQuery & "CONSTRAINT 조립품정보_U1 UNIQUE (ID)"
            strQuery = strQuery & ")" & g_strCHARSET

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            createTable = False
        End Try
        ' Reached on both success and failure, because the Catch above swallows the exception.
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Inserts or updates one component row, chosen by str기록방법 and by the lookups below. For 추가 it
    ''' checks whether the assembly already has any row. For 갱신 it needs a nonzero ID and proceeds
    ''' only when that ID exists. Returns True only when the statement ran.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, Optional ByVal b갱신추가 As Boolean = False) As Boolean
        write레코드 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                ' Exit Try leaves the result False and continues at the resetodbcCmd call after
                ' End Try.
                Exit Try
            End If

            ' Only one of the two strings is non-empty: other engines take TOP right after SELECT,
            ' MySQL takes LIMIT at the end. Each query therefore concatenates both in fixed places
            ' and works for either.
            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            Select Case (str기록방법)
                Case cls기록종류.추가
                    bExist = False

                    strQuery = "SELECT " & strTop & " * FROM " & TBLNAME_조립품
                    strQuery = strQuery & " WHERE 조립품코드=?"
                    strQuery = strQuery & strLimit
                    odbcCmd.CommandText = strQuery
                    odbcCmd.Parameters.Clear()
                    addParam(odbcCmd, 조립품코드)
                    rs = odbcCmd.ExecuteReader
                    ' bExist picks the INSERT form below. Any existing row for the assembly,
                    ' active or discarded, makes the new position MAX+1 instead of 1.
                    If rs.HasRows Then
                        bExist = True
                    End If
                    ' The reader is closed before the same command is reused for the write, since
                    ' a command cannot execute again while its reader is open.
                    rs.Close()

                    blnOK = True
                Case cls기록종류.갱신
                    ' Updating needs the ID returned by an earlier insert; with ID 0 the method
                    ' returns False without touching the database.
                    If Me.ID = 0 Then
                        Exit Try
                    End If

                    strQuery = "SELECT " & strTop & " * FROM " & TBLNAME_조립품
                    ' ID is numeric, so it is concatenated directly rather than passed as a
                    ' parameter.
                    strQuery = strQuery & " WHERE ID=" & CStr(Me.ID)
                    strQuery = strQuery & strLimit
                    odbcCmd.CommandText = strQuery
                    odbcCmd.Parameters.Clear()
                    rs = odbcCmd.ExecuteReader
                    ' Here blnOK means "not found yet". A hit turns it False and selects the
                    ' UPDATE branch. A missing ID leaves it True and exits below, so an update
                    ' never falls through to an insert.
                    If rs.HasRows Then
                        blnOK = False
                    End If
                    rs.Close()

                    If blnOK Then
                        Exit Try
                    End If
            End Select

            ' One timestamp serves both the write and the lookup after it, because the new row is
            ' found again by matching 등록일시 as text. Two separate Now calls could differ by a
            ' second.
            Dim dt등록일시 As DateTime = Now

            odbcCmd.Parameters.Clear()
            If blnOK Then
                strQuery = "INSERT INTO " & TBLNAME_조립품
                strQuery = strQuery & "(조립품코드, 조립품분류코드, 부품순서, 부품코드, 부품분류코드, 부품수량, 비고, 등록일시, 등록자, 폐기여부)"
                ' INSERT ... SELECT copies the assembly code and classification from existing rows
                ' and computes the next position in the same statement. Example: rows at positions
                ' 1, 2 and 3 give MAX(부품순서)+1 = 4. The GROUP BY yields one inserted row per
                ' 조립품코드/조립품분류코드 pair.
                If bExist Then
                    strQuery = strQuery & " SELECT 조립품코드, 조립품분류코드"
                    strQuery = strQuery & ", MAX(부품순서)+1"
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, Me.부품코드)
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, Me.부품분류코드)
                    strQuery = strQuery & ", " & CStr(Me.부품수량)
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, 비고)
                    ' ToString("u") gives yyyy-MM-dd HH:mm:ssZ. Dropping the Z leaves a plain
                    ' date-time literal, which DATE_QT wraps on both sides.
                    strQuery = strQuery & ", " & DATE_QT & dt등록일시.ToString("u").Replace("Z", "") & DATE_QT
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, g_작업환경.작업자아이디)
                    strQuery = strQuery & ", 'N'"
                    strQuery = strQuery & " FROM " & TBLNAME_조립품
                    strQuery = strQuery & " WHERE 조립품코드=?"
                    ' This parameter belongs to the WHERE marker, which comes after the four value
                    ' markers, so it is added last to keep positional order.
                    addParam(odbcCmd, Me.조립품코드)
                    strQuery = strQuery & " GROUP BY 조립품코드, 조립품분류코드"
                Else
                    ' First component of a new assembly, so its position is fixed at 1.
                    strQuery = strQuery & " VALUES ("
                    strQuery = strQuery & "  ?"
                    addParam(odbcCmd, 조립품코드)
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, 조립품분류코드)
                    strQuery = strQuery & ", 1"
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, 부품코드)
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, 부품분류코드)
                    strQuery = strQuery & ", " & CStr(부품수량)
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, 비고)
                    strQuery = strQuery & ", " & DATE_QT & dt등록일시.ToString("u").Replace("Z", "") & DATE_QT
                    strQuery = strQuery & ", ?"
                    addParam(odbcCmd, g_작업환경.작업자아이디)
                    strQuery = strQuery & ", 'N'"
                    strQuery = strQuery & ")"
                End If

            Else
                ' Changes component code, quantity, note and the 등록 stamp of the row with this ID.
                ' Position, classification codes and 폐기여부 keep their stored values.
                strQuery = "UPDATE " & TBLNAME_조립품
                strQuery = strQuery & " SET 부품코드=?"
                addParam(odbcCmd, Me.부품코드)
                strQuery = strQuery & ", 부품수량=" & CStr(Me.부품수량)
                strQuery = strQuery & ", 비고=?"
                addParam(odbcCmd, Me.비고)
                strQuery = strQuery & ", 등록일시=" & DATE_QT & dt등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strQuery = strQuery & ", 등록자=?"
                addParam(odbcCmd, g_작업환경.작업자아이디)
                strQuery = strQuery & " WHERE ID=" & CStr(Me.ID)
            End If

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            ' After an insert, the row is read back to learn the auto-numbered ID and, in the
            ' MAX+1 case, the position the database chose. The match uses the codes, the shared
            ' timestamp and the worker ID. If several rows match, the first one returned is used;
            ' if none match, ID and 부품순서 keep their old values.
            If blnOK Then
                strQuery = "SELECT ID, 부품순서 FROM " & TBLNAME_조립품
                strQuery = strQuery & " WHERE 조립품코드=?"
                strQuery = strQuery & " AND 조립품분류코드=?"
                strQuery = strQuery & " AND 부품코드=?"
                strQuery = strQuery & " AND 부품분류코드=?"
                strQuery = strQuery & " AND 등록일시=" & DATE_QT & dt등록일시.ToString("u").Replace("Z", "") & DATE_QT
                strQuery = strQuery & " AND 등록자=?"

                odbcCmd.CommandText = strQuery
                odbcCmd.Parameters.Clear()
                addParam(odbcCmd, Me.조립품코드)
                addParam(odbcCmd, Me.조립품분류코드)
                addParam(odbcCmd, Me.부품코드)
                addParam(odbcCmd, Me.부품분류코드)
                addParam(odbcCmd, g_작업환경.작업자아이디)
                rs = odbcCmd.ExecuteReader
                If rs.HasRows Then
                    rs.Read()
                    Me.ID = CLng(cls공통.checknull(rs.Item("ID"), "L"))
                    Me.부품순서 = CInt(cls공통.checknull(rs.Item("부품순서"), "N"))
                End If
                rs.Close()
            End If

            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            ' The command is released here because the Throw skips the release after End Try. The
            ' new exception's message is the original's full text, including its stack trace.
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Sets 폐기여부, the current time and the worker on every row of the assembly, so the whole parts
    ''' list changes at once. The loaders then skip those rows unless the value is NULL, '' or 'N'.
    ''' </summary>
    Public Function update폐기여부(ByVal str폐기여부 As String) As Boolean
        update폐기여부 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            strQuery = "UPDATE " & TBLNAME_조립품
            strQuery = strQuery & " SET 폐기여부=?"
            strQuery = strQuery & ", 폐기일시=" & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
            strQuery = strQuery & ", 폐기자=?"
            strQuery = strQuery & " WHERE 조립품코드=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str폐기여부)
            addParam(odbcCmd, g_작업환경.작업자아이디)
            addParam(odbcCmd, 조립품코드)
            odbcCmd.ExecuteNonQuery()

            update폐기여부 = True
        Catch ex As Exception
            update폐기여부 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Works like update폐기여부 but narrows the match to one component by assembly, position and
    ''' component code, three of the four primary-key columns.
    ''' </summary>
    Public Function update폐기여부_부품(ByVal str폐기여부 As String) As Boolean
        update폐기여부_부품 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            strQuery = "UPDATE " & TBLNAME_조립품
            strQuery = strQuery & " SET 폐기여부=?"
            strQuery = strQuery & ", 폐기일시=" & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
            strQuery = strQuery & ", 폐기자=?"
            strQuery = strQuery & " WHERE 조립품코드=?"
            strQuery = strQuery & " AND 부품순서=" & CStr(부품순서)
            strQuery = strQuery & " AND 부품코드=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str폐기여부)
            addParam(odbcCmd, g_작업환경.작업자아이디)
            addParam(odbcCmd, 조립품코드)
            addParam(odbcCmd, 부품코드)
            odbcCmd.ExecuteNonQuery()

            update폐기여부_부품 = True
        Catch ex As Exception
            update폐기여부_부품 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Replaces the component and its quantity at the current 부품순서 of the assembly and restamps
    ''' 등록일시 and 등록자. The match ignores 부품코드, so whatever component sits at that position is
    ''' overwritten.
    ''' </summary>
    Public Function update부품코드(ByVal str부품코드 As String, ByVal d부품수량 As Double) As Boolean
        update부품코드 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            strQuery = "UPDATE " & TBLNAME_조립품
            strQuery = strQuery & " SET 부품코드=?"
            strQuery = strQuery & ", 부품수량=" & CStr(d부품수량)
            strQuery = strQuery & ", 등록일시=" & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
            strQuery = strQuery & ", 등록자=?"
            strQuery = strQuery & " WHERE 조립품코드=?"
            strQuery = strQuery & " AND 부품순서=" & CStr(부품순서)

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str부품코드)
            addParam(odbcCmd, g_작업환경.작업자아이디)
            addParam(odbcCmd, 조립품코드)
            odbcCmd.ExecuteNonQuery()

            update부품코드 = True
        Catch ex As Exception
            update부품코드 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Changes only the component classification at the current position of the assembly,
    ''' restamping 등록일시 and 등록자.
    ''' </summary>
    Public Function update부품분류(ByVal str부품분류코드 As String) As Boolean
        update부품분류 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            strQuery = "UPDATE " & TBLNAME_조립품
            strQuery = strQuery & " SET 부품분류코드=?"
            strQuery = strQuery & ", 등록일시=" & DATE_QT & Now.ToString("u").Replace("Z", "") & DATE_QT
            strQuery = strQuery & ", 등록자=?"
            strQuery = strQuery & " WHERE 조립품코드=?"
            strQuery = strQuery & " AND 부품순서=" & CStr(부품순서)

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, str부품분류코드)
            addParam(odbcCmd, g_작업환경.작업자아이디)
            addParam(odbcCmd, 조립품코드)
            odbcCmd.ExecuteNonQuery()

            update부품분류 = True
        Catch ex As Exception
            update부품분류 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function

    ''' <summary>
    ''' Removes the row rather than marking it discarded. Remaining positions are not renumbered:
    ''' deleting position 2 of 1..3 leaves 1 and 3, and the next insert gets 4.
    ''' </summary>
    Public Function delete부품() As Boolean
        delete부품 = False

        Dim blnOK As Boolean = True

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            Dim bExist As Boolean = False
            setodbcCmd(odbcCmd, rs)

            strQuery = "DELETE FROM " & TBLNAME_조립품
            strQuery = strQuery & " WHERE 조립품코드=?"
            strQuery = strQuery & " AND 부품순서=" & CStr(부품순서)
            strQuery = strQuery & " AND 부품코드=?"

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 조립품코드)
            addParam(odbcCmd, 부품코드)
            odbcCmd.ExecuteNonQuery()

            delete부품 = True
        Catch ex As Exception
            delete부품 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function


    ''' <summary>
    ''' Returns True whenever any row exists for 조립품코드, whatever its discard flag, and copies 폐기여부
    ''' from the first row read into the field so the caller can tell active from discarded. False
    ''' means no row was found or g_canDoQuery refused.
    ''' </summary>
    Public Function exist폐기된조립품() As Boolean
        exist폐기된조립품 = False

        Dim odbcCmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim strQuery As String
        Dim strLimit As String, strTop As String
        Try
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Try
            End If

            strTop = ""
            strLimit = ""
            If g_작업환경.DB종류 = "MYSQL" Then
                strLimit = " LIMIT 1"
            Else
                strTop = " TOP 1"
            End If

            setodbcCmd(odbcCmd, rs)

            strQuery = "SELECT " & strTop & " * FROM " & TBLNAME_조립품
            strQuery = strQuery & " WHERE 조립품코드=?"
            strQuery = strQuery & strLimit
            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 조립품코드)
            rs = odbcCmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                폐기여부 = cls공통.checknull(rs.Item("폐기여부"), "S")
                exist폐기된조립품 = True
            End If
            rs.Close()

        Catch ex As Exception
            exist폐기된조립품 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function


    ''' <summary>
    ''' Rebuilds the active sheet as a list of active assemblies, one row per distinct
    ''' classification/code pair, ordered by classification and then code. Names and prices come
    ''' through LEFT JOINs, so an assembly missing from either joined table still appears, with
    ''' empty name and price text.
    ''' </summary>
    Public Function loadSpread_조립품(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread_조립품 = False

        Dim dataAdapter As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim rowData As DataRow
        Dim dataSet As New DataTable
        Dim rs As OdbcDataReader
        Dim strQuery As String

        Try
            Dim nRow As Integer, ixRow As Integer, nMaxRow As Integer, ixCol As Integer
            Dim strText As String
            Dim sh1 As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
            ' Clearing the rows first makes each fill start from an empty sheet, and rows are then
            ' appended one per result row.
            sh1.RowCount = 0

            'create command
            setodbcCmd(odbcCmd, rs)

            ' Product master column names come from runtime field info, so the name, price and
            ' code columns are concatenated into the SQL rather than written literally.
            With g_작업환경.m_cls상품마스터_필드정보
                strQuery = "SELECT DISTINCT A.조립품분류코드, A.조립품코드"
                strQuery = strQuery & ", C." & .상품명 & " AS 조립품명, B.상품분류명 AS 조립품분류명"
                strQuery = strQuery & ", C." & .상품소매출가격 & " AS 매출단가"
                strQuery = strQuery & " FROM " & TBLNAME_조립품 & " A"
                strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.조립품분류코드=B.상품분류코드"
                strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " C ON A.조립품코드=C." & .상품코드
                strQuery = strQuery & " WHERE (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
                strQuery = strQuery & " ORDER BY A.조립품분류코드, A.조립품코드"
            End With

            odbcCmd.CommandText = strQuery

            'Get data
            dataAdapter.SelectCommand = odbcCmd
            dataSet.Clear()
            dataAdapter.Fill(dataSet)

            Dim ixRow_sp As Integer = 0
            nMaxRow = dataSet.Rows.Count
            For nRow = 0 To nMaxRow - 1
                rowData = dataSet.Rows(nRow)

                If ixRow_sp >= sh1.RowCount Then
                    sh1.AddRows(ixRow_sp, 1)
                End If


                For ixCol = 0 To COL_LIST_조립품.COUNT - 1
                    Dim dQty As Double

                    strText = ""

                    Select Case ixCol
                        Case COL_LIST_조립품.매출단가
                            dQty = CDbl(cls공통.checknull(rowData.Item(strFieldList_조립품(ixCol)), "D"))
                            strText = cls작업환경.format_internal_price(dQty)
                        Case COL_LIST_조립품.조립품분류명
                            ' The classification cell holds name and code joined by '=': name 조립
                            ' with code 01 gives 조립=01, so the code travels with the visible name.
                            strText = cls공통.checknull(rowData.Item("조립품분류명"), "S") & "=" & cls공통.checknull(rowData.Item("조립품분류코드"), "S")
                        Case Else
                            If strFieldList_조립품(ixCol) <> "" Then
                                strText = cls공통.checknull(rowData.Item(strFieldList_조립품(ixCol)), "S")
                            End If
                    End Select
                    ' Every column is written as text, including the formatted price.
                    sh1.SetValue(ixRow_sp, ixCol, strText)	'col, 0-based
                Next

                ixRow_sp += 1
            Next nRow
            dataSet.Clear()
            sh1 = Nothing

            loadSpread_조립품 = True
        Catch ex As Exception
            loadSpread_조립품 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function


    ''' <summary>
    ''' Fills the active sheet with the active components of 조립품코드 in position order. Unlike
    ''' loadSpread_조립품, it does not reset RowCount, and it places each row by its 부품순서 instead of
    ''' appending.
    ''' </summary>
    Public Function loadSpread_부품(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        loadSpread_부품 = False

        Dim dataAdapter As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim rowData As DataRow
        Dim dataSet As New DataTable
        Dim rs As OdbcDataReader
        Dim strQuery As String

        Try
            Dim nRow As Integer, ixRow As Integer, nMaxRow As Integer, ixCol As Integer, nlvl As Integer
            Dim strText As String
            Dim sh1 As FarPoint.Win.Spread.SheetView = spread.ActiveSheet

            'create command
            setodbcCmd(odbcCmd, rs)

            With g_작업환경.m_cls상품마스터_필드정보
                strQuery = "SELECT A.*, B.상품분류명 AS 부품분류명, B.상품분류단계 AS 분류단계"
                strQuery = strQuery & ", C." & .상품명 & " AS 부품명"
                strQuery = strQuery & ", C." & .상품소매출가격 & " AS 매출단가"
                strQuery = strQuery & "  FROM " & TBLNAME_조립품 & " A"
                strQuery = strQuery & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " B ON A.부품분류코드=B.상품분류코드"
                strQuery = strQuery & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " C ON A.부품코드=C." & .상품코드
                strQuery = strQuery & " WHERE A.조립품코드=?"
                strQuery = strQuery & " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
                strQuery = strQuery & " ORDER BY A.부품순서"
            End With

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 조립품코드)

            'Get data
            dataAdapter.SelectCommand = odbcCmd
            dataSet.Clear()
            dataAdapter.Fill(dataSet)

            Dim ixRow_sp As Integer = 0
            nMaxRow = dataSet.Rows.Count
            For nRow = 0 To nMaxRow - 1
                rowData = dataSet.Rows(nRow)

                ' Sheet row is position minus 1, and the sheet grows to reach it. Example:
                ' RowCount 2 and 부품순서 5 give row 4, so AddRows(2, 3) brings RowCount to 5, and
                ' rows 2 and 3 stay empty where positions are missing.
                ixRow_sp = CInt(cls공통.checknull(rowData.Item("부품순서"), "N")) - 1
                If ixRow_sp >= sh1.RowCount Then
                    sh1.AddRows(sh1.RowCount, ixRow_sp - sh1.RowCount + 1)
                End If


                For ixCol = 0 To COL_LIST_부품.COUNT - 1
                    strText = ""

                    Select Case ixCol
                        Case COL_LIST_부품.부품수량
                            Dim dQty As Double = CDbl(cls공통.checknull(rowData.Item(strFieldList_부품(ixCol)), "D"))
                            strText = cls작업환경.format_internal_qty(dQty)
                        Case COL_LIST_부품.매출단가
                            Dim dQty_tmp As Double = CDbl(cls공통.checknull(rowData.Item(strFieldList_부품(ixCol)), "D"))
                            strText = cls작업환경.format_internal_price(dQty_tmp)
                        Case COL_LIST_부품.부품분류명
                            ' Classification depth indents the name by three spaces per level
                            ' below 1. 분류단계 3 pads 6 spaces, and a depth of 0 counts as level 1
                            ' with no padding.
                            nlvl = CInt(cls공통.checknull(rowData.Item("분류단계"), "N"))
                            If nlvl = 0 Then
                                nlvl = 1
                            End If
                            strText = cls공통.checknull(rowData.Item("부품분류명"), "S")
                            strText = strText.PadLeft(strText.Length + ((nlvl - 1) * 3))
                            strText = strText & "=" & cls공통.checknull(rowData.Item("부품분류코드"), "S")
                        Case Else
                            If strFieldList_부품(ixCol) <> "" Then
                                strText = cls공통.checknull(rowData.Item(strFieldList_부품(ixCol)), "S")
                            End If
                    End Select
                    sh1.SetValue(ixRow_sp, ixCol, strText)	'col, 0-based
                Next
            Next nRow
            dataSet.Clear()
            sh1 = Nothing

            loadSpread_부품 = True
        Catch ex As Exception
            loadSpread_부품 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function


    ''' <summary>
    ''' Returns the active components of 조립품코드 as two ArrayLists in position order, codes in one and
    ''' quantities as strings in the other, without the name and price joins of the sheet loaders.
    ''' </summary>
    Public Function load부품목록(ByRef strList As ArrayList, ByRef str수량List As ArrayList) As Boolean
        load부품목록 = False

        Dim dataAdapter As New OdbcDataAdapter
        Dim odbcCmd As OdbcCommand
        Dim rowData As DataRow
        Dim dataSet As New DataTable
        Dim rs As OdbcDataReader
        Dim strQuery As String

        Try
            Dim nRow As Integer, nMaxRow As Integer

            ' Both lists are cleared, so codes and quantities line up by index.
            strList.Clear()
            ' Entries are added in pairs below, so index i of both lists describes the same
            ' component.
            str수량List.Clear()

            'create command
            setodbcCmd(odbcCmd, rs)

            With g_작업환경.m_cls상품마스터_필드정보
                strQuery = "SELECT A.*"
                strQuery = strQuery & "  FROM " & TBLNAME_조립품 & " A"
                strQuery = strQuery & " WHERE A.조립품코드=?"
                strQuery = strQuery & " AND (A.폐기여부 IS NULL OR A.폐기여부 = '' OR A.폐기여부='N')"
                strQuery = strQuery & " ORDER BY A.부품순서"
            End With

            odbcCmd.CommandText = strQuery
            odbcCmd.Parameters.Clear()
            addParam(odbcCmd, 조립품코드)

            'Get data
            dataAdapter.SelectCommand = odbcCmd
            dataSet.Clear()
            dataAdapter.Fill(dataSet)

            Dim ixRow_sp As Integer = 0
            nMaxRow = dataSet.Rows.Count
            For nRow = 0 To nMaxRow - 1
                rowData = dataSet.Rows(nRow)

                strList.Add(cls공통.checknull(rowData.Item("부품코드"), "S"))
                str수량List.Add(cls공통.checknull(rowData.Item("부품수량"), "S"))
            Next nRow
            dataSet.Clear()

            load부품목록 = True
        Catch ex As Exception
            load부품목록 = False
            resetodbcCmd(odbcCmd, rs)
            Throw New Exception(ex.ToString)
        End Try
        resetodbcCmd(odbcCmd, rs)
    End Function
End Class
