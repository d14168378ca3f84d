''' <summary>
''' Where the partner master lives and what its columns are called: each field member holds the
''' physical column of that partner field ("" when unmapped), read from the row in use of
''' 거래처마스터_필드정보.
''' </summary>
Public Class cls거래처마스터_필드정보
    Inherits cls필드정보

    Public Shared TBLNAME_거래처마스터_필드정보 As String = "거래처마스터_필드정보"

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

    Protected Overrides Function get필드정보테이블명() As String
        Return TBLNAME_거래처마스터_필드정보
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
