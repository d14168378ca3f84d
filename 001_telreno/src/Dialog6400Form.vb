''' <summary>
''' Windows form captioned 6400 that exposes only m_b오류발생, which starts False.
''' </summary>
Public Class Dialog6400Form
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "6400"
    End Sub
End Class
