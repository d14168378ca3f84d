Imports System.Data.Odbc

''' <summary>
''' Quotation headers (DbManager.TBLNAME_견적서) for the quotation search screen: the search
''' conditions, the count found, and the key of the quotation in hand.
''' </summary>
Public Class cls견적서

    ''' <summary>
    ''' Screen id handed to disErrMsg whenever a method of this class reports an error.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' Together with 견적번호, the key read레코드 looks up; only the date part is compared, so a time of
    ''' day here is ignored.
    ''' </summary>
    Public 견적일자 As Date
    Public 견적번호 As String = ""

    Public 검색조건_dt시작일자 As Date
    Public 검색조건_dt종료일자 As Date
    Public 검색조건_고객담당자 As String = ""
    Public 검색조건_str검색어 As String = ""
    Public 검색조건_b전체 As Boolean
    Public 검색조건_b출력 As Boolean
    Public 검색조건_b매출 As Boolean
    Public 검색조건_b폐기여부 As Boolean

    ''' <summary>
    ''' Reset to 0 at the start of each load and set only after every row is placed, so it stays 0
    ''' when the load fails.
    ''' </summary>
    Public 검색결과_n자료개수 As Integer

    ''' <summary>
    ''' The grid columns of spread견적서, in order, and the query column each shows ("" = none).
    ''' </summary>
    Private Shared ReadOnly m_열필드() As String = {"출력여부", "매출여부", "견적일자", "견적번호", "고객담당자", "거래처코드", "거래처명", "전화", _
                                                  "긴급전화", "팩스", "주소", "유형번호", "공급가액", "세액", "합계금액", "비고", "세액표시", _
                                                  "등록일시", "등록자", "최종수정일자", "최종수정자", "폐기여부", "폐기일자", "폐기자", "사업장코드", "ID"}

    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Checks that the quotation 견적일자/견적번호 exists; False when it does not or on error.
    ''' </summary>
    Public Function read레코드() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 견적번호 FROM " & DbManager.TBLNAME_견적서 & " WHERE 견적일자=? AND 견적번호=?"
            ' ODBC placeholders are positional, so the "?" names carry no meaning: the date must
            ' be added before the number.
            cmd.Parameters.AddWithValue("?", 견적일자.Date)
            cmd.Parameters.AddWithValue("?", If(견적번호, ""))
            dr = cmd.ExecuteReader()
            ' True when at least one row matches; errors are shown through disErrMsg rather than
            ' thrown, leaving the result False.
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
    ''' Lists the quotations dated in the search range, with the partner's name, phones and address.
    ''' Unless b전체, b출력 and b매출 keep only printed or sold ones; b폐기여부 lists discarded ones
    ''' instead of live ones. The search word looks in 견적번호, 거래처코드, 거래처명 and 비고.
    ''' </summary>
    Public Function loadSpread견적서(ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            ' Emptied first, so a search that fails part-way shows an empty grid.
            spread.ActiveSheet.RowCount = 0
            검색결과_n자료개수 = 0

            ' Partner master column names come from the configured field info; each alias is read
            ' from the public field of the same name by reflection.
            Dim fld As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보
            Dim str거래처 As String = ""
            For Each strName As String In New String() {"거래처명", "전화", "긴급전화", "팩스", "주소"}
                Dim strCol As String = CStr(fld.GetType().GetField(strName).GetValue(fld))
                ' A name left empty drops that alias from the query, and the matching grid column
                ' then stays blank through the Contains check below.
                If strCol <> "" Then str거래처 = str거래처 & ", 거래처." & strCol & " AS " & strName
            Next

            Call DbManager.setodbcCmd(cmd, dr)
            ' The left join keeps quotations whose partner is missing from the master; their name
            ' and phone values come back null and are skipped when filling the grid.
            Dim strSQL As String = "SELECT 견적.*" & str거래처 & " FROM " & DbManager.TBLNAME_견적서 & " 견적" _
                                 & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 견적.거래처코드=거래처." & fld.거래처코드 _
                                 & " WHERE 견적.견적일자>=? AND 견적.견적일자<=? AND 견적.폐기여부=?"
            ' These three values fill the first three placeholders; each optional clause below
            ' appends its text and its parameter together, so the order keeps matching.
            cmd.Parameters.AddWithValue("?", 검색조건_dt시작일자.Date)
            cmd.Parameters.AddWithValue("?", 검색조건_dt종료일자.Date)
            cmd.Parameters.AddWithValue("?", If(검색조건_b폐기여부, "Y", "N"))
            If Trim(검색조건_고객담당자) <> "" Then
                strSQL = strSQL & " AND 견적.고객담당자=?"
                cmd.Parameters.AddWithValue("?", Trim(검색조건_고객담당자))
            End If
            If Not 검색조건_b전체 Then
                ' With both flags set, a quotation must be both printed and sold.
                If 검색조건_b출력 Then strSQL = strSQL & " AND 견적.출력여부='Y'"
                If 검색조건_b매출 Then strSQL = strSQL & " AND 견적.매출여부='Y'"
            End If
            If Trim(검색조건_str검색어) <> "" Then
                strSQL = strSQL & " AND (견적.견적번호 LIKE ? OR 견적.거래처코드 LIKE ? OR 견적.비고 LIKE ?"
                ' One value for each of the three LIKE placeholders; the word is wrapped in %, so
                ' "12" matches "A123". A % or _ typed by the user also acts as a wildcard.
                For i As Integer = 1 To 3
                    cmd.Parameters.AddWithValue("?", "%" & Trim(검색조건_str검색어) & "%")
                Next
                ' The partner name is searched only when a name column is configured, which adds a
                ' fourth placeholder.
                If fld.거래처명 <> "" Then
                    strSQL = strSQL & " OR 거래처." & fld.거래처명 & " LIKE ?"
                    cmd.Parameters.AddWithValue("?", "%" & Trim(검색조건_str검색어) & "%")
                End If
                strSQL = strSQL & ")"
            End If
            strSQL = strSQL & " ORDER BY 견적.견적일자, 견적.견적번호"
            cmd.CommandText = strSQL
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                .RowCount = dt.Rows.Count
                For r As Integer = 0 To dt.Rows.Count - 1
                    ' Columns beyond the shorter of the field list and the sheet are not filled.
                    For c As Integer = 0 To Math.Min(m_열필드.Length, .ColumnCount) - 1
                        If Not dt.Columns.Contains(m_열필드(c)) Then Continue For
                        Dim v As Object = dt.Rows(r)(m_열필드(c))
                        If IsDBNull(v) Then Continue For
                        ' Dates are shown as yyyy-MM-dd text, dropping any time part.
                        If TypeOf v Is Date Then
                            .Cells(r, c).Text = CDate(v).ToString("yyyy-MM-dd")
                        ElseIf c = 0 Or c = 1 Then
                            .Cells(r, c).Value = (Trim(CStr(v)) = "Y")
                        Else
                            .Cells(r, c).Text = Trim(CStr(v))
                        End If
                    Next
                Next
                검색결과_n자료개수 = dt.Rows.Count
            End With

            ' Reached only when the query and the whole grid fill succeed.
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
