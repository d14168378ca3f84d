Imports System.Data.Odbc

''' <summary>
''' Quotation types (견적서유형): a numbered, named set of product categories a quotation is built
''' from; its categories are in 견적서유형항목.
''' </summary>
Public Class cls견적서유형

    Public Shared TBLNAME_견적서유형 As String = "견적서유형"

    Public scrid As String

    Public 유형번호 As Integer

    Public 검색조건_str검색어 As String = ""
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b사용 As Boolean
    Public 검색조건_b사용안함 As Boolean
    Public 검색조건_b폐기여부 As Boolean

    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' The grid columns of spread견적서유형, in order, and the query column each shows.
    ''' </summary>
    Private Shared ReadOnly m_열필드() As String = {"사용여부", "유형번호", "유형명칭", "등록일자", "등록자", "최종수정일자", "최종수정자", _
                                                  "폐기여부", "폐기일자", "폐기자", "사업장코드", "ID"}

    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Checks that the type exists: n유형번호, or 유형번호 when 0 is given.
    ''' </summary>
    Public Function read레코드(Optional ByVal n유형번호 As Integer = 0) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            If n유형번호 <> 0 Then 유형번호 = n유형번호
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 유형번호 FROM " & TBLNAME_견적서유형 & " WHERE 유형번호=?"
            cmd.Parameters.AddWithValue("?", 유형번호)
            dr = cmd.ExecuteReader()
            bRtn = dr.Read()
            dr.Close()
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Lists the types: all, or only those in use (b사용) or not in use (b사용안함); b폐기여부 lists
    ''' discarded ones instead of live ones. The search word looks in 유형명칭.
    ''' </summary>
    Public Function loadSpread유형(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0

            Call DbManager.setodbcCmd(cmd, dr)
            Dim strSQL As String = "SELECT * FROM " & TBLNAME_견적서유형 & " WHERE 폐기여부=?"
            cmd.Parameters.AddWithValue("?", If(검색조건_b폐기여부, "Y", "N"))
            If Not 검색조건_b전체 Then
                If 검색조건_b사용 Then strSQL = strSQL & " AND 사용여부='Y'"
                If 검색조건_b사용안함 Then strSQL = strSQL & " AND 사용여부<>'Y'"
            End If
            If Trim(검색조건_str검색어) <> "" Then
                strSQL = strSQL & " AND 유형명칭 LIKE ?"
                cmd.Parameters.AddWithValue("?", "%" & Trim(검색조건_str검색어) & "%")
            End If
            cmd.CommandText = strSQL & " ORDER BY 유형번호"
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                .RowCount = dt.Rows.Count
                For r As Integer = 0 To dt.Rows.Count - 1
                    For c As Integer = 0 To Math.Min(m_열필드.Length, .ColumnCount) - 1
                        Dim v As Object = dt.Rows(r)(m_열필드(c))
                        If IsDBNull(v) Then Continue For
                        If c = 0 Then
                            .Cells(r, c).Value = (Trim(CStr(v)) = "Y")
                        ElseIf TypeOf v Is Date Then
                            .Cells(r, c).Text = CDate(v).ToString("yyyy-MM-dd")
                        Else
                            .Cells(r, c).Text = Trim(CStr(v))
                        End If
                    Next
                Next
                검색결과_n자료개수 = dt.Rows.Count
            End With

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
