Imports System.Data.Odbc

''' <summary>
''' Products of the 다나와 sales import. The row with 상품코드 "운반비" holds the freight unit price
''' in 소매가격.
''' </summary>
Public Class cls다나와상품정보

    Public Shared TBLNAME_다나와상품정보 As String = "다나와상품정보"

    Public scrid As String
    Public 상품코드 As String
    Public 소매가격 As Double

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        상품코드 = ""
        소매가격 = 0
    End Sub

    ''' <summary>
    ''' Reads one product. When it is missing, 소매가격 stays 0 and the result is still True.
    ''' </summary>
    Public Function read레코드(ByVal str상품코드 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            상품코드 = str상품코드
            소매가격 = 0

            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 소매가격 FROM " & TBLNAME_다나와상품정보 & " WHERE 상품코드=?"
            cmd.Parameters.AddWithValue("p0", If(str상품코드, ""))
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                소매가격 = cls공통.checknull(dr("소매가격"), "D")
            End If
            dr.Close()

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Stores the freight unit price in the "운반비" row, adding the row when it is missing.
    ''' </summary>
    Public Function update운반비(ByVal d운반비단가 As Double) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "UPDATE " & TBLNAME_다나와상품정보 & " SET 소매가격=? WHERE 상품코드=?"
            cmd.Parameters.AddWithValue("p0", d운반비단가)
            cmd.Parameters.AddWithValue("p1", "운반비")
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "INSERT INTO " & TBLNAME_다나와상품정보 & " (소매가격, 상품코드) VALUES (?, ?)"
                cmd.ExecuteNonQuery()
            End If

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
