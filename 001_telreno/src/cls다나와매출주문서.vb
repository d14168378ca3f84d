Imports System.Data.Odbc

''' <summary>
''' Order headers of the 다나와 sales import; their items are in 다나와매출주문상품.
''' </summary>
Public Class cls다나와매출주문서

    Public Shared TBLNAME_다나와매출주문서 As String = "다나와매출주문서"

    Public scrid As String

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Deletes every imported order and its items in one transaction. 다나와상품정보 is kept.
    ''' </summary>
    Public Function deleteAll레코드() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            DbManager.beginTrans()
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "DELETE FROM " & cls다나와매출주문상품.TBLNAME_다나와매출주문상품
            cmd.ExecuteNonQuery()
            cmd.CommandText = "DELETE FROM " & TBLNAME_다나와매출주문서
            cmd.ExecuteNonQuery()
            Call DbManager.resetodbcCmd(cmd, dr)

            bRtn = DbManager.commitTrans()
            If bRtn = False Then DbManager.rollbackTrans()
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            DbManager.rollbackTrans()
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
