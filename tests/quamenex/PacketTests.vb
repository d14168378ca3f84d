Option Strict Off
Imports System.IO

Public Class PacketTests
    <Fact>
    Public Sub Packet_RoundTrip_KeepsCommandCodesAndData()
        Dim p As New clsPacket(CommandSequence.RSGETFILE, SUBCMD_CODE.NEXT_CODE, RESULT_CODE.DONE_CODE, clsPacket.makeData("가.dll", 123L))
        Dim b() As Byte = p.toBytes()
        Dim n As Integer = clsPacket.getLength(b)
        Assert.Equal(b.Length - 4, n)
        Dim body(n - 1) As Byte
        Array.Copy(b, 4, body, 0, n)
        Dim q As clsPacket = clsPacket.fromBytes(body)
        Assert.Equal(CommandSequence.RSGETFILE, q.m_cmd)
        Assert.Equal(SUBCMD_CODE.NEXT_CODE, q.m_subCmd)
        Assert.Equal(RESULT_CODE.DONE_CODE, q.m_result)
        Dim r As BinaryReader = q.getReader()
        Assert.Equal("가.dll", r.ReadString())
        Assert.Equal(123L, r.ReadInt64())
    End Sub

    ' A peer that is not an update server (here an HTTP answer) gives a length outside the rule: refused,
    ' not read as a huge packet.
    <Fact>
    Public Sub Length_OutsideRule_IsRefused()
        Assert.Equal(-1, clsPacket.getLength(Text.Encoding.ASCII.GetBytes("HTTP")))
        Assert.Equal(-1, clsPacket.getLength(BitConverter.GetBytes(3)))
    End Sub
End Class
