''' <summary>
''' Form captioned 4330 exposing m_strCallerID, m_str전표종류 and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog4330Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public m_str전표종류 As String

    Public Sub New()
        Me.Text = "4330"
    End Sub
End Class
