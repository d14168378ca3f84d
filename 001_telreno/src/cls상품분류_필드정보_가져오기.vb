Imports System.Data.Odbc

''' <summary>
''' Where the external product categories (상품분류_가져오기) live and what their columns are
''' called, read from the row of 상품분류_필드정보 whose 사용여부 is given.
''' </summary>
Public Class cls상품분류_필드정보_가져오기
    Inherits cls필드정보

    Public Shared TBLNAME_필드정보 As String = "상품분류_필드정보"
    ''' <summary>
    ''' The external category table, qualified by getDBConfig.
    ''' </summary>
    Public Shared TBLNAME_상품분류_가져오기 As String = "상품분류_가져오기"

    Public 분류코드 As String = ""
    Public 분류명 As String = ""
    Public 분류단계 As String = ""

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    Protected Overrides Function get필드정보테이블명() As String
        Return TBLNAME_필드정보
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
