''' <summary>
''' Form captioned 5210 exposing m_strCallerID, m_str검색어 and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog5210Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public m_str검색어 As String

    Public Sub New()
        Me.Text = "5210"
    End Sub
End Class
