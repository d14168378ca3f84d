''' <summary>
''' Windows form whose constructor sets its title and which exposes a public m_b오류발생 flag starting
''' False.
''' </summary>
Public Class Dialog0093Form
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "0093"
    End Sub
End Class
