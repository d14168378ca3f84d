''' <summary>
''' Holds the display names for client types. get구분명 maps the codes shared by cls거래처구분 to these
''' strings and returns "" for any other code. New only stores an optional screen id.
''' </summary>
Public Class cls거래처구분명
    Public scrid As String
    Public Shared 매입처 As String = "매입처"
    Public Shared 매출처 As String = "매출처"
    Public Shared 매입매출처 As String = "매입매출처"
    Public Sub New(Optional ByVal scr_id As String = "")
        Me.scrid = scr_id
    End Sub
    Public Shared Function get구분명(ByVal str거래처구분 As String) As String
        Dim ret As String = ""
        Select Case str거래처구분
            Case cls거래처구분.매입처
                ret = 매입처
            Case cls거래처구분.매출처
                ret = 매출처
            Case cls거래처구분.매입매출처
                ret = 매입매출처
        End Select
        Return ret
    End Function
End Class
