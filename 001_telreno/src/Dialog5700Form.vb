''' <summary>
''' Windows form captioned 5700, exposing m_strCallerID and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog5700Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "5700"
    End Sub
End Class
