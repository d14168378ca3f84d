Imports System.Data.Odbc

''' <summary>
''' The work and error log (table 작업이벤트). 이벤트종류 "1" is a work record, "4" an error.
''' </summary>
Public Class cls작업이벤트
    Public Shared TBLNAME_작업이벤트 As String = "작업이벤트"

    ''' <summary>
    ''' Adds one log row. A failure is not shown, since the error dialog itself writes here.
    ''' </summary>
    Public Shared Function write레코드(ByVal scrid As String, ByVal str사용자아이디 As String, ByVal str내용 As String,
                                     ByVal str제목 As String, ByVal str이벤트종류 As String, ByVal n오류번호 As Integer) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "INSERT INTO " & TBLNAME_작업이벤트 &
                              " (등록일시, 화면ID, 사용자아이디, 내용, 제목, 이벤트종류, 오류번호, 컴퓨터명, IP주소) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)"
            cmd.Parameters.AddWithValue("등록일시", Now)
            cmd.Parameters.AddWithValue("화면ID", EStr(CStr(checknull(scrid, "S")), 64))
            cmd.Parameters.AddWithValue("사용자아이디", CStr(checknull(str사용자아이디, "S")))
            cmd.Parameters.AddWithValue("내용", EStr(CStr(checknull(str내용, "S")), 4000))
            cmd.Parameters.AddWithValue("제목", EStr(CStr(checknull(str제목, "S")), 255))
            cmd.Parameters.AddWithValue("이벤트종류", str이벤트종류)
            cmd.Parameters.AddWithValue("오류번호", n오류번호)
            cmd.Parameters.AddWithValue("컴퓨터명", Environment.MachineName)
            cmd.Parameters.AddWithValue("IP주소", cls작업상태.getIP주소())
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function
End Class
