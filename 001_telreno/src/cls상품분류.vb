' Maintains the table named by TBLNAME_상품분류: it creates the table, generates codes, inserts and
' updates rows, sets the discard flag, checks whether a row exists, and fills combo boxes and
' spreadsheets. Rows are keyed by 상품분류코드, and a child code is its parent code followed by a
' zero-padded number whose width comes from the cls상품분류단계 table, so that level must be registered
' before write상품분류레코드 can add a row with a blank code. An instance carries one row in its public
' fields, which the constructor resets through initKey and initData. Each query method gets its
' command from setodbcCmd and ends with resetodbcCmd, and SQL that differs by engine is chosen by
' whether g_작업환경.DB종류 is "MYSQL". List builders indent each name by three spaces per level below
' the first.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Public Class cls상품분류
    ''' <summary>
    ''' Shared, so each New overwrites it for every instance; getMax상품분류코드 and write상품분류레코드 pass it
    ''' to disErrMsg when they report errors.
    ''' </summary>
    Private Shared scrid As String
    Public Const clsName As String = "상품분류"

    Public ID As Long
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품분류단계 As Integer
    Public 상품분류단계명 As String
    Public 상품분류상위코드 As String
    Public 상품분류폐기여부 As String
    ''' <summary>
    ''' These lengths match the VARCHAR sizes declared in create상품분류, and check필드값 passes them to
    ''' EStr.
    ''' </summary>
    Public Const LEN_상품분류코드 As Integer = 32
    Public Const LEN_상품분류명 As Integer = 128
    Public Const LEN_상품분류상위코드 As Integer = 128
    Public Const LEN_상품분류폐기여부 As Integer = 1

    ''' <summary>
    ''' The insert in write상품분류레코드 supplies its values in this column order: code and name as
    ''' parameters, the level inline, the parent code as a parameter, and the literal 'N'.
    ''' </summary>
    Public Const 상품분류레코드필드 As String = _
        "상품분류코드,상품분류명,상품분류단계,상품분류상위코드,상품분류폐기여부"

    Public Shared TBLNAME_상품분류 As String = "상품분류"
    Public Shared 임시분류코드 As String = "999001"
    Public Shared 임시분류명 As String = "임시분류"

    ''' <summary>
    ''' Stores scr_id in the shared scrid, then resets the fields, so a new instance has ID 0, an
    ''' empty code, level 1 and the flag "N".
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        cls상품분류.scrid = scr_id
        Call Me.initKey()
        Call Me.initData()
    End Sub
    Public Sub initKey()
        With Me
            .ID = 0
            .상품분류코드 = ""
        End With
    End Sub
    ''' <summary>
    ''' The flag default "N" matches the value that every insert in write상품분류레코드 writes.
    ''' </summary>
    Public Sub initData()
        With Me
            .상품분류명 = ""
            .상품분류단계 = 1
            .상품분류단계명 = ""
            .상품분류상위코드 = ""
            .상품분류폐기여부 = "N"
        End With
    End Sub

    ''' <summary>
    ''' Returns False without running anything when g_canDoQuery refuses. If CREATE TABLE fails, for
    ''' example because the table already exists, it returns False with no message.
    ''' </summary>
    Public Shared Function create상품분류(ByVal scrid As String) As Boolean
        create상품분류 = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSql As String

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(cmd, dr)

            strSql = "CREATE TABLE " & TBLNAME_상품분류 & "("
            ' MySQL gets AUTO_INCREMENT and any other engine gets IDENTITY(1,1). ID is only
            ' UNIQUE, and the code column is the primary key.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSql = strSql & _
                "상품분류코드 VARCHAR(32)," & _
                "상품분류명   VARCHAR(128)," & _
                "상품분류단계 INTEGER DEFAULT 0," & _
                "상품분류상위코드 VARCHAR(128)," & _
                "상품분류폐기여부 VARCHAR(1)  DEFAULT 'N'," & _
                "CONSTRAINT 상품분류_PK PRIMARY KEY (상품분류코드)," & _
                "CONSTRAINT 상품분류_U1 UNIQUE (ID)" & _
                ")" & _
                g_strCHARSET
            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            create상품분류 = False
        End Try
        ' This runs on both paths because the Catch does not release the command itself.
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Call this before a write so each string is shaped to its column length. The level and
    ''' 상품분류단계명 fields are not touched.
    ''' </summary>
    Public Sub check필드값()
        With Me
            .상품분류코드 = EStr(.상품분류코드, LEN_상품분류코드)
            .상품분류명 = EStr(.상품분류명, LEN_상품분류명)
            .상품분류상위코드 = EStr(.상품분류상위코드, LEN_상품분류상위코드)
            .상품분류폐기여부 = EStr(.상품분류폐기여부, LEN_상품분류폐기여부)
        End With
    End Sub

    ''' <summary>
    ''' Builds the next free code under str상품분류상위코드. It reads the suffix width 상품분류코드길이 for the
    ''' level, takes the largest code at that level that starts with the parent code, removes the
    ''' parent prefix and adds one. Example: parent "01", level 2, width 3 and largest code "01007":
    ''' Mid from position 3 gives "007", plus one gives 8, and formatting with "000" gives "01008".
    ''' On any error it shows the error and returns an empty string.
    ''' </summary>
    Public Function getMax상품분류코드(ByVal str상품분류상위코드 As String, _
                    ByVal n상품분류단계 As Integer) As String
        Dim n상품분류코드길이 As Integer = 0

        Dim nmax상품분류코드 As Integer
        Dim strmax상품분류코드 As String
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSql As String

        getMax상품분류코드 = ""
        Try
            Call setodbcCmd(cmd, dr)

            strSql = "select * from " & cls상품분류단계.TBLNAME_상품분류단계
            strSql = strSql & " where 상품분류단계 = " & n상품분류단계
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                n상품분류코드길이 = CInt(checknull(dr.GetValue(dr.GetOrdinal("상품분류코드길이")), "N"))
            Else
                ' An unregistered level ends up in the Catch, and the function returns an empty
                ' string; write상품분류레코드 treats that as a failure.
                Throw New Exception("상품분류단계 " & CStr(n상품분류단계) & "은(는) 등록되어 있지않습니다." & vbCrLf & _
                     "먼저 상품분류단계 정보를 등록하여주십시오.")
            End If
            dr.Close()
            '----------------------------------------------------------
            Dim strIndex As String
            ' The mask has one zero per digit of 상품분류코드길이, so a width of 3 gives "000", which pads
            ' the new number on the left.
            strIndex = ""
            For i As Integer = 1 To n상품분류코드길이
                strIndex = strIndex & "0"
            Next
            '--------------------------------------------------------

            dr.Close()
            strSql = "select max(상품분류코드) as max상품분류코드 from " & cls상품분류.TBLNAME_상품분류
            ' The parent code is bound as a LIKE pattern with a trailing %, so an empty parent
            ' matches every code at the requested level.
            strSql = strSql & " where 상품분류코드 like ?"
            strSql = strSql & " and 상품분류단계=" & CStr(n상품분류단계)
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품분류코드", str상품분류상위코드 & "%")
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                strmax상품분류코드 = VB.Mid(Trim(checknull(dr.GetValue(dr.GetOrdinal("max상품분류코드")), "S")), str상품분류상위코드.Length + 1)
                ' An empty suffix starts numbering at 1, so with parent "01" and width 3 the
                ' result is "01001".
                If strmax상품분류코드 <> "" Then

                    ' A suffix that is not numeric makes CInt throw, and the Catch then leaves the
                    ' result empty.
                    nmax상품분류코드 = CInt(strmax상품분류코드) + 1
                Else
                    nmax상품분류코드 = 1
                End If
            Else
                nmax상품분류코드 = 1
            End If
            dr.Close()

            ' Format does not cut a number wider than the mask, so with parent "01" and width 3
            ' the number 1000 yields "011000".
            getMax상품분류코드 = str상품분류상위코드 & Format(nmax상품분류코드, strIndex)
        Catch ex As Exception
            n상품분류코드길이 = 0
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(cls상품분류.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Appends one item for each row whose flag is 'N', ordered by g_작업환경.상품분류정렬기준. Each item is
    ''' "name=code", or "name=code=level" when b단계포함 is set. Existing items are kept, and load상품분류
    ''' clears them first on request. On an error it shows the full exception text and returns
    ''' False.
    ''' </summary>
    Public Shared Function makeComboItems상품분류(ByRef cb As ComboBox, Optional ByVal b단계포함 As Boolean = False) As Boolean
        makeComboItems상품분류 = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim n상품분류단계 As Integer
        Dim strKey As String
        Dim strSql As String

        Dim strAddItem As String
        Try

            strSql = "select * from " & TBLNAME_상품분류 & " where 상품분류폐기여부='N' order by " & g_작업환경.상품분류정렬기준
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader

            If dr.HasRows Then
                While dr.Read
                    n상품분류단계 = CInt(checknull(dr.Item("상품분류단계"), "N"))
                    ' A missing or non-positive level is treated as 1, so the indent computed
                    ' below is never negative.
                    If n상품분류단계 <= 0 Then
                        n상품분류단계 = 1
                    End If

                    strKey = checknull(dr.GetValue(dr.GetOrdinal("상품분류명")), "S")
                    ' Indents three spaces per level below the first. For example, a level 3 name
                    ' "Cable" becomes six spaces followed by "Cable".
                    strKey = strKey.PadLeft(strKey.Length + (n상품분류단계 - 1) * 3)

                    strAddItem = checknull(dr.GetValue(dr.GetOrdinal("상품분류코드")), "S")
                    If b단계포함 = True Then
                        cb.Items.Add(strKey & "=" & strAddItem & "=" & n상품분류단계)
                    Else
                        cb.Items.Add(strKey & "=" & strAddItem)
                    End If
                End While
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            makeComboItems상품분류 = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Sets bExist to show whether any row in the master table named by cls상품마스터.TBLNAME_상품마스터 has
    ''' str상품분류코드 in the column named by g_작업환경.m_cls상품마스터_필드정보.상품분류코드. When that column name is
    ''' empty, no query runs and bExist stays False. The function returns False only after an error.
    ''' </summary>
    Public Function exist상품정보(ByVal scrid As String, ByVal str상품분류코드 As String, ByRef bExist As Boolean) As Boolean
        exist상품정보 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strTOP As String
        Dim strLIMIT As String
        Dim strSql As String

        Try
            bExist = False
            strTOP = ""
            strLIMIT = ""

            Call setodbcCmd(cmd, dr)
            With g_작업환경.m_cls상품마스터_필드정보
                ' Only one row is needed, so MySQL gets a trailing LIMIT 1 and other engines get
                ' TOP 1 after SELECT. One of the two strings always stays empty.
                If g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 1"
                Else
                    strTOP = " TOP 1"
                End If

                strSql = "select " & strTOP & " * from " & cls상품마스터.TBLNAME_상품마스터
                If .상품분류코드 <> "" Then
                    strSql = strSql & " where " & .상품분류코드 & "=?"
                    strSql = strSql & strLIMIT


                    cmd.CommandText = strSql
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@상품분류코드", str상품분류코드)
                    dr = cmd.ExecuteReader
                    If dr.HasRows Then
                        bExist = True
                    End If
                    dr.Close()
                End If
            End With
        Catch ex As Exception
            exist상품정보 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Works like exist상품정보, but it checks this table for an exact 상품분류명 match. The flag is not
    ''' filtered, so discarded rows also set bExist to True.
    ''' </summary>
    Public Function exist상품분류(ByVal scrid As String, _
                    ByVal str상품분류명 As String, ByRef bExist As Boolean) As Boolean
        exist상품분류 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strTOP As String
        Dim strLIMIT As String
        Dim strSql As String
        Try
            bExist = False
            strTOP = ""
            strLIMIT = ""
            Call setodbcCmd(cmd, dr)

            With g_작업환경.m_cls상품마스터_필드정보
                If g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 1"
                Else
                    strTOP = " TOP 1"
                End If

                strSql = "SELECT " & strTOP & " * FROM " & _
                        TBLNAME_상품분류
                strSql = strSql & _
                        " WHERE 상품분류명=?"
                strSql = strSql & _
                        strLIMIT


                cmd.CommandText = strSql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품분류명", str상품분류명)
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    bExist = True
                End If
                dr.Close()
            End With
        Catch ex As Exception
            exist상품분류 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Treats the current 상품분류명 as a substring pattern and replaces this instance's name and code
    ''' with those of one matching row. With no match, the name stays empty and the code keeps its
    ''' old value. An empty name matches any row. Errors are rethrown as a new exception whose
    ''' message is the full text of the original.
    ''' </summary>
    Public Function find분류명() As Boolean
        find분류명 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strTOP As String
        Dim strLIMIT As String
        Dim strSql As String
        ' The search text is saved before the field is cleared, because the same field also holds
        ' the result.
        Dim str분류명 = 상품분류명

        Try
            상품분류명 = ""
            strTOP = ""
            strLIMIT = ""
            Call setodbcCmd(cmd, dr)

            With g_작업환경.m_cls상품마스터_필드정보
                If g_작업환경.DB종류 = "MYSQL" Then
                    strLIMIT = " LIMIT 1"
                Else
                    strTOP = " TOP 1"
                End If

                strSql = "SELECT " & strTOP & " * FROM " & _
                        TBLNAME_상품분류
                strSql = strSql & _
                            " WHERE 상품분류명 LIKE ?"
                strSql = strSql & _
                        strLIMIT


                cmd.CommandText = strSql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품분류명", "%" & str분류명 & "%")
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    상품분류명 = checknull(dr.Item("상품분류명"), "S")
                    상품분류코드 = checknull(dr.Item("상품분류코드"), "S")
                End If
                dr.Close()
            End With
            find분류명 = True
        Catch ex As Exception
            find분류명 = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString())
        End Try

        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Clears cb unless b초기화 is False, so repeated calls can add up their items, and then delegates
    ''' to makeComboItems상품분류.
    ''' </summary>
    Public Shared Function load상품분류(ByRef cb As ComboBox, _
                        Optional ByVal b초기화 As Boolean = True, _
                        Optional ByVal b단계포함 As Boolean = False) As Boolean

        If b초기화 = True Then
            cb.Items.Clear()
        End If

        Return makeComboItems상품분류(cb, b단계포함)
    End Function

    ''' <summary>
    ''' Fills a spreadsheet combo cell type with rows whose flag is 'N'. The rows are ordered by
    ''' code rather than by the configured sort key, and each item is "name=code" or the name alone.
    ''' Items are gathered in an ArrayList and assigned at the end.
    ''' </summary>
    Public Shared Function load상품분류(ByRef cb As FarPoint.Win.Spread.CellType.ComboBoxCellType, _
                        Optional ByVal b분류코드포함 As Boolean = True) As Boolean

        Dim alist1 As New ArrayList
        load상품분류 = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim n상품분류단계 As Integer
        Dim str상품분류코드 As String
        Dim str상품분류명 As String
        Dim strSql As String
        Try
            cb.Clear()
            alist1.Clear()
            strSql = "select * from " & TBLNAME_상품분류
            strSql = strSql & " where 상품분류폐기여부='N'"
            strSql = strSql & " order by 상품분류코드"
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader

            If dr.HasRows Then
                While dr.Read
                    n상품분류단계 = CInt(checknull(dr.Item("상품분류단계"), "N"))
                    If n상품분류단계 <= 0 Then
                        n상품분류단계 = 1
                    End If

                    str상품분류명 = checknull(dr.GetValue(dr.GetOrdinal("상품분류명")), "S")
                    str상품분류명 = str상품분류명.PadLeft(str상품분류명.Length + (n상품분류단계 - 1) * 3)

                    str상품분류코드 = checknull(dr.GetValue(dr.GetOrdinal("상품분류코드")), "S")
                    If b분류코드포함 = True Then
                        alist1.Add(str상품분류명 & "=" & str상품분류코드)
                    Else
                        alist1.Add(str상품분류명)
                    End If

                End While
            End If
            dr.Close()
        Catch ex As Exception
            load상품분류 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg("load상품분류()", "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
        ' This also runs after the Catch, so after an error the cell type gets the rows that were
        ' read before the failure.
        cb.Items = alist1.ToArray(GetType(String))
    End Function

    ''' <summary>
    ''' Saves the fields of 상품분류, generating a code first through getMax상품분류코드 when the code is
    ''' blank. The choice between insert and update depends only on whether the code already exists;
    ''' strMethod is used only to reject an add whose code exists, which returns False. An update
    ''' changes either the name alone, when bOnlyUpdate분류명 is set, or the name, level and parent
    ''' code together.
    ''' </summary>
    Public Function write상품분류레코드(ByRef 상품분류 As cls상품분류, _
                           ByVal strMethod As String, _
                    Optional ByVal bOnlyUpdate분류명 As Boolean = False) As Boolean
        write상품분류레코드 = True
        Dim b상품분류레코드 As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strSql As String
        Dim str상품분류코드 As String


        Try
            Call setodbcCmd(cmd, dr)
            '-------------------------------------------------------------------------
            '신규추가인 경우, 상품분류코드 구하기
            '-------------------------------------------------------------------------
            If Trim(상품분류.상품분류코드 = "") Then
                str상품분류코드 = Trim(getMax상품분류코드(상품분류.상품분류상위코드, 상품분류.상품분류단계))
                If str상품분류코드 = "" Then
                    Throw New Exception("신규 상품분류코드를 구하는 중 오류가 발생되었습니다." & vbCrLf & _
                             "등록하려는 상품분류에 해당되는 상품분류단계 정보를 확인하여 주십시오." & vbCrLf)
                End If
                상품분류.상품분류코드 = str상품분류코드
            End If
            '-------------------------------------------------------------------------
            strSql = "select * from " & TBLNAME_상품분류
            strSql = strSql & " where 상품분류코드=?"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드)
            dr = cmd.ExecuteReader
            b상품분류레코드 = True
            ' b상품분류레코드 True means no row has this code yet, so the write below becomes an insert.
            If dr.HasRows Then
                b상품분류레코드 = False
            End If
            dr.Close()

            If strMethod = cls작업종류.추가 And b상품분류레코드 = False Then
                MsgBox("상품분류코드 [" & 상품분류.상품분류코드 & "]가 이미 존재합니다" & vbCrLf & _
                       "상품분류코드를 확인하여 주십시오", _
                       MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                write상품분류레코드 = False
                ' Exit Try skips the write, but the final resetodbcCmd still runs.
                Exit Try
            End If

            If b상품분류레코드 = True Then
                ' The placeholder order must follow 상품분류레코드필드: code, name, the inline level, the
                ' parent code, and then the flag fixed to 'N'.
                cmd.CommandText = "insert into " & TBLNAME_상품분류 & " (" & _
                                상품분류레코드필드 & ")" & "  values(" & _
                      "?,?," & _
                      상품분류.상품분류단계 & ",?" & _
                       ",'N'" & _
                       ")"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드)
                cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명)
                cmd.Parameters.AddWithValue("@상품분류상위코드", 상품분류.상품분류상위코드)
            Else
                If bOnlyUpdate분류명 = True Then
                    cmd.CommandText = "update " & TBLNAME_상품분류 & _
                    " set 상품분류명=?" & _
                    " where 상품분류코드=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명)
                    cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드)
                Else
                    cmd.CommandText = "update " & TBLNAME_상품분류 & _
                    " set 상품분류명=?," & _
                    "상품분류단계=" & 상품분류.상품분류단계 & "," & _
                    "상품분류상위코드=?" & _
                        " where 상품분류코드=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@상품분류명", 상품분류.상품분류명)
                    cmd.Parameters.AddWithValue("@상품분류상위코드", 상품분류.상품분류상위코드)
                    cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드)
                End If
            End If

            cmd.ExecuteNonQuery()

            ' After an insert, the engine-assigned ID is read back into 상품분류.ID because the
            ' identity column is filled by the database.
            If b상품분류레코드 = True Then
                cmd.CommandText = "select ID from " & TBLNAME_상품분류 & _
                                        " where 상품분류코드=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@상품분류코드", 상품분류.상품분류코드)
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    상품분류.ID = CInt(checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                End If
                dr.Close()
            End If

            cmd.Dispose()
        Catch ex As Exception
            write상품분류레코드 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Sets the flag of one code to "Y" when bVal is True and to "N" otherwise. A code with no row
    ''' changes nothing and still returns True.
    ''' </summary>
    Public Function update상품분류폐기(ByVal scrid As String, _
                            ByVal str상품분류코드 As String, _
                            ByVal bVal As Boolean) As Boolean
        update상품분류폐기 = True

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strVal As String

        Try
            If bVal Then
                strVal = "Y"
            Else
                strVal = "N"
            End If

            Call setodbcCmd(cmd, dr)
            cmd.CommandText = "update " & TBLNAME_상품분류 & _
                " set 상품분류폐기여부='" & strVal & "'" & _
                " where 상품분류코드=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@상품분류코드", str상품분류코드)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch ex As Exception
            update상품분류폐기 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Rebuilds the active sheet from rows joined with the level table, so each row also carries
    ''' 상품분류단계명. An n상품분류단계 of 0 loads every level, b폐기여부 chooses "Y" or "N" rows, and the rows are
    ''' ordered by code. Cell icnt gets the column named by strFieldArray(icnt), so the array needs
    ''' col_count names that exist in the result.
    ''' </summary>
    Public Function loadSpread상품분류(ByRef spread상품분류 As FarPoint.Win.Spread.FpSpread, _
                    ByRef strFieldArray() As String, _
                    ByVal col_count As Integer, _
                    ByVal n상품분류단계 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean

        loadSpread상품분류 = True
        Dim icnt As Integer
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim strValue As String
        Dim irow As Integer
        Dim strSql As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 = True Then
            str폐기여부 = "Y"
        End If
        Try
            ' Existing rows are removed first so that repeated loads do not append.
            spread상품분류.ActiveSheet.RowCount = 0
            Call setodbcCmd(cmd, dr)
            ' The LEFT JOIN keeps rows whose level is not registered; their 상품분류단계명 comes back
            ' NULL.
            strSql = "select 분류.*, 단계.상품분류단계명 from " & cls상품분류.TBLNAME_상품분류 & " as 분류" & _
                                " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계" & _
                                " on 분류.상품분류단계=단계.상품분류단계"
            If n상품분류단계 <> 0 Then
                strSql = strSql & " where 분류.상품분류단계=" & n상품분류단계 & _
                                " and 분류.상품분류폐기여부='" & str폐기여부 & "'"


            Else
                strSql = strSql & " where 분류.상품분류폐기여부='" & str폐기여부 & "'"

            End If
            strSql = strSql & " order by 분류.상품분류코드"
            cmd.CommandText = strSql
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                irow = 0
                While dr.Read
                    With spread상품분류.ActiveSheet
                        .AddRows(irow, 1)
                        .SetRowExpandable(irow, True)
                        For icnt = 0 To col_count - 1
                            strValue = checknull(dr.GetValue(dr.GetOrdinal(strFieldArray(icnt))), "S")
                            .Cells(irow, icnt).Text = strValue
                        Next icnt
                        irow = irow + 1
                    End With
                End While
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            loadSpread상품분류 = False
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function
    ''' <summary>
    ''' Selects the same rows as loadSpread상품분류 but binds the sheet to a DataSet with one table per
    ''' level, linked from parent to child. Each level table's columns are named after the sheet's
    ''' column labels and filled from strFieldArray in order.
    ''' </summary>
    Public Function loadSpread상품분류2(ByRef spread상품분류 As FarPoint.Win.Spread.FpSpread, _
                    ByRef strFieldArray() As String, _
                    ByVal col_count As Integer, _
                    ByVal n상품분류단계 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim datAdapter As System.Data.Odbc.OdbcDataAdapter
        datAdapter = New System.Data.Odbc.OdbcDataAdapter

        Dim cmd As System.Data.Odbc.OdbcCommand
        Dim icol As Integer
        Dim drow As System.Data.DataRow
        Dim dsource As System.Data.DataSet
        ' Eleven slots, indices 0 to 10, one per level. A row with a level above 11 indexes past
        ' the end and ends in the Catch.
        Dim dtable() As System.Data.DataTable
        Dim ngroup As Integer
        Dim igroup As Integer

        Dim dt상품분류 As New DataTable()
        Dim dr As Odbc.OdbcDataReader
        Dim irow As Integer
        Dim strSql As String
        Dim str폐기여부 As String = "N"
        If b폐기여부 = True Then
            str폐기여부 = "Y"
        End If
        Dim ii As Integer
        loadSpread상품분류2 = True
        Dim strValue() As String
        Try

            '_______________________________________________________________________
            dtable = New DataTable(10) {}

            dsource = New DataSet
            '_______________________________________________________________________

            With spread상품분류
                .ActiveSheet.RowCount = 0
            End With

            Call setodbcCmd(cmd, dr)
            strSql = "select 분류.*, 단계.상품분류단계명 from " & cls상품분류.TBLNAME_상품분류 & " as 분류" & _
                      " left join " & cls상품분류단계.TBLNAME_상품분류단계 & " as 단계" & _
                      " on 분류.상품분류단계=단계.상품분류단계"
            If n상품분류단계 <> 0 Then
                strSql = strSql & " where 분류.상품분류단계=" & n상품분류단계 & _
                                " and 분류.상품분류폐기여부='" & str폐기여부 & "'"


            Else
                strSql = strSql & " where 분류.상품분류폐기여부='" & str폐기여부 & "'"

            End If
            strSql = strSql & " order by 분류.상품분류코드"
            cmd.CommandText = strSql
            datAdapter.SelectCommand = cmd
            datAdapter.Fill(dt상품분류)

            ReDim strValue(0 To col_count - 1)

            ngroup = dt상품분류.Rows.Count
            irow = 0
            igroup = 0
            ' The loop bound is fixed when the For starts, so reusing ngroup below for the row's
            ' level does not change the number of iterations.
            For i As Integer = 0 To ngroup - 1
                drow = dt상품분류.Rows(i)
                With spread상품분류
                    With .ActiveSheet
                        ngroup = CInt(checknull(drow.Item("상품분류단계"), "N"))
                        If ngroup <= 0 Then
                            ngroup = 1
                        End If
                        ' igroup tracks the deepest level seen, and relations are then built for
                        ' levels 2 up to that level.
                        If ngroup > igroup Then
                            igroup = ngroup
                        End If

                        ' A level's table is created the first time a row of that level appears,
                        ' and it is named after the level number.
                        If dtable(ngroup - 1) Is Nothing Then
                            dtable(ngroup - 1) = dsource.Tables.Add(CStr(ngroup))
                            For icol = 0 To col_count - 1
                                dtable(ngroup - 1).Columns.Add(New DataColumn(.Columns(icol).Label))
                            Next icol
                        End If
                        For icol = 0 To col_count - 1
                            strValue(icol) = checknull(drow.Item(strFieldArray(icol)), "S")
                        Next icol
                        dtable(ngroup - 1).Rows.Add(strValue)
                    End With

                End With
                irow = irow + 1
            Next i
            ' Links the column labelled "분류코드" of level ii-1 to the column "상위분류" of level ii, so
            ' the sheet needs columns with those labels. Every level from 1 to igroup must have at
            ' least one row; otherwise dtable(ii-2) is Nothing. By default the relation also
            ' requires each child value to exist in the parent column.
            For ii = 2 To igroup
                With dsource
                    .Relations.Add(CStr(ii), dtable(ii - 2).Columns("분류코드"), dtable(ii - 1).Columns("상위분류"))
                End With
            Next ii

            With spread상품분류
                .DataSource = dsource
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            loadSpread상품분류2 = False
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Copies rows from the database and table named in g_작업환경.m_cls상품분류_필드정보_가져오기 into this table
    ''' inside one DbManager transaction, after optionally deleting all existing rows. Only the
    ''' code, name and level are inserted. If both the DB name and the table name equal this
    ''' table's, ignoring case and spaces, it shows a message and returns True without copying. Any
    ''' failure rolls back and rethrows.
    ''' </summary>
    Public Function getNewDataFromExternalDB(Optional ByVal b기존자료삭제여부 As Boolean = False) As Boolean
        '동일 DBMS내의 DB에 있는 상품분류수집

        getNewDataFromExternalDB = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim cmd1 As OdbcCommand
        Dim dr1 As OdbcDataReader
        Dim da As OdbcDataAdapter = New OdbcDataAdapter
        Dim dw As DataTable = New DataTable
        ' b과정 is True only while a transaction begun here is open, and it decides whether a commit
        ' or rollback is still owed.
        Dim b과정 As Boolean = False
        Dim strSql As String

        getNewDataFromExternalDB = False

        Try
            '타 DB에서 오기 때문에 DB명, 테이블명, 분류필드값 등이 필요
            '주의 : 같은 db명을 갖는 곳은 이 프로그램에서 후보로 하지않는다.
            '     : 즉, 무조건 타데이터베이스에서 온다.
            If Trim(g_작업환경.DB명).ToLower = Trim(g_작업환경.m_cls상품분류_필드정보_가져오기.DB명).ToLower And _
                Trim(TBLNAME_상품분류).ToLower = Trim(g_작업환경.m_cls상품분류_필드정보_가져오기.테이블명).ToLower Then
                MsgBox("외부 상품분류의 DB명과 테이블명이 만상과 같아 이 작업은 수행될 수 없습니다.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Return True
            End If

            Call DbManager.beginTrans()
            b과정 = True
            Call setodbcCmd(cmd, dr)
            Call setodbcCmd(cmd1, dr1)

            With g_작업환경.m_cls상품분류_필드정보_가져오기
                Dim str As String
                ' The qualified source name is DB.owner.table when an owner is set and DB.table
                ' otherwise.
                str = .DB명
                If .DB소유자 <> "" Then
                    str = str & "." & .DB소유자
                End If
                str = str & "." & .테이블명


                If b기존자료삭제여부 = True Then
                    strSql = "DELETE FROM " & TBLNAME_상품분류
                    cmd1.CommandText = strSql
                    cmd1.ExecuteNonQuery()
                End If

                strSql = "INSERT INTO " & TBLNAME_상품분류
                strSql = strSql & "(상품분류코드, 상품분류명, 상품분류단계)"
                strSql = strSql & "SELECT C.분류코드, C." & .분류명 & ", C." & .분류단계

                strSql = strSql & " FROM "

                ' The source code is cast to char with NULL turned into an empty string, which
                ' gives the outer SELECT its 분류코드 column. The join back to this table finds codes
                ' that already exist here.
                strSql = strSql & " (SELECT cast(case when A." & .분류코드 & " is null then '' else A." & .분류코드 & " end  as char) as 분류코드"
                strSql = strSql & ", A.*, B.상품분류명 FROM " & str & " A"
                strSql = strSql & " LEFT JOIN " & TBLNAME_상품분류 & " B ON A." & .분류코드 & "=B.상품분류코드"
                strSql = strSql & " ) C"
                ' A source row is inserted only when the join found no row here, or found one
                ' whose name is empty.
                strSql = strSql & " WHERE C.상품분류명 IS NULL OR C.상품분류명 = ''"

                cmd1.CommandText = strSql
                cmd1.ExecuteNonQuery()
            End With

            If b과정 = True Then
                Call DbManager.commitTrans()
            End If
            b과정 = False

            getNewDataFromExternalDB = True
        Catch ex As Exception
            getNewDataFromExternalDB = False
            Call resetodbcCmd(cmd, dr)
            Call resetodbcCmd(cmd1, dr1)
            If b과정 = True Then
                Call DbManager.rollbackTrans()
            End If
            b과정 = False
            ' By this point the transaction has been rolled back, and the caller receives a new
            ' exception whose message is the full original text.
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Call resetodbcCmd(cmd1, dr1)

        If b과정 = True And getNewDataFromExternalDB = False Then
            Call DbManager.rollbackTrans()
        End If
        b과정 = False

    End Function

End Class
