' Keeps 디어몰 shop bank accounts in a table keyed by shop name, bank name and account number, each
' linked to 만상 account data. An instance stands for one record: callers set the three key fields,
' then call read레코드 to fill the other fields. They call write레코드 to insert the row or update its
' 만상 columns, or update만상계좌정보 to also store 매칭여부. All queries bind values by position through
' setParameters and share the setodbcCmd/resetodbcCmd connection helpers. loadSpread lists every
' row into a spread sheet and also takes matching status from a joined credit card table.
Imports System.Data.Odbc
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Text.RegularExpressions.Regex

Public Class cls디어몰은행계좌

    Public scrid As String
    Public Const clsName As String = "디어몰은행계좌"


    Public Shared TBLNAME_디어몰은행계좌 As String = clsName


    ''' <summary>
    ''' Column order of the spread in loadSpread; each value is also the index into strFieldList,
    ''' and COUNT (11) is the number of columns filled per row.
    ''' </summary>
    Public Enum COL_LIST
        상점명
        은행명
        계좌번호
        매칭여부
        만상_계좌
        만상_은행코드
        만상_개설번호
        만상_계좌번호
        만상_은행명
        만상_계좌명
        수정여부
        COUNT
    End Enum

    Public ID As Integer

    Public 상점명 As String
    Public 은행명 As String
    Public 계좌번호 As String

    Public 매칭여부 As String

    Public 만상_은행코드 As String
    Public 만상_개설번호 As String
    Public 만상_계좌번호 As String
    Public 만상_은행명 As String
    Public 만상_계좌명 As String


    ''' <summary>
    ''' Row field names by spread column index. The 만상_계좌 entry is not a table column, because
    ''' loadSpread builds that cell from other fields, and 수정여부 maps to an empty name so its cell
    ''' stays blank.
    ''' </summary>
    Public strFieldList() As String

    ''' <summary>
    ''' Set to 0 before each loadSpread query, so it stays 0 when the query fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' Fills strFieldList in COL_LIST order, then resets key and data fields, so a new instance has
    ''' empty keys, ID 0 and 매칭여부 'N'.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")

        strFieldList = New String() {cls디어몰은행계좌.COL_LIST.상점명.ToString(), cls디어몰은행계좌.COL_LIST.은행명.ToString(), cls디어몰은행계좌.COL_LIST.계좌번호.ToString(), cls디어몰은행계좌.COL_LIST.매칭여부.ToString() _
                                                , cls디어몰은행계좌.COL_LIST.만상_계좌.ToString(), cls디어몰은행계좌.COL_LIST.만상_은행코드.ToString(), cls디어몰은행계좌.COL_LIST.만상_개설번호.ToString(), cls디어몰은행계좌.COL_LIST.만상_계좌번호.ToString() _
                                                , cls디어몰은행계좌.COL_LIST.만상_은행명.ToString(), cls디어몰은행계좌.COL_LIST.만상_계좌명.ToString(), ""}
        scrid = scr_id
        Call initKey()
        Call initData()

    End Sub

    Public Sub initKey()

        ID = 0
        상점명 = ""
        은행명 = ""
        계좌번호 = ""

    End Sub

    ''' <summary>
    ''' Resets the non-key fields: 매칭여부 to 'N', like the column default, and the 만상 fields to empty
    ''' strings. ID and the key are left untouched.
    ''' </summary>
    Public Sub initData()


        매칭여부 = "N"
        만상_은행코드 = ""
        만상_개설번호 = ""
        만상_계좌번호 = ""
        만상_은행명 = ""
        만상_계좌명 = ""

    End Sub

    ''' <summary>
    ''' ODBC binds '?' markers by position, so values must come in marker order; the names p0, p1
    ''' and so on take no part in matching. Nothing is bound as an empty string. Parameters are
    ''' cleared first because one command is reused for a SELECT and the write that follows.
    ''' </summary>
    Private Shared Sub setParameters(ByVal cmd As OdbcCommand, ByVal ParamArray values() As String)
        cmd.Parameters.Clear()
        For n As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & n, If(values(n), ""))
        Next
    End Sub

    ''' <summary>
    ''' Returns False when g_canDoQuery refuses (after asking the user to retry) or when CREATE
    ''' TABLE throws for any reason, such as the table already existing; the error itself is not
    ''' shown.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = True

        Try


            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call cls데이터테이블.initFirst()

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_디어몰은행계좌
            strSQL = strSQL & "("
            ' The two database kinds need different auto-number syntax; either way ID is filled by
            ' the database and kept unique by u1, while the primary key is the three text columns.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명          varchar(32) not NULL default '',"
            strSQL = strSQL & "은행명          varchar(64) not NULL default '',"
            strSQL = strSQL & "계좌번호        varchar(32) not NULL default '',"

            strSQL = strSQL & "매칭여부        char(1) NULL default 'N' ,"

            strSQL = strSQL & "만상_은행코드   char(2) NULL ,"
            strSQL = strSQL & "만상_개설번호   char(2) NULL ,"
            strSQL = strSQL & "만상_계좌번호   varchar(50) NULL ,"
            strSQL = strSQL & "만상_은행명     varchar(50) NULL ,"
            strSQL = strSQL & "만상_계좌명     varchar(255) NULL ,"

            strSQL = strSQL & "constraint p1_디어몰은행계좌 primary key (상점명, 은행명, 계좌번호),"
            strSQL = strSQL & "constraint u1_디어몰은행계좌 unique (id)"

            strSQL = strSQL & ") " & g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


        Catch ex As Exception
            bRtn = False
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn
    End Function


    ''' <summary>
    ''' Looks up the row by key, then inserts it if absent or updates its 만상 columns if present. In
    ''' 추가 mode with the row present, it raises an error shown through disErrMsg and returns False,
    ''' or, when b중복오류표시 is False, returns True without writing. 매칭여부 is never written here: a new
    ''' row gets the column default 'N' and an existing row keeps its value.
    ''' </summary>
    Public Function write레코드(ByVal str기록방법 As String, _
                               Optional ByVal b중복오류표시 As Boolean = True) As Boolean

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False
        Dim b새로운레코드 As Boolean = False

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_디어몰은행계좌
            strSQL = strSQL & " WHERE 상점명=? and 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            Call setParameters(cmd, 상점명, 은행명, 계좌번호)
            dr = cmd.ExecuteReader()
            b새로운레코드 = True
            ' Only existence matters; the reader is closed before the same command is reused for
            ' the write.
            If (dr.HasRows()) Then
                b새로운레코드 = False
            End If
            dr.Close()

            If str기록방법 = cls기록종류.추가 And b새로운레코드 = False Then
                If b중복오류표시 Then
                    Throw New Exception("상점명 [" & 상점명 & "], 은행계좌 [" & "은행명='" & 은행명 & "'" & ", 계좌번호='" & 계좌번호 & "']" & "이" & "이미 존재하여 은행계좌를 추가할 수 없습니다")
                Else
                    bRtn = True
                    ' Exit Try skips the write; the resetodbcCmd after End Try still runs.
                    Exit Try
                End If
            End If

            If b새로운레코드 Then

                strSQL = "INSERT INTO " & TBLNAME_디어몰은행계좌
                strSQL = strSQL & "(상점명, 은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호"
                strSQL = strSQL & ", 만상_은행명, 만상_계좌명"
                strSQL = strSQL & ")"

                strSQL = strSQL & " VALUES ("

                strSQL = strSQL & " ?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"

                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ",?"
                strSQL = strSQL & ")"

                Call setParameters(cmd, 상점명, 은행명, 계좌번호, 만상_은행코드, 만상_개설번호, 만상_계좌번호, 만상_은행명, 만상_계좌명)

            Else

                strSQL = "UPDATE " & TBLNAME_디어몰은행계좌
                strSQL = strSQL & " SET "
                strSQL = strSQL & "  만상_은행코드=?"
                strSQL = strSQL & ", 만상_개설번호=?"
                strSQL = strSQL & ", 만상_계좌번호=?"
                strSQL = strSQL & ", 만상_은행명=?"
                strSQL = strSQL & ", 만상_계좌명=?"

                strSQL = strSQL & " WHERE 상점명=? and 은행명=?"
                strSQL = strSQL & " AND 계좌번호=?"

                ' Order follows the markers: the five SET values first, then the three WHERE key
                ' values.
                Call setParameters(cmd, 만상_은행코드, 만상_개설번호, 만상_계좌번호, 만상_은행명, 만상_계좌명, 상점명, 은행명, 계좌번호)

            End If

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            bRtn = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn
    End Function

    ''' <summary>
    ''' Writes 매칭여부 with the 만상 fields of the keyed row. An update that matches no row is not an
    ''' error, so True does not prove the row exists.
    ''' </summary>
    Public Function update만상계좌정보() As Boolean

        Dim bRtn As Boolean = False
        Dim b새로운레코드 As Boolean = False

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "UPDATE " & TBLNAME_디어몰은행계좌
            strSQL = strSQL & " SET "
            strSQL = strSQL & "  매칭여부=?"
            strSQL = strSQL & ", 만상_은행코드=?"
            strSQL = strSQL & ", 만상_개설번호=?"
            strSQL = strSQL & ", 만상_계좌번호=?"
            strSQL = strSQL & ", 만상_은행명=?"
            strSQL = strSQL & ", 만상_계좌명=?"

            strSQL = strSQL & " WHERE 상점명=? and 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            Call setParameters(cmd, 매칭여부, 만상_은행코드, 만상_개설번호, 만상_계좌번호, 만상_은행명, 만상_계좌명, 상점명, 은행명, 계좌번호)
            cmd.ExecuteNonQuery()

            bRtn = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn
    End Function


    ''' <summary>
    ''' initData runs first, so when no row matches, the data fields hold their defaults and the
    ''' method still returns True. ID is not reset and keeps its old value on a miss. False means
    ''' only that the query threw.
    ''' </summary>
    Public Function read레코드() As Boolean

        Dim bRtn As Boolean = False
        Dim b새로운레코드 As Boolean = False
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader


        Try

            initData()

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "SELECT * FROM " & TBLNAME_디어몰은행계좌
            strSQL = strSQL & " WHERE 상점명=? and 은행명=?"
            strSQL = strSQL & " AND 계좌번호=?"

            cmd.CommandText = strSQL
            Call setParameters(cmd, 상점명, 은행명, 계좌번호)
            dr = cmd.ExecuteReader()

            If (dr.HasRows()) Then
                dr.Read()

                ID = CType(checknull(dr("id"), "L"), Long)

                매칭여부 = checknull(dr("매칭여부"), "S")

                만상_은행코드 = checknull(dr("만상_은행코드"), "S")
                만상_개설번호 = checknull(dr("만상_개설번호"), "S")
                만상_계좌번호 = checknull(dr("만상_계좌번호"), "S")
                만상_은행명 = checknull(dr("만상_은행명"), "S")
                만상_계좌명 = checknull(dr("만상_계좌명"), "S")

            End If

            dr.Close()

            bRtn = True
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        Finally

        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn

    End Function


    ''' <summary>
    ''' Rows are ordered by bank name, then account number. A bank name that matches several card
    ''' rows in the LEFT JOIN appears once per match, and an unmatched bank name gets NULL for
    ''' 카드_매칭여부.
    ''' </summary>
    Public Function loadSpread(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim dataAdapter As OdbcDataAdapter = New OdbcDataAdapter()
        Dim row As DataRow
        Dim i As Integer
        Dim cmd As OdbcCommand
        Dim dt As New DataTable()
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try


            Call setodbcCmd(cmd, dr)
            Me.검색결과_n자료개수 = 0

            Dim strSQL As String
            Dim strText As String


            With spread
                .ActiveSheet.RowCount = 0

                Dim str카드_매칭여부 As String

                strSQL = "SELECT A.*, B.매칭여부 AS 카드_매칭여부 FROM " & TBLNAME_디어몰은행계좌 & " A"
                strSQL = strSQL & " LEFT JOIN " & cls디어몰신용카드.TBLNAME_디어몰신용카드 & " B"
                strSQL = strSQL & "    ON A.은행명=B.카드명"
                strSQL = strSQL & " ORDER BY A.은행명, A.계좌번호"

                cmd.CommandText = strSQL
                dataAdapter.SelectCommand = cmd
                dt.Clear()
                dataAdapter.Fill(dt)

                Dim rowCount As Integer
                rowCount = dt.Rows.Count
                Me.검색결과_n자료개수 = rowCount

                With .ActiveSheet
                    .RowCount = rowCount
                    i = 0
                    For Each row In dt.Rows

                        ' RowCount already equals the row total, so rows are added here only if
                        ' more rows arrive than that.
                        If i >= .RowCount Then
                            .AddRows(i, 1)
                        End If

                        str카드_매칭여부 = checknull(row("카드_매칭여부"), "S").ToUpper()

                        ' A row whose joined card entry is 'Y' in any case is locked and shown in
                        ' light gray.
                        If str카드_매칭여부 = "Y" Then
                            .Rows(i).Locked = True
                            .Rows(i).BackColor = Color.LightGray
                        End If

                        For c = 0 To COL_LIST.COUNT - 1
                            strText = ""
                            Select Case c
                                ' Example: stored 'n' with card status 'Y' gives True; stored 'n'
                                ' with no card match gives False; stored ' y ' is trimmed and
                                ' gives True.
                                Case COL_LIST.매칭여부

                                    strText = Trim(checknull(row(strFieldList(c)), "S"))
                                    If strText.ToUpper() = "Y" Then
                                        strText = "True"
                                    Else
                                        strText = "False"
                                        If str카드_매칭여부 = "Y" Then
                                            strText = "True"
                                        End If

                                    End If

                                    .Cells(i, c).Formula = strText


                                ' Builds the cell as account number=account name=bank name=bank
                                ' code=opening number, e.g. A=B=C=D=E. The cell stays empty
                                ' whenever the 만상 account number is blank, even if other fields
                                ' hold values.
                                Case COL_LIST.만상_계좌
                                    strText = ""
                                    If Trim(checknull(row("만상_계좌번호"), "S")) <> "" Then
                                        strText = Trim(checknull(row("만상_계좌번호"), "S")) & "=" & Trim(checknull(row("만상_계좌명"), "S")) _
                                            & "=" & Trim(checknull(row("만상_은행명"), "S")) _
                                            & "=" & Trim(checknull(row("만상_은행코드"), "S")) _
                                            & "=" & Trim(checknull(row("만상_개설번호"), "S"))
                                    End If
                                    .Cells(i, c).Text = strText

                                Case Else
                                    strText = ""

                                    If strFieldList(c) <> "" Then
                                        strText = checknull(row(strFieldList(c)), "S")
                                    End If

                                    .Cells(i, c).Text = strText

                            End Select
                        Next
                        i = i + 1
                    Next
                End With

                dt.Clear()

            End With

            bRtn = True

        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)

        End Try

        Call resetodbcCmd(cmd, dr)
        Return bRtn

    End Function

End Class
