Imports System.Data.Odbc

Public Class cls조립품구성

    Public Shared TBLNAME_조립품구성 As String = "조립품구성"

    ''' <summary>
    ''' The named layout lines of an assembly (조립품정보 holds its parts). Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = True

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_조립품구성 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드      VARCHAR(10)     NOT NULL DEFAULT '',"
            strSQL = strSQL & "조립품코드      VARCHAR(128)    NOT NULL DEFAULT '',"
            strSQL = strSQL & "구성순서        INTEGER         NOT NULL DEFAULT  0,"
            strSQL = strSQL & "구성명          VARCHAR(128)    NULL,"
            strSQL = strSQL & "비고            VARCHAR(255)    NULL,"
            strSQL = strSQL & "등록일시        DATETIME        NULL,"
            strSQL = strSQL & "등록자          VARCHAR(32)     NULL,"
            strSQL = strSQL & "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
            strSQL = strSQL & "CONSTRAINT 조립품구성_PK PRIMARY KEY (사업장코드, 조립품코드, 구성순서),"
            strSQL = strSQL & "CONSTRAINT 조립품구성_U1 UNIQUE (ID)"
            strSQL = strSQL & ")" & DbManager.g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bRtn = False
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)

        Return bRtn
    End Function

End Class
