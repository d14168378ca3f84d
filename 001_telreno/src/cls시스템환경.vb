Imports Microsoft.Win32

''' <summary>
''' The TCP port of the local MSDE instance, kept in the instance's SuperSocketNetLib\Tcp
''' registry key (TcpPort).
''' </summary>
Public Class cls시스템환경

    Private Shared Function getTcpKeyName() As String
        Return "SOFTWARE\Microsoft\Microsoft SQL Server\" & MSDE기본인스턴스() & "\MSSQLServer\SuperSocketNetLib\Tcp"
    End Function

    ''' <summary>
    ''' The port, or "" when the instance or its key is not there.
    ''' </summary>
    Public Shared Function getMSDEPort() As String
        Try
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(getTcpKeyName())
                If key Is Nothing Then Return ""
                Return CStr(key.GetValue("TcpPort", ""))
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the new port; the instance uses it after its service restarts.
    ''' </summary>
    Public Shared Function changeMSDEPort(ByVal str포트 As String) As Boolean
        Try
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(getTcpKeyName(), True)
                If key Is Nothing Then Return False
                key.SetValue("TcpPort", str포트)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
