Imports System.Data.Odbc

''' <summary>
''' Serial numbers (일련번호발행대장): one row per 일련번호종류 (here the table name) holding the last
''' number issued; 기준일자 is fixed at 1900-01-01 for counters that do not restart.
''' It lives beside the customer master, so when that master sits in another database the table name
''' is qualified from TBLNAME_일련번호발행대장_default.
''' </summary>
Public Class cls일련번호발행대장

    Public Shared TBLNAME_일련번호발행대장 As String = "일련번호발행대장"
    Public Shared TBLNAME_일련번호발행대장_default As String = "일련번호발행대장"

    Private Shared ReadOnly 기준일자 As New Date(1900, 1, 1)

    ''' <summary>
    ''' Creates the table when it is missing; an existing table makes the CREATE fail, which is
    ''' ignored.
    ''' </summary>
    Public Shared Function 테이블검사() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = True

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "CREATE TABLE " & TBLNAME_일련번호발행대장 & "(" _
                            & "일련번호종류 VARCHAR(32) NOT NULL, 기준일자 DATETIME NOT NULL, 일련번호 INT NULL DEFAULT 0," _
                            & "등록일시 DATETIME NULL, 등록자 VARCHAR(32) NULL, PRIMARY KEY (일련번호종류, 기준일자)" _
                            & ")" & DbManager.g_strCHARSET
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            bRtn = False
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Issues the next number for the table: the stored number plus one, starting at 1.
    ''' </summary>
    Public Shared Function get일련번호(ByVal str테이블명 As String, ByRef n일련번호 As Integer) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bExist As Boolean = False

        Try
            n일련번호 = 0
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 일련번호 FROM " & TBLNAME_일련번호발행대장 & " WHERE 일련번호종류=? AND 기준일자=?"
            cmd.Parameters.AddWithValue("?", If(str테이블명, ""))
            cmd.Parameters.AddWithValue("?", 기준일자)
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                bExist = True
                n일련번호 = CInt(cls공통.checknull(dr("일련번호"), "N"))
            End If
            dr.Close()

            n일련번호 += 1
            If bExist Then
                cmd.CommandText = "UPDATE " & TBLNAME_일련번호발행대장 & " SET 일련번호=?, 등록일시=?, 등록자=? WHERE 일련번호종류=? AND 기준일자=?"
            Else
                cmd.CommandText = "INSERT INTO " & TBLNAME_일련번호발행대장 & " (일련번호, 등록일시, 등록자, 일련번호종류, 기준일자) VALUES (?, ?, ?, ?, ?)"
            End If
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", n일련번호)
            cmd.Parameters.AddWithValue("?", DateTime.Now)
            cmd.Parameters.AddWithValue("?", If(g_작업환경.작업자아이디, ""))
            cmd.Parameters.AddWithValue("?", If(str테이블명, ""))
            cmd.Parameters.AddWithValue("?", 기준일자)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return True
    End Function

End Class
