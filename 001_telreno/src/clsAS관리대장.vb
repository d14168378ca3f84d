Imports System.Data.Odbc

Public Class clsAS관리대장

    Public Shared TBLNAME_AS관리대장 As String = "AS관리대장"

    ''' <summary>
    ''' The after-sales register: one row per receipt, linked to the 접수/출고/선출고/환입 slips. 매출전표번호 and 방문예정일시 come from later patches. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createAS관리대장(ByVal scrid As String) As Boolean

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

            strSQL = "CREATE TABLE " & TBLNAME_AS관리대장 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "접수번호        VARCHAR(32)     NOT NULL DEFAULT '',"
            strSQL = strSQL & "접수일자        DATETIME        NULL,"
            strSQL = strSQL & "접수전표번호    INTEGER         NULL DEFAULT 0,"
            strSQL = strSQL & "거래처코드      VARCHAR(32)     NULL,"
            strSQL = strSQL & "상품코드        VARCHAR(128)    NULL,"
            strSQL = strSQL & "처리상태        CHAR(1)         NULL,"
            strSQL = strSQL & "처리방법        CHAR(1)         NULL,"
            strSQL = strSQL & "출고일자        DATETIME        NULL,"
            strSQL = strSQL & "출고전표번호    INTEGER         NULL,"
            strSQL = strSQL & "선출고일자      DATETIME        NULL,"
            strSQL = strSQL & "선출고전표번호  INTEGER         NULL,"
            strSQL = strSQL & "환입일자        DATETIME        NULL,"
            strSQL = strSQL & "환입전표번호    INTEGER         NULL,"
            strSQL = strSQL & "비고            VARCHAR(255)    NULL,"
            strSQL = strSQL & "등록일시        DATETIME        NULL,"
            strSQL = strSQL & "등록자          VARCHAR(32)     NULL,"
            strSQL = strSQL & "폐기여부        CHAR(1)         NULL DEFAULT 'N',"
            strSQL = strSQL & "CONSTRAINT AS관리대장_PK PRIMARY KEY (접수번호),"
            strSQL = strSQL & "CONSTRAINT AS관리대장_U1 UNIQUE (ID)"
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
