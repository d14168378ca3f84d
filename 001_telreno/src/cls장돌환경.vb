''' <summary>
''' Settings of the 장돌 link, made once in Common (g_장돌환경).
''' </summary>
Public Class cls장돌환경

    Private m_str1, m_str2, m_str3 As String

    Public Sub New(ByVal str1 As String, ByVal str2 As String, ByVal str3 As String)
        m_str1 = str1
        m_str2 = str2
        m_str3 = str3
    End Sub

End Class
