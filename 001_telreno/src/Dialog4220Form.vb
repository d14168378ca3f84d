''' <summary>
''' Windows form captioned 4220, exposing m_strCallerID and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog4220Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "4220"
    End Sub
End Class
