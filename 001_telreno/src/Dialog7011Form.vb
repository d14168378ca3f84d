''' <summary>
''' Windows form captioned 7011 that exposes only m_b오류발생, which starts False.
''' </summary>
Public Class Dialog7011Form
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "7011"
    End Sub
End Class
