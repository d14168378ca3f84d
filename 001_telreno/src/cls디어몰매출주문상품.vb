Imports System.Data.Odbc

Public Class cls디어몰매출주문상품

    Public Shared TBLNAME_디어몰매출주문상품 As String = "디어몰매출주문상품"

    ''' <summary>
    ''' The ordered items of an online-shop order. Any error, including a failed CREATE TABLE, is reported only as False.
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

            strSQL = "CREATE TABLE " & TBLNAME_디어몰매출주문상품 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "상점명          varchar(32) NOT NULL DEFAULT '',"
            strSQL = strSQL & "주문번호        varchar(32) NOT NULL DEFAULT '',"
            strSQL = strSQL & "주문순서        INTEGER NOT NULL DEFAULT 0,"
            strSQL = strSQL & "상품코드        varchar(128) NULL,"
            strSQL = strSQL & "상품명          varchar(255) NULL,"
            strSQL = strSQL & "수량           " & DbManager.g_strFloatQty
            strSQL = strSQL & "단가           " & DbManager.g_strFloat
            strSQL = strSQL & "금액           " & DbManager.g_strFloat
            strSQL = strSQL & "CONSTRAINT 디어몰매출주문상품_PK PRIMARY KEY (상점명, 주문번호, 주문순서),"
            strSQL = strSQL & "CONSTRAINT 디어몰매출주문상품_U1 UNIQUE (ID)"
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
