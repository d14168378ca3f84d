''' <summary>
''' Windows form with no controls or fields; its constructor only sets its title text.
''' </summary>
Public Class Dialog3040Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "3040"
    End Sub
End Class
