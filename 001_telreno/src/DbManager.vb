Imports System.Data.Odbc

''' <summary>
''' The one shared ODBC connection of the program and its current transaction, the SQL pieces
''' that differ between engines, and the table names that have no class of their own.
''' </summary>
Public Module DbManager

    Public g_odbcConnection As OdbcConnection
    Public g_odbcTrans As OdbcTransaction

    Public g_strDBServer As String = ""
    Public g_strDBPort As String = ""
    Public g_strID As String = ""
    Public g_strPWD As String = ""

    '엔진별 SQL 구성요소 (cls작업환경.getDBConfigETC에서 설정)
    Public DATE_QT As String = "'"
    Public QT As String = "'"
    Public strIF As String = "case when "
    Public strTHEN As String = " then "
    Public strELSE As String = " else "
    Public strEND As String = " end"

    ''' <summary>
    ''' Column types for amounts and quantities in CREATE TABLE, with the trailing comma.
    ''' </summary>
    Public g_strFloat As String = " decimal(20,4) NULL DEFAULT 0,"
    Public g_strFloatQty As String = " decimal(20,4) NULL DEFAULT 0,"
    ''' <summary>
    ''' Table options after the closing parenthesis of CREATE TABLE; set when the connection opens.
    ''' </summary>
    Public g_strCHARSET As String = ""

    Public TBLNAME_견적서 As String = "견적서"
    Public TBLNAME_보조부원장출력 As String = "보조부원장출력"
    Public TBLNAME_어음대장 As String = "어음대장"
    Public TBLNAME_어음대장임시 As String = "어음대장_임시"
    Public TBLNAME_주문서_집계 As String = "주문서2"
    Public TBLNAME_주문서_개별 As String = "주문서"
    Public TBLNAME_주문서_관계 As String = "주문서2_주문서"

    Public Class cls기록종류
        Public Const 추가 As String = "추가"
        Public Const 갱신 As String = "갱신"
    End Class

    Public Class cls작업종류
        Public Const 추가 As String = "추가"
        Public Const 조회 As String = "조회"
        Public Const 수정 As String = "수정"
    End Class

    ''' <summary>
    ''' yyyy-MM-dd texts filled by cls작업환경.set작업일자.
    ''' </summary>
    Public Class cls기준일자종류
        Public Shared 전기1월 As String
        Public Shared 전기12월 As String
        Public Shared 기초 As String
        Public Shared 기초재고 As String
        Public Shared 현재 As String
        Public Shared 현재고 As String

        Public Shared Function get기초일자() As String
            Return DATE_QT & 기초 & DATE_QT
        End Function

        Public Shared Function get현재일자() As String
            Return DATE_QT & 현재 & DATE_QT
        End Function
    End Class

    ''' <summary>
    ''' The ODBC connection string for the engine in g_작업환경.DB종류. An empty DB명 connects to the
    ''' server only (used while the database is still to be created).
    ''' </summary>
    Public Function getConnectionString() As String
        Dim str As String
        Select Case g_작업환경.DB종류
            Case "MYSQL"
                str = "DRIVER=" & cls작업환경.DRIVER_MYSQL & ";SERVER=" & g_strDBServer & ";PORT=" & g_strDBPort
                If g_작업환경.DB명 <> "" Then str &= ";DATABASE=" & g_작업환경.DB명
                ' OPTION=2 counts matched rows in UPDATE, as the code's update-else-insert steps expect, and
                ' the session takes the lenient sql_mode of the MySQL servers the code was written for.
                str &= ";CHARSET=utf8mb4;OPTION=2;INITSTMT=SET SESSION sql_mode='NO_ENGINE_SUBSTITUTION'"
            Case "ORACLE"
                str = "DRIVER=" & cls작업환경.DRIVER_ORACLE & ";SERVER=" & g_strDBServer
            Case "MDB"
                str = "DRIVER=" & cls작업환경.DRIVER_MDB & ";DBQ=" & g_작업환경.DB명
            Case Else
                str = "DRIVER=" & cls작업환경.DRIVER_MSSQL & ";SERVER=" & g_strDBServer
                If g_strDBPort <> "" Then str &= "," & g_strDBPort
                If g_작업환경.DB명 <> "" Then str &= ";DATABASE=" & g_작업환경.DB명
        End Select
        Return str & ";UID=" & g_strID & ";PWD=" & g_strPWD
    End Function

    ''' <summary>
    ''' Opens the main business database into conn (the callers pass g_odbcConnection). An open
    ''' connection is closed first. Returns False when the server can't be reached.
    ''' </summary>
    Public Function openDB도소매관리(ByRef conn As OdbcConnection, ByVal dt작업일자 As Date, ByVal b재연결 As Boolean) As Boolean
        Try
            If b재연결 AndAlso conn IsNot Nothing Then conn.Close()
            g_odbcTrans = Nothing
            conn = New OdbcConnection(getConnectionString())
            conn.Open()
            g_strCHARSET = ""
            ' Tables are euckr; the connection itself talks utf8mb4 (the ODBC driver rejects euckr for
            ' Korean names sent by Mono), and the server converts between the two.
            If g_작업환경.DB종류 = "MYSQL" Then g_strCHARSET = " DEFAULT CHARSET=" & clsCharSet.euckr & " COLLATE=" & clsCollate.euckr
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub closeDB도소매관리()
        If g_odbcConnection Is Nothing Then Exit Sub
        g_odbcTrans = Nothing
        g_odbcConnection.Close()
    End Sub

    ''' <summary>
    ''' The work-status data lives in the main database, so there is no second connection to close.
    ''' </summary>
    Public Sub closeDB작업상태()
    End Sub

    ''' <summary>
    ''' Called after an ODBC error before a retry: reconnects. False ends the retries.
    ''' </summary>
    Public Function checkDB도소매관리(ByVal scrid As String) As Boolean
        Return openDB도소매관리(g_odbcConnection, g_작업환경.작업일자, True)
    End Function

    ''' <summary>
    ''' True when queries can run: the connection is open, or could be opened again.
    ''' </summary>
    Public Function g_canDoQuery(ByVal scrid As String) As Boolean
        If g_odbcConnection IsNot Nothing AndAlso g_odbcConnection.State = ConnectionState.Open Then Return True
        Return checkDB도소매관리(scrid)
    End Function

    Public Sub setodbcCmd(ByRef cmd As OdbcCommand, ByRef dr As OdbcDataReader)
        cmd = g_odbcConnection.CreateCommand
        cmd.Transaction = g_odbcTrans
        dr = Nothing
    End Sub

    ''' <summary>
    ''' Closes the reader and drops the command; Nothing and repeated calls are fine.
    ''' </summary>
    Public Sub resetodbcCmd(ByRef cmd As OdbcCommand, ByRef dr As OdbcDataReader)
        If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        dr = Nothing
        If cmd IsNot Nothing Then cmd.Dispose()
        cmd = Nothing
    End Sub

    ''' <summary>
    ''' Runs one statement with its "?" values in order (Nothing goes as ""). A failure is thrown on as
    ''' an Exception that carries the whole error text.
    ''' </summary>
    Public Function executeSQL(ByVal strSQL As String, ByVal ParamArray values() As Object) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Try
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = strSQL
            For Each value As Object In values
                cmd.Parameters.AddWithValue("?", If(value, ""))
            Next
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return True
    End Function

    ''' <summary>
    ''' Creates strTable with an ID column that numbers itself (AUTO_INCREMENT on MYSQL, IDENTITY
    ''' elsewhere) followed by the given column and constraint texts. Any error, including a failed
    ''' CREATE TABLE, is reported only as False.
    ''' </summary>
    Public Function create테이블(ByVal scrid As String, ByVal strTable As String, ByVal ParamArray str항목() As String) As Boolean
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim bRtn As Boolean = True

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & strTable & "("
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            cmd.CommandText = strSQL & String.Join("", str항목) & ")" & g_strCHARSET
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            bRtn = False
        End Try

        Call resetodbcCmd(cmd, dr)

        Return bRtn
    End Function

    ''' <summary>
    ''' A transaction already under way is kept; commitTrans or rollbackTrans ends it.
    ''' </summary>
    Public Sub beginTrans()
        If g_odbcTrans Is Nothing Then g_odbcTrans = g_odbcConnection.BeginTransaction()
    End Sub

    Public Function commitTrans() As Boolean
        Try
            g_odbcTrans.Commit()
            g_odbcTrans = Nothing
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub rollbackTrans()
        Try
            If g_odbcTrans IsNot Nothing Then g_odbcTrans.Rollback()
        Catch ex As Exception
        End Try
        g_odbcTrans = Nothing
    End Sub

    ''' <summary>
    ''' With a length, cuts the text to that many characters (the column width). Without one, doubles
    ''' the single quotes so the text can sit inside a '...' SQL literal.
    ''' </summary>
    Public Function EStr(ByVal str As String, Optional ByVal nLen As Integer = 0) As String
        If str Is Nothing Then Return ""
        If nLen > 0 Then Return Left(str, nLen)
        Return str.Replace("'", "''")
    End Function

    ' Members of other classes that screens call bare, without an Imports of their class.

    Public Function getConfigString만상폴더(ByVal 변수 As String, ByVal 구분 As String) As String
        Return cls환경설정.getConfigString만상폴더(변수, 구분)
    End Function

    Public Sub setConfigString만상폴더(ByVal 변수 As String, ByVal 값 As String, ByVal 구분 As String)
        cls환경설정.setConfigString만상폴더(변수, 값, 구분)
    End Sub

    Public Function update작업상태(ByVal scrid As String, ByVal str작업내용 As String) As Boolean
        Return cls작업상태.update작업상태(scrid, str작업내용)
    End Function

    Public Function load직원목록(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox) As Object
        Return cls직원마스터.load직원목록(scrid, cb)
    End Function

    Public Function get전표종류명(ByVal 전표종류 As String) As String
        Return cls전표.get전표종류명(전표종류)
    End Function

End Module
