Imports System.Data.Odbc

<Collection("db")>
Public Class DbLayerTests
    <Fact>
    Public Sub CreatesSchemaAndCommitsAWriteThroughTheTransactionCalls()
        TestDb.NewDatabase("t_db")
        DbManager.beginTrans()
        Using cmd As New OdbcCommand("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원명) VALUES (?, ?)", g_odbcConnection, g_odbcTrans)
            cmd.Parameters.AddWithValue("?", "kim")
            cmd.Parameters.AddWithValue("?", "김영희")
            cmd.ExecuteNonQuery()
        End Using
        Assert.True(DbManager.commitTrans())
        Assert.Equal("김영희", TestDb.Scalar("SELECT 직원명 FROM " & cls직원마스터.TBLNAME_직원마스터 & " WHERE 사용자아이디=?", "kim"))
    End Sub

    <Fact>
    Public Sub RolledBackWriteLeavesNothing()
        TestDb.NewDatabase("t_rb")
        DbManager.beginTrans()
        Using cmd As New OdbcCommand("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원명) VALUES (?, ?)", g_odbcConnection, g_odbcTrans)
            cmd.Parameters.AddWithValue("?", "lee")
            cmd.Parameters.AddWithValue("?", "이철수")
            cmd.ExecuteNonQuery()
        End Using
        DbManager.rollbackTrans()
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & cls직원마스터.TBLNAME_직원마스터 & " WHERE 사용자아이디=?", "lee")))
    End Sub
End Class
