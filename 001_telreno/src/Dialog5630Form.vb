''' <summary>
''' Windows form captioned 5630, exposing m_strCallerID and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog5630Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "5630"
    End Sub
End Class
