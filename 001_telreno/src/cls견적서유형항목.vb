Imports System.Data.Odbc

''' <summary>
''' The product categories of a quotation type (견적서유형항목), in their order.
''' </summary>
Public Class cls견적서유형항목

    ''' <summary>
    ''' Concatenated straight into the SQL text, so it must stay a plain table name.
    ''' </summary>
    Public Shared TBLNAME_견적서유형항목 As String = "견적서유형항목"

    Public scrid As String

    ''' <summary>
    ''' Set this before loadSpread유형항목; it is the query's only parameter, so 0 or an unknown number
    ''' gives an empty grid.
    ''' </summary>
    Public 검색조건_유형번호 As Integer

    ''' <summary>
    ''' The grid columns of spread견적서유형항목, in order, and the query column each shows.
    ''' </summary>
    Private Shared ReadOnly m_열필드() As String = {"사용여부", "순서", "상품분류코드", "상품분류명", "등록일자", "등록자", "최종수정일자", _
                                                  "최종수정자", "폐기여부", "폐기일자", "폐기자", "사업장코드", "ID"}

    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Shows the live categories of type 검색조건_유형번호 with their category names.
    ''' </summary>
    Public Function loadSpread유형항목(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            ' Cleared first, so a failed query leaves no rows from the previously shown type.
            spread.ActiveSheet.RowCount = 0

            Call DbManager.setodbcCmd(cmd, dr)
            ' The LEFT JOIN keeps items whose 상품분류코드 has no 상품분류 row; their 상품분류명 is DBNull, so
            ' that cell stays blank. Discarded items (폐기여부 not 'N') are left out.
            cmd.CommandText = "SELECT 항목.*, 분류.상품분류명 FROM " & TBLNAME_견적서유형항목 & " 항목" _
                            & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 항목.상품분류코드=분류.상품분류코드" _
                            & " WHERE 항목.유형번호=? AND 항목.폐기여부='N' ORDER BY 항목.순서"
            cmd.Parameters.AddWithValue("?", 검색조건_유형번호)
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                .RowCount = dt.Rows.Count
                For r As Integer = 0 To dt.Rows.Count - 1
                    ' Fills only as many columns as both the grid and m_열필드 have: with 13 fields
                    ' and a 10-column grid, c runs 0 to 9.
                    For c As Integer = 0 To Math.Min(m_열필드.Length, .ColumnCount) - 1
                        Dim v As Object = dt.Rows(r)(m_열필드(c))
                        If IsDBNull(v) Then Continue For
                        ' Column 0 (사용여부) is not a date, so it is shown as its trimmed text here,
                        ' not as a checkbox value.
                        If TypeOf v Is Date Then
                            .Cells(r, c).Text = CDate(v).ToString("yyyy-MM-dd")
                        Else
                            .Cells(r, c).Text = Trim(CStr(v))
                        End If
                    Next
                Next
            End With

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after success too; on failure it has already run in Catch and runs again here.
        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
