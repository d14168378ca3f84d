Imports System.Data.Odbc

''' <summary>
''' The item lines of a quotation (견적서품목), each a snapshot of the product as quoted.
''' </summary>
Public Class cls견적서품목

    ''' <summary>
    ''' Concatenated straight into the SQL text, like the 상품분류 table name in the join.
    ''' </summary>
    Public Shared TBLNAME_견적서품목 As String = "견적서품목"

    Public scrid As String

    ''' <summary>
    ''' Together with 검색조건_str견적번호 this is the quotation key; both must be set before
    ''' loadSpread견적서품목.
    ''' </summary>
    Public 검색조건_dt견적일자 As Date
    Public 검색조건_str견적번호 As String = ""

    ''' <summary>
    ''' The grid columns of spread견적서품목, in order, and the query column each shows.
    ''' </summary>
    Private Shared ReadOnly m_열필드() As String = {"품목순서", "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", _
                                                  "수량", "단가", "공급가액", "세액", "합계금액", "상품분류코드", "상품코드", "ID"}

    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Shows the lines of the quotation 검색조건_dt견적일자/검색조건_str견적번호 in their order.
    ''' </summary>
    Public Function loadSpread견적서품목(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            spread.ActiveSheet.RowCount = 0

            Call DbManager.setodbcCmd(cmd, dr)
            ' Lines come back in 품목순서 order; the LEFT JOIN keeps lines whose category code has no
            ' 상품분류 row.
            cmd.CommandText = "SELECT 품목.*, 분류.상품분류명 FROM " & TBLNAME_견적서품목 & " 품목" _
                            & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 품목.상품분류코드=분류.상품분류코드" _
                            & " WHERE 품목.견적일자=? AND 품목.견적번호=? ORDER BY 품목.품목순서"
            ' .Date drops any time of day, so only the date part is sent.
            cmd.Parameters.AddWithValue("?", 검색조건_dt견적일자.Date)
            ' Nothing is sent as an empty string rather than as a null parameter.
            cmd.Parameters.AddWithValue("?", If(검색조건_str견적번호, ""))
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                .RowCount = dt.Rows.Count
                For r As Integer = 0 To dt.Rows.Count - 1
                    For c As Integer = 0 To Math.Min(m_열필드.Length, .ColumnCount) - 1
                        Dim v As Object = dt.Rows(r)(m_열필드(c))
                        If IsDBNull(v) Then Continue For
                        ' Columns 7 to 11 (수량, 단가, 공급가액, 세액, 합계금액) get numeric Values; a value
                        ' there that CDbl cannot convert throws, and the load returns False.
                        If c >= 7 And c <= 11 Then
                            .Cells(r, c).Value = CDbl(v)
                        Else
                            ' Other columns are trimmed text, so a padded 상품코드 shows without
                            ' trailing spaces.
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

        Call DbManager.resetodbcCmd(cmd, dr)
        ' False only when an exception was caught and shown; a quotation with no lines still gives
        ' True.
        Return bRtn
    End Function

End Class
