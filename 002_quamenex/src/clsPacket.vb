Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Threading

'******************************************************************************************
' Name: clsPacket
' Desc: 업데이트 서버와 주고받는 패킷 하나와, 업데이트 세션 전체가 함께 쓰는 상태(오류, 종료, 대기 핸들)
'       패킷 = [뒤따르는 길이 Int32][명령 CommandSequence Int32][SUBCMD_CODE Byte][RESULT_CODE Byte][자료]
'       (정수는 little-endian, 문자열은 BinaryWriter 형식의 UTF-8)
'******************************************************************************************
Public Class clsPacket
    Public Shared m_bUpdateError As Boolean = False     ' 세션 오류 (connect가 새로 시작할 때 지운다)
    Public Shared m_bClosing As Boolean = False         ' 폼이 닫히는 중
    Public Shared m_bGetFileError As Boolean = False    ' 파일 받기 실패
    Public Shared m_bWaitGetFile As Boolean = False     ' 파일을 받는 중
    Public Shared m_strUpdateContents As String = ""    ' 서버가 보낸 업데이트 요약 내용
    Public Shared m_connectDone As New ManualResetEvent(False)
    Public Shared m_sndDone As New ManualResetEvent(False)
    Public Shared m_rcvDone As New ManualResetEvent(False)

    Public Const HEADER_SIZE As Integer = 6             ' 명령 + SUBCMD + RESULT
    Public Const MAX_SIZE As Integer = 1048576          ' 한 패킷의 최대 자료 크기

    Public m_cmd As CommandSequence
    Public m_subCmd As SUBCMD_CODE
    Public m_result As RESULT_CODE
    Public m_data() As Byte

    Public Sub New(ByVal cmd As CommandSequence, ByVal subCmd As SUBCMD_CODE, ByVal result As RESULT_CODE, Optional ByVal data() As Byte = Nothing)
        m_cmd = cmd
        m_subCmd = subCmd
        m_result = result
        If data Is Nothing Then data = New Byte() {}
        m_data = data
    End Sub

    Public Function toBytes() As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        w.Write(HEADER_SIZE + m_data.Length)
        w.Write(CInt(m_cmd))
        w.Write(CByte(m_subCmd))
        w.Write(CByte(m_result))
        w.Write(m_data)
        Return ms.ToArray()
    End Function

    ' 길이 머리 4바이트에서 뒤따르는 길이를 읽는다. 규칙에 맞지 않으면 -1
    Public Shared Function getLength(ByVal head() As Byte) As Integer
        Dim n As Integer = BitConverter.ToInt32(head, 0)
        If n < HEADER_SIZE Or n > HEADER_SIZE + MAX_SIZE Then Return -1
        Return n
    End Function

    ' 길이 머리 뒤의 몸체로 패킷을 만든다
    Public Shared Function fromBytes(ByVal body() As Byte) As clsPacket
        Dim r As New BinaryReader(New MemoryStream(body))
        Return New clsPacket(CType(r.ReadInt32(), CommandSequence), r.ReadByte(), r.ReadByte(), r.ReadBytes(body.Length - HEADER_SIZE))
    End Function

    ' 자료 만들기: String, Integer, Long 값을 차례로 쓴다
    Public Shared Function makeData(ByVal ParamArray values() As Object) As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        For Each v As Object In values
            w.Write(v)
        Next
        Return ms.ToArray()
    End Function

    Public Function getReader() As BinaryReader
        Return New BinaryReader(New MemoryStream(m_data))
    End Function
End Class
