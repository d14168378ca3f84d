Imports System.Data.Odbc

''' <summary>
''' What the field-info classes share: the row of their field-info table (named by each class in
''' get필드정보테이블명) is read into, stored from and shown from the public String members named
''' like its columns.
''' </summary>
Public MustInherit Class cls필드정보

    Public scrid As String
    Public DB명 As String = ""
    Public DB소유자 As String = ""
    Public 테이블명 As String = ""

    ''' <summary>
    ''' The field-info table of the class.
    ''' </summary>
    Protected MustOverride Function get필드정보테이블명() As String

    ''' <summary>
    ''' The String member named like a column of the field-info row, or Nothing.
    ''' </summary>
    Private Function getMember(ByVal strName As String) As System.Reflection.FieldInfo
        Dim f As System.Reflection.FieldInfo = Me.GetType().GetField(strName, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        If f Is Nothing OrElse f.FieldType IsNot GetType(String) OrElse f.Name = "scrid" Then Return Nothing
        Return f
    End Function

    ''' <summary>
    ''' Reads the row in use (사용여부 'Y') into the members.
    ''' </summary>
    Public Function get사용레코드() As Boolean
        Return read레코드("Y")
    End Function

    ''' <summary>
    ''' Reads the row in use (사용여부 str사용여부) into the members; a column missing from the row leaves
    ''' its member "". False when the row cannot be read.
    ''' </summary>
    Public Function read레코드(ByVal str사용여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT * FROM " & get필드정보테이블명() & " WHERE 사용여부=?"
            cmd.Parameters.AddWithValue("?", If(str사용여부, ""))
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
            cmd.CommandText = "UPDATE " & get필드정보테이블명() & " SET " & f.Name & "=? WHERE 사용여부='Y'"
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
            cmd.CommandText = "SELECT * FROM " & get필드정보테이블명() & " WHERE 사용여부='Y'"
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
