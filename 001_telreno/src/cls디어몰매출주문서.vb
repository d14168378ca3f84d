Imports System.Data.Odbc

Public Class cls디어몰매출주문서

    Public Shared TBLNAME_디어몰매출주문서 As String = "디어몰매출주문서"

    ''' <summary>
    ''' One row per order header taken from an online shop; 거래일자/전표번호 link the sales slip made from it. Any error, including a failed CREATE TABLE, is reported only as False.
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

            strSQL = "CREATE TABLE " & TBLNAME_디어몰매출주문서 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명          varchar(32) NOT NULL DEFAULT '',"
            strSQL = strSQL & "주문번호        varchar(32) NOT NULL DEFAULT '',"
            strSQL = strSQL & "주문일자        DATETIME NULL,"
            strSQL = strSQL & "고객아이디      varchar(32) NULL,"
            strSQL = strSQL & "고객명          varchar(64) NULL,"
            strSQL = strSQL & "결제방법        varchar(32) NULL,"
            strSQL = strSQL & "은행명          varchar(64) NULL,"
            strSQL = strSQL & "계좌번호        varchar(32) NULL,"
            strSQL = strSQL & "카드명          varchar(64) NULL,"
            strSQL = strSQL & "주문금액        " & DbManager.g_strFloat
            strSQL = strSQL & "배송비          " & DbManager.g_strFloat
            strSQL = strSQL & "거래일자        DATETIME NULL,"
            strSQL = strSQL & "전표번호        INTEGER NULL DEFAULT 0,"
            strSQL = strSQL & "처리여부        char(1) NULL DEFAULT 'N',"
            strSQL = strSQL & "CONSTRAINT 디어몰매출주문서_PK PRIMARY KEY (상점명, 주문번호),"
            strSQL = strSQL & "CONSTRAINT 디어몰매출주문서_U1 UNIQUE (ID)"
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
