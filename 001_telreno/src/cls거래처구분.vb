' Defines the client-type codes "1", "2" and "3" with their display names. It also creates the
' 거래처구분 table and seeds it with one row per code, using MySQL or IDENTITY syntax depending on
' g_작업환경.DB종류.
Imports System.Data.Odbc

Public Class cls거래처구분
    Public Shared 매입처 As String = "1"
    Public Shared 매출처 As String = "2"
    Public Shared 매입매출처 As String = "3"
    Public Shared TBLNAME_거래처구분 As String = "거래처구분"
    ''' <summary>
    ''' Any code other than the three shared values, including Nothing, returns "".
    ''' </summary>
    Public Shared Function get구분명(ByVal 구분 As String) As String
        Dim ret As String = ""
        Select Case 구분
            Case 매입처
                ret = "매입처"
            Case 매출처
                ret = "매출처"
            Case 매입매출처
                ret = "매입매출처"
        End Select
        Return ret
    End Function
    ''' <summary>
    ''' Any failure, such as the table already existing, returns False without a message and skips
    ''' the remaining inserts.
    ''' </summary>
    Public Shared Function create거래처구분(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True

        Dim ins1 As String = "'1','매입처','N'"
        Dim ins2 As String = "'2','매출처','N'"
        Dim ins3 As String = "'3','매입매출처','N'"
        Dim rs As OdbcDataReader = Nothing
        Dim rsCmd As OdbcCommand = Nothing
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            setodbcCmd(rsCmd, rs)
            '1. creation
            Dim sqlstr As String

            sqlstr = "CREATE TABLE " & TBLNAME_거래처구분 & "("
            ' Only the exact text "MYSQL" selects AUTO_INCREMENT; every other DB종류 gets
            ' IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            sqlstr = sqlstr & "거래처구분   VARCHAR(1) NULL,"
            sqlstr = sqlstr & "거래처구분명 VARCHAR(32) NULL,"
            sqlstr = sqlstr & "폐기여부     VARCHAR(1) NULL DEFAULT 'N',"
            sqlstr = sqlstr & "CONSTRAINT 거래처구분_U1 UNIQUE (ID) )"
            ' g_strCHARSET is appended after the closing parenthesis, as table options.
            sqlstr = sqlstr & g_strCHARSET
            rsCmd.CommandText = sqlstr
            rsCmd.ExecuteNonQuery()

            '2. initialization
            sqlstr = "INSERT INTO " & TBLNAME_거래처구분 & "(거래처구분, " &
                      "거래처구분명,폐기여부)" & "VALUES("
            ' The seed codes are literals that must match the shared 매입처, 매출처 and 매입매출처 values,
            ' since get구분명 compares against those.
            rsCmd.CommandText = sqlstr & ins1 & ")"
            rsCmd.ExecuteNonQuery()
            rsCmd.CommandText = sqlstr & ins2 & ")"
            rsCmd.ExecuteNonQuery()
            rsCmd.CommandText = sqlstr & ins3 & ")"
            rsCmd.ExecuteNonQuery()

            ' The reader is opened and closed without reading, so any rows it returns are
            ' discarded.
            sqlstr = "SELECT * FROM " & TBLNAME_거래처구분
            rsCmd.CommandText = sqlstr
            rs = rsCmd.ExecuteReader
            rs.Close()
        Catch expt As Exception
            ret = False
        End Try
        resetodbcCmd(rsCmd, rs)
        Return ret
    End Function
End Class
