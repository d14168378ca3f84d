Imports System.Data.Odbc

''' <summary>
''' Where the partner master lives and what its columns are called: each field member holds the
''' physical column of that partner field ("" when unmapped), read from the row in use of
''' 거래처마스터_필드정보.
''' </summary>
Public Class cls거래처마스터_필드정보

    Public Shared TBLNAME_거래처마스터_필드정보 As String = "거래처마스터_필드정보"

    Public scrid As String
    Public DB명 As String = ""
    Public DB소유자 As String = ""
    Public 테이블명 As String = ""

    Public 거래처구분 As String = ""
    Public 거래처코드 As String = ""
    Public 거래처명 As String = ""
    Public 주민등록번호 As String = ""
    Public 전화 As String = ""
    Public 긴급전화 As String = ""
    Public 팩스 As String = ""
    Public 우편번호 As String = ""
    Public 주소 As String = ""
    Public 상가명_동 As String = ""
    Public 전자우편 As String = ""
    Public 사용자아이디 As String = ""
    Public 사용자암호 As String = ""
    Public 암호힌트1 As String = ""
    Public 암호힌트2 As String = ""
    Public 메일수신여부 As String = ""
    Public 적립포인트 As String = ""
    Public 고객등급 As String = ""
    Public 고객등급유효시작일자 As String = ""
    Public 고객등급유효종료일자 As String = ""
    Public 상태 As String = ""
    Public 탈퇴일자 As String = ""
    Public 고객담당자 As String = ""
    Public 상호 As String = ""
    Public 사업자번호 As String = ""
    Public 대표자명 As String = ""
    Public 대표자내선번호 As String = ""
    Public 대표자긴급전화 As String = ""
    Public 대표자전자우편 As String = ""
    Public 사업장우편번호 As String = ""
    Public 사업장주소 As String = ""
    Public 사업장상가명_동 As String = ""
    Public 업태 As String = ""
    Public 업종 As String = ""
    Public 담당자명 As String = ""
    Public 담당자내선번호 As String = ""
    Public 담당자긴급전화 As String = ""
    Public 담당자전자우편 As String = ""
    Public 주거래품목 As String = ""
    Public 상품DC율 As String = ""
    Public 홈페이지 As String = ""
    Public 비고 As String = ""
    Public 폐기여부 As String = ""
    Public 등록일자 As String = ""
    Public 등록자 As String = ""
    Public 최종수정일자 As String = ""
    Public 최종수정자 As String = ""
    Public SEQ As String = ""

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' The String member named like a column of the field-info row, or Nothing.
    ''' </summary>
    Private Function getMember(ByVal strName As String) As System.Reflection.FieldInfo
        Dim f As System.Reflection.FieldInfo = Me.GetType().GetField(strName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        If f Is Nothing OrElse f.FieldType IsNot GetType(String) OrElse f.Name = "scrid" Then Return Nothing
        Return f
    End Function

    ''' <summary>
    ''' Reads the row in use (사용여부 'Y') into the members; a column missing from the row leaves
    ''' its member "". False when the row cannot be read.
    ''' </summary>
    Public Function get사용레코드() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT * FROM " & TBLNAME_거래처마스터_필드정보 & " WHERE 사용여부=?"
            cmd.Parameters.AddWithValue("?", "Y")
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                For i As Integer = 0 To dr.FieldCount - 1
                    Dim f As System.Reflection.FieldInfo = getMember(dr.GetName(i))
                    If Not f Is Nothing Then f.SetValue(Me, Trim(cls공통.checknull(dr.GetValue(i), "S")))
                Next
            End If
            dr.Close()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Stores one mapping (the physical column or DB/owner/table name for a field) in the row in
    ''' use and in the member. Names that are not fields of this class change nothing.
    ''' </summary>
    Public Function update필드값(ByVal scrid As String, ByVal str필드명 As String, ByVal str값 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False
        Dim f As System.Reflection.FieldInfo = getMember(Trim(str필드명))

        If f Is Nothing Then Return True

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "UPDATE " & TBLNAME_거래처마스터_필드정보 & " SET " & f.Name & "=? WHERE 사용여부='Y'"
            cmd.Parameters.AddWithValue("?", If(str값, ""))
            cmd.ExecuteNonQuery()
            f.SetValue(Me, If(str값, ""))
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Shows the row in use, one line per field: the mapped value in column 0 and the field name in
    ''' column 1.
    ''' </summary>
    Public Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            spread.ActiveSheet.RowCount = 0
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT * FROM " & TBLNAME_거래처마스터_필드정보 & " WHERE 사용여부='Y'"
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                With spread.ActiveSheet
                    For i As Integer = 0 To dr.FieldCount - 1
                        Dim strName As String = dr.GetName(i)
                        If getMember(strName) Is Nothing Then Continue For
                        .RowCount = .RowCount + 1
                        .Cells(.RowCount - 1, 0).Text = Trim(cls공통.checknull(dr.GetValue(i), "S"))
                        .Cells(.RowCount - 1, 1).Text = strName
                    Next
                End With
            End If
            dr.Close()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' The select list of the partner master under its logical names: "prefix + column AS field"
    ''' for each mapped field and "'' AS field" for an unmapped one.
    ''' </summary>
    Public Function getSelectFields거래처마스터(ByVal strPrefix As String) As String
        Dim strFields As String = ""
        For Each f As System.Reflection.FieldInfo In Me.GetType().GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
            If f.FieldType IsNot GetType(String) Then Continue For
            If Array.IndexOf(New String() {"scrid", "DB명", "DB소유자", "테이블명", "SEQ"}, f.Name) >= 0 Then Continue For
            If strFields <> "" Then strFields = strFields & ", "
            Dim strCol As String = CStr(f.GetValue(Me))
            If strCol <> "" Then
                strFields = strFields & strPrefix & strCol & " AS " & f.Name
            Else
                strFields = strFields & "'' AS " & f.Name
            End If
        Next
        If SEQ <> "" Then strFields = strFields & ", " & strPrefix & SEQ & " AS ID"
        Return strFields
    End Function

End Class
