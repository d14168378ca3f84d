Imports System.Data.Odbc

''' <summary>
''' Points the ERP at a fresh MariaDB database on this machine (user telreno, see .ci/setup) and
''' builds it with the program's own schema code.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb
    ''' <summary>The database the last test made: the next NewDatabase drops it, and so does the end of the run.</summary>
    Private m_strLast As String

    Public Function NewDatabase(ByVal prefix As String) As String
        If m_strLast Is Nothing Then
            m_strLast = ""
            ' The runner holds the tests in an AppDomain of their own and unloads it at the end of the
            ' run; the test host's exit comes after that, so it can't drop anything.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() DropLast()
        End If
        DropLast()
        Dim name As String = prefix & "_" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Assert.True(cls데이터테이블.createDatabase("test", name))
        m_strLast = name
        g_작업환경.DB명 = name
        Assert.True(DbManager.openDB도소매관리(g_odbcConnection, Now, True))
        g_작업환경.테이블명변경()
        Assert.True(New cls데이터테이블("test").create전체("test"))
        Return name
    End Function

    ''' <summary>
    ''' Connects to the server without a database and drops the one the last test made, and the one
    ''' the program was left on when a test made it through the settings screen (their names begin with t_).
    ''' </summary>
    Private Sub DropLast()
        Dim made() As String = {m_strLast, g_작업환경.DB명}
        g_작업환경.DB종류 = "MYSQL"
        g_작업환경.DB서버 = "127.0.0.1"
        g_작업환경.DB포트 = "3306"
        g_strDBServer = "127.0.0.1"
        g_strDBPort = "3306"
        g_strID = "telreno"
        g_strPWD = "telreno"
        g_작업환경.DB명 = ""
        Assert.True(DbManager.openDB도소매관리(g_odbcConnection, Now, True))
        For Each db As String In made.Distinct()
            If db IsNot Nothing AndAlso db.StartsWith("t_") Then Scalar("DROP DATABASE IF EXISTS `" & db & "`")
        Next
    End Sub

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cmd As New OdbcCommand(sql, g_odbcConnection)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
