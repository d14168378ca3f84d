Imports System.Data.Odbc

''' <summary>
''' What each computer is doing now (table 작업상태: one row per 컴퓨터명).
''' </summary>
Public Class cls작업상태
    Public Shared TBLNAME_작업상태 As String = "작업상태"

    ''' <summary>
    ''' The first IPv4 address of this computer.
    ''' </summary>
    Public Shared Function getIP주소() As String
        Try
            For Each ip As Net.IPAddress In Net.Dns.GetHostAddresses(Net.Dns.GetHostName())
                If ip.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then Return ip.ToString()
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Records the screen and the work of this computer. A failure is not shown: the status is
    ''' only for display on the main window.
    ''' </summary>
    Public Shared Function update작업상태(ByVal scrid As String, ByVal str작업내용 As String) As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "UPDATE " & TBLNAME_작업상태 & " SET IP주소=?, 사용자아이디=?, 화면ID=?, 작업내용=?, 작업일시=?, 접속일시=? WHERE 컴퓨터명=?"
            cmd.Parameters.AddWithValue("IP주소", getIP주소())
            cmd.Parameters.AddWithValue("사용자아이디", CStr(checknull(g_작업환경.작업자아이디, "S")))
            cmd.Parameters.AddWithValue("화면ID", CStr(checknull(scrid, "S")))
            cmd.Parameters.AddWithValue("작업내용", EStr(CStr(checknull(str작업내용, "S")), 1024))
            cmd.Parameters.AddWithValue("작업일시", Now)
            cmd.Parameters.AddWithValue("접속일시", If(g_작업환경.로그인일시 = Date.MinValue, Now, g_작업환경.로그인일시))
            cmd.Parameters.AddWithValue("컴퓨터명", Environment.MachineName)
            If cmd.ExecuteNonQuery() = 0 Then
                cmd.CommandText = "INSERT INTO " & TBLNAME_작업상태 & " (IP주소, 사용자아이디, 화면ID, 작업내용, 작업일시, 접속일시, 컴퓨터명) VALUES (?, ?, ?, ?, ?, ?, ?)"
                cmd.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function
End Class
