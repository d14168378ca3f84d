''' <summary>
''' Windows form captioned 8002 that exposes only m_b오류발생, which starts False.
''' </summary>
Public Class Dialog8002Form
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "8002"
    End Sub
End Class
