Imports System.Data.Odbc

''' <summary>
''' Where the external product categories (상품분류_가져오기) live and what their columns are
''' called, read from the row of 상품분류_필드정보 whose 사용여부 is given.
''' </summary>
Public Class cls상품분류_필드정보_가져오기

    Public Shared TBLNAME_필드정보 As String = "상품분류_필드정보"
    ''' <summary>
    ''' The external category table, qualified by getDBConfig.
    ''' </summary>
    Public Shared TBLNAME_상품분류_가져오기 As String = "상품분류_가져오기"

    Public scrid As String
    Public DB명 As String = ""
    Public DB소유자 As String = ""
    Public 테이블명 As String = ""

    Public 분류코드 As String = ""
    Public 분류명 As String = ""
    Public 분류단계 As String = ""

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
    ''' Reads the row in use (사용여부 str사용여부) into the members; a column missing from the row leaves
    ''' its member "". False when the row cannot be read.
    ''' </summary>
    Public Function read레코드(ByVal str사용여부 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT * FROM " & TBLNAME_필드정보 & " WHERE 사용여부=?"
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
            cmd.CommandText = "UPDATE " & TBLNAME_필드정보 & " SET " & f.Name & "=? WHERE 사용여부='Y'"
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
            cmd.CommandText = "SELECT * FROM " & TBLNAME_필드정보 & " WHERE 사용여부='Y'"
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
    ''' Creates the field-info table of the external product categories. Any error, including a failed CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Shared Function createTable(ByVal scrid As String) As Boolean

        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = True

        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, dr)

            Dim strSQL As String

            strSQL = "CREATE TABLE " & TBLNAME_필드정보 & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사용여부        CHAR(1)      NULL,"
            strSQL = strSQL & "설정ID          VARCHAR(50)  NULL,"
            strSQL = strSQL & "DB명            VARCHAR(255) NULL,"
            strSQL = strSQL & "DB소유자        VARCHAR(64)  NULL,"
            strSQL = strSQL & "테이블명        VARCHAR(64)  NULL,"
            strSQL = strSQL & "분류코드            VARCHAR(64)  NULL,"
            strSQL = strSQL & "분류명             VARCHAR(64)  NULL,"
            strSQL = strSQL & "분류단계            VARCHAR(64)  NULL,"
            strSQL = strSQL & "CONSTRAINT 상품분류_필드정보_U1 UNIQUE (ID)"
            strSQL = strSQL & ")" & DbManager.g_strCHARSET

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bRtn = False
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)

        Return bRtn
    End Function

End Class
