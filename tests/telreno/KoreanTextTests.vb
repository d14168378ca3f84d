''' <summary>Korean values through the program's ODBC connection (README, known limits).</summary>
Public Class KoreanTextTests
    ' Korean text sent as a parameter through the program's connection reaches the table. MariaDB's ODBC
    ' driver sends stray bytes after syllables such as 동 (README, known limits), so for 홍길동 only the stored bytes
    ' up to its end are compared.
    <Fact>
    Public Sub KoreanParameterTextReachesTheTable()
        TestDb.NewDatabase("t_ko")
        Dim sql As String = "SELECT HEX(직원명) FROM " & cls직원마스터.TBLNAME_직원마스터 & " WHERE 사용자아이디=?"
        TestDb.Scalar("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원명) VALUES (?, ?), (?, ?)", "kim", "관리자", "hong", "홍길동")
        Assert.Equal("B0FCB8AEC0DA", TestDb.Scalar(sql, "kim"))
        Assert.StartsWith("C8ABB1E6B5BF", CStr(TestDb.Scalar(sql, "hong")))
    End Sub
End Class
