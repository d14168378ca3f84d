Option Strict Off
Option Explicit On
Imports System.IO

'******************************************************************************************
' Name: cls환경설정 (업데이트 프로그램)
' Desc: 만상이 설치된 폴더는 업데이트 프로그램의 폴더(telreno.exe가 있는 곳)이다.
'       업데이트 서버와 마지막 업데이트 버전은 그 폴더의 quamenex.ini (키=값 한 줄씩)에 둔다.
'******************************************************************************************
Public Class cls환경설정
    ''' <summary>
    ''' Builds the settings path from the start-up folder alone, so the settings are read from and
    ''' written to the folder of the running program, whatever the current directory is.
    ''' </summary>
    Private Shared Function getIniFile() As String
        Return Path.Combine(Application.StartupPath, "quamenex.ini")
    End Function

    ''' <summary>
    ''' Returns the start-up folder only when telreno.exe sits in it; otherwise it returns an empty
    ''' string, which callers can test to learn that the program isn't installed there.
    ''' </summary>
    Public Shared Function getInstalledPath() As String
        If File.Exists(Path.Combine(Application.StartupPath, "telreno.exe")) Then Return Application.StartupPath
        Return ""
    End Function

    Public Shared Function getUpdateServer() As String
        Return getValue("UpdateServer")
    End Function
    Public Shared Sub setUpdateServer(ByVal strServer As String)
        setValue("UpdateServer", strServer)
    End Sub

    Public Shared Function getLastUpdateVersion() As String
        Return getValue("LastUpdateVersion")
    End Function
    Public Shared Sub setLastUpdateVersion(ByVal strVersion As String)
        setValue("LastUpdateVersion", strVersion)
    End Sub

    ''' <summary>
    ''' Reads the whole file on each call and returns everything after the first "key=" of the first
    ''' line that begins with it, so a value may itself contain "=". A missing file or key gives an
    ''' empty string. A line with spaces before the key or before the "=" doesn't match.
    ''' </summary>
    Private Shared Function getValue(ByVal strKey As String) As String
        If File.Exists(getIniFile()) Then
            For Each s As String In File.ReadAllLines(getIniFile())
                If s.StartsWith(strKey + "=") Then Return s.Substring(strKey.Length + 1)
            Next
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Rewrites the whole file. Other lines keep their order, every old line for the key is
    ''' dropped, and the new pair goes last. For example, lines A=1 and B=2 set with A=3 become B=2
    ''' then A=3.
    ''' </summary>
    Private Shared Sub setValue(ByVal strKey As String, ByVal strValue As String)
        Dim list As New ArrayList
        If File.Exists(getIniFile()) Then
            For Each s As String In File.ReadAllLines(getIniFile())
                If Not s.StartsWith(strKey + "=") Then list.Add(s)
            Next
        End If
        list.Add(strKey + "=" + strValue)
        File.WriteAllLines(getIniFile(), CType(list.ToArray(GetType(String)), String()))
    End Sub
End Class
