Imports System.Data.SqlClient
Imports System.IO

''' <summary>
''' Database file tools of the settings screen for a local MSDE (SQL Server) instance: check,
''' attach, detach and rename the database's files, restore a backup, and check that a table exists.
''' The file tools work through the instance's master database with System.Data.SqlClient.
''' </summary>
Public Class cls자료관리

    Public scrid As String

    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' The data folder of the local MSDE instance, where its .mdf/.ldf files live.
    ''' </summary>
    Private Shared Function getDataFolder() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), _
                            "Microsoft SQL Server\MSSQL$" & MSDE기본인스턴스() & "\Data")
    End Function

    Private Shared Function getMdf(ByVal strDB명 As String) As String
        Return Path.Combine(getDataFolder(), strDB명 & ".mdf")
    End Function

    Private Shared Function getLdf(ByVal strDB명 As String) As String
        Return Path.Combine(getDataFolder(), strDB명 & "_log.ldf")
    End Function

    ''' <summary>
    ''' Runs one statement against master of the configured server.
    ''' </summary>
    Private Shared Sub executeMaster(ByVal strSQL As String, ByVal ParamArray values() As Object)
        Dim strServer As String = g_작업환경.DB서버
        If Trim(g_작업환경.DB포트) <> "" Then strServer = strServer & "," & Trim(g_작업환경.DB포트)
        Using conn As New SqlConnection("Server=" & strServer & ";Database=master;User Id=" & g_작업환경.DB_UID & ";Password=" & g_작업환경.DB_PWD)
            conn.Open()
            Using cmd As SqlCommand = conn.CreateCommand()
                cmd.CommandText = strSQL
                cmd.CommandTimeout = 0
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Shared Function exist만상DB파일(ByVal strDB명 As String) As Boolean
        Return File.Exists(getMdf(strDB명))
    End Function

    ''' <summary>
    ''' Attaches the database's existing files to the local instance.
    ''' </summary>
    Public Shared Function attach만상DB파일(ByVal strDB명 As String) As Boolean
        Try
            executeMaster("EXEC sp_attach_db @dbname=@p0, @filename1=@p1, @filename2=@p2", strDB명, getMdf(strDB명), getLdf(strDB명))
            Return True
        Catch ex As Exception
            disErrMsg("", "DB파일을 연결하지 못하였습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the connections and detaches the database from the local instance; its files stay.
    ''' </summary>
    Public Shared Function detach만상DB파일(ByVal strDB명 As String) As Boolean
        Try
            DbManager.closeDB도소매관리()
            DbManager.closeDB작업상태()
            executeMaster("EXEC sp_detach_db @dbname=@p0", strDB명)
            Return True
        Catch ex As Exception
            disErrMsg("", "DB파일을 분리하지 못하였습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Renames the detached files by appending the current time, so a new database of the same name
    ''' can be created.
    ''' </summary>
    Public Shared Function rename만상DB파일(ByVal strDB명 As String) As Boolean
        Try
            Dim strSuffix As String = "_" & DateTime.Now.ToString("yyyyMMddHHmmss")
            File.Move(getMdf(strDB명), Path.Combine(getDataFolder(), strDB명 & strSuffix & ".mdf"))
            If File.Exists(getLdf(strDB명)) Then
                File.Move(getLdf(strDB명), Path.Combine(getDataFolder(), strDB명 & strSuffix & "_log.ldf"))
            End If
            Return True
        Catch ex As Exception
            disErrMsg("", "DB파일명을 변경하지 못하였습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the database with the backup file. The connections are closed first.
    ''' </summary>
    Public Function restore(ByVal strFilename As String) As Boolean
        Try
            DbManager.closeDB도소매관리()
            DbManager.closeDB작업상태()
            executeMaster("RESTORE DATABASE [" & g_작업환경.DB명 & "] FROM DISK=@p0 WITH REPLACE", strFilename)
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "자료를 복원하지 못하였습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when the (qualified) table can be read on the current connection.
    ''' </summary>
    Public Shared Function existTable(ByVal strTable As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim bRtn As Boolean = False
        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT COUNT(*) FROM " & strTable & " WHERE 1=0"
            cmd.ExecuteScalar()
            bRtn = True
        Catch ex As Exception
            bRtn = False
        End Try
        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
