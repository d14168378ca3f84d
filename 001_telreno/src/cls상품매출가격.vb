Imports System.Data.Odbc

Public Class cls상품매출가격

    Public Shared TBLNAME_품목매출가격 As String = "품목매출가격"

    Public scrid As String

    Public 조건_사업장코드 As String = ""
    Public 조건_품번 As String = ""

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Extra sale prices per product: 자료순서 1..3 are the third to fifth prices cls상품마스터 joins. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean
        Return DbManager.create테이블(scrid, TBLNAME_품목매출가격,
                                   "사업장코드      varchar(10) NULL,",
                                   "품번            varchar(128) NOT NULL DEFAULT '',",
                                   "자료순서        INTEGER NOT NULL DEFAULT 0,",
                                   "매출가격        " & DbManager.g_strFloat,
                                   "사용여부        char(1) NULL DEFAULT 'Y',",
                                   "비고            varchar(255) NULL,",
                                   "CONSTRAINT 품목매출가격_PK PRIMARY KEY (품번, 자료순서),",
                                   "CONSTRAINT 품목매출가격_U1 UNIQUE (ID)")
    End Function

    ''' <summary>
    ''' Shows the extra sale prices of product 조건_품번 in 자료순서 order: the price in column 0 and
    ''' the use flag in column 1. With 조건_사업장코드 set, only that site's rows and rows without a
    ''' site are shown.
    ''' </summary>
    Public Function loadSpread2(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            spread.ActiveSheet.RowCount = 0

            Call DbManager.setodbcCmd(cmd, dr)
            Dim strSQL As String = "SELECT 매출가격, 사용여부 FROM " & TBLNAME_품목매출가격 & " WHERE 품번=?"
            cmd.Parameters.AddWithValue("?", If(조건_품번, ""))
            If Trim(조건_사업장코드) <> "" Then
                strSQL = strSQL & " AND (사업장코드=? OR 사업장코드 IS NULL OR 사업장코드='')"
                cmd.Parameters.AddWithValue("?", Trim(조건_사업장코드))
            End If
            cmd.CommandText = strSQL & " ORDER BY 자료순서"
            dr = cmd.ExecuteReader()
            With spread.ActiveSheet
                Do While dr.Read()
                    .RowCount = .RowCount + 1
                    .Cells(.RowCount - 1, 0).Value = CDbl(cls공통.checknull(dr("매출가격"), "D"))
                    .Cells(.RowCount - 1, 1).Value = (Trim(cls공통.checknull(dr("사용여부"), "S")) <> "N")
                Loop
            End With
            dr.Close()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
