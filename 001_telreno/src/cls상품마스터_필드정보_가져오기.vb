Imports System.Data.Odbc

''' <summary>
''' The same mapping as cls상품마스터_필드정보 for the external product table products are
''' fetched from (상품마스터_필드정보_가져오기).
''' </summary>
Public Class cls상품마스터_필드정보_가져오기



    Public scrid As String
    Public DB명 As String = ""
    Public DB소유자 As String = ""
    Public 테이블명 As String = ""

    Public 상품분류코드 As String = ""
    Public 상품코드 As String = ""
    Public 상품제조사 As String = ""
    Public 상품모델명 As String = ""
    Public 상품명 As String = ""
    Public 상품규격 As String = ""
    Public 상품단위 As String = ""
    Public 상품설명 As String = ""
    Public 상품검색키워드 As String = ""
    Public 상품매입가격 As String = ""
    Public 상품도매출가격 As String = ""
    Public 상품소매출가격 As String = ""
    Public 상품기초재고 As String = ""
    Public 상품참고링크 As String = ""
    Public 상품제조사상품링크 As String = ""
    Public 상품제조사링크 As String = ""
    Public 상품매출계정코드 As String = ""
    Public 상품카드부가율 As String = ""
    Public 상품등록자 As String = ""
    Public 상품등록일자 As String = ""
    Public 상품최종수정자 As String = ""
    Public 상품최종수정일자 As String = ""
    Public 상품단종여부 As String = ""
    Public 상품단종일자 As String = ""
    Public 상품단종자 As String = ""
    Public 상품폐기여부 As String = ""
    Public 상품최대주문허용수량 As String = ""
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
            cmd.CommandText = "SELECT * FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 & " WHERE 사용여부=?"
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
            cmd.CommandText = "UPDATE " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 & " SET " & f.Name & "=? WHERE 사용여부='Y'"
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
            cmd.CommandText = "SELECT * FROM " & cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 & " WHERE 사용여부='Y'"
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

End Class
