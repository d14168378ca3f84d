Imports System.Data.Odbc

''' <summary>
''' Points the ERP at a fresh MariaDB database on this machine (user telreno, see .ci/setup) and
''' builds it with the program's own schema code.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDb
    Public Function NewDatabase(ByVal prefix As String) As String
        Dim name As String = prefix & "_" & Guid.NewGuid.ToString("N").Substring(0, 8)
        g_작업환경.DB종류 = "MYSQL"
        g_작업환경.DB서버 = "127.0.0.1"
        g_작업환경.DB포트 = "3306"
        g_strDBServer = "127.0.0.1"
        g_strDBPort = "3306"
        g_strID = "telreno"
        g_strPWD = "telreno"
        g_작업환경.DB명 = ""
        Assert.True(DbManager.openDB도소매관리(g_odbcConnection, Now, True))
        Assert.True(cls데이터테이블.createDatabase("test", name))
        g_작업환경.DB명 = name
        Assert.True(DbManager.openDB도소매관리(g_odbcConnection, Now, True))
        g_작업환경.테이블명변경()
        Assert.True(New cls데이터테이블("test").create전체("test"))
        Return name
    End Function

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cmd As New OdbcCommand(sql, g_odbcConnection)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
