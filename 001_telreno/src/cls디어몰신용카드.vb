Imports System.Data.Odbc

Public Class cls디어몰신용카드

    Public Shared TBLNAME_디어몰신용카드 As String = "디어몰신용카드"

    ''' <summary>
    ''' Maps an online-shop card company to an internal (만상_) card; cls디어몰은행계좌.loadSpread joins it by 카드명. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createDB테이블(ByVal scrid As String) As Boolean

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

            strSQL = "CREATE TABLE " & TBLNAME_디어몰신용카드 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명          varchar(32) NOT NULL DEFAULT '',"
            strSQL = strSQL & "카드명          varchar(64) NOT NULL DEFAULT '',"
            strSQL = strSQL & "매칭여부        char(1) NULL DEFAULT 'N',"
            strSQL = strSQL & "만상_카드구분   char(1) NULL,"
            strSQL = strSQL & "만상_카드번호   varchar(50) NULL,"
            strSQL = strSQL & "만상_카드명     varchar(50) NULL,"
            strSQL = strSQL & "CONSTRAINT 디어몰신용카드_PK PRIMARY KEY (상점명, 카드명),"
            strSQL = strSQL & "CONSTRAINT 디어몰신용카드_U1 UNIQUE (ID)"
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
