Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

'******************************************************************************************
' Stand-in for the update server (a licence server too) that quamenex's clsUpdate talks to on TCP 1500.
' It serves the files of one folder with a version string and a summary text, speaks the protocol
' of COMM.vb in clsPacket's framing, and refuses every RQCHKANO (auth-number check). Loopback only.
' Command line: UpdateServer.exe folder version summary [port]
'******************************************************************************************
Public Class UpdateServer
    Private Const CHUNK_SIZE As Integer = 32768
    Private m_strFolder, m_strVersion, m_strSummary As String
    Private m_listener As TcpListener
    Public m_log As New ArrayList     ' 받은 요청 (명령 이름), 접속마다 "CONNECT"

    Public Shared Sub Main(ByVal args() As String)
        If args.Length < 3 Then
            Console.WriteLine("usage: UpdateServer.exe folder version summary [port]")
            Environment.Exit(1)
        End If
        Dim srv As New UpdateServer(args(0), args(1), args(2), If(args.Length > 3, CInt(args(3)), 1500))
        Console.WriteLine("update server on " & srv.m_listener.LocalEndpoint.ToString() & " serving " & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub New(ByVal strFolder As String, ByVal strVersion As String, ByVal strSummary As String, Optional ByVal nPort As Integer = 1500)
        m_strFolder = strFolder
        m_strVersion = strVersion
        m_strSummary = strSummary
        m_listener = New TcpListener(IPAddress.Loopback, nPort)
        m_listener.Start()
        Dim t As New Thread(AddressOf acceptLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        m_listener.Stop()
    End Sub

    Private Sub acceptLoop()
        Try
            Do
                Dim c As TcpClient = m_listener.AcceptTcpClient()
                Dim t As New Thread(AddressOf serve)
                t.IsBackground = True
                t.Start(c)
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    Private Sub log(ByVal s As String)
        SyncLock m_log
            m_log.Add(s)
        End SyncLock
        Console.WriteLine(s)
    End Sub

    Private Sub serve(ByVal c As TcpClient)
        Dim fs As FileStream = Nothing
        log("CONNECT")
        Try
            Dim ns As NetworkStream = c.GetStream()
            Dim r As New BinaryReader(ns)
            Do
                Dim n As Integer = clsPacket.getLength(r.ReadBytes(4))
                If n < 0 Then Exit Do
                Dim p As clsPacket = clsPacket.fromBytes(r.ReadBytes(n))
                log(p.m_cmd.ToString() & IIf(p.m_subCmd <> SUBCMD_CODE.NULL_CODE, " " & p.m_subCmd.ToString(), ""))
                Dim res As RESULT_CODE = RESULT_CODE.OK_CODE
                Dim data() As Byte = Nothing
                Select Case p.m_cmd
                    Case CommandSequence.RQLOGOUT
                        Exit Do
                    Case CommandSequence.RQLOGIN
                    Case CommandSequence.RQVERINFO
                        data = clsPacket.makeData(m_strVersion, m_strSummary)
                    Case CommandSequence.RQGETFLIST
                        Dim ms As New MemoryStream
                        Dim w As New BinaryWriter(ms)
                        Dim files() As String = Directory.GetFiles(m_strFolder)
                        w.Write(files.Length)
                        For Each f As String In files
                            w.Write(Path.GetFileName(f))
                            w.Write(New FileInfo(f).Length)
                            w.Write(File.GetLastWriteTimeUtc(f).Ticks)
                        Next
                        data = ms.ToArray()
                    Case CommandSequence.RQGETFILE
                        Select Case p.m_subCmd
                            Case SUBCMD_CODE.START_CODE
                                Dim strFile As String = Path.Combine(m_strFolder, Path.GetFileName(p.getReader().ReadString()))
                                If File.Exists(strFile) Then
                                    fs = File.OpenRead(strFile)
                                    data = clsPacket.makeData(fs.Length)
                                Else
                                    res = RESULT_CODE.INVALID_CODE
                                End If
                            Case SUBCMD_CODE.GET_CODE, SUBCMD_CODE.NEXT_CODE
                                If fs Is Nothing Then
                                    res = RESULT_CODE.INVALID_CODE
                                Else
                                    Dim buf(CHUNK_SIZE - 1) As Byte
                                    ReDim Preserve buf(fs.Read(buf, 0, CHUNK_SIZE) - 1)
                                    data = buf
                                    res = IIf(fs.Position >= fs.Length, RESULT_CODE.DONE_CODE, RESULT_CODE.CONT_CODE)
                                End If
                            Case Else
                                If Not fs Is Nothing Then fs.Close()
                                fs = Nothing
                        End Select
                    Case CommandSequence.RQCHKANO
                        res = RESULT_CODE.REFUSE_CODE
                    Case Else
                        res = RESULT_CODE.INVALID_CODE
                End Select
                Dim b() As Byte = New clsPacket(p.m_cmd + 1, p.m_subCmd, res, data).toBytes()
                ns.Write(b, 0, b.Length)
            Loop
        Catch ex As Exception
            log("DISCONNECT " & ex.GetType().Name)
        End Try
        If Not fs Is Nothing Then fs.Close()
        c.Close()
    End Sub
End Class
