''' <summary>
''' Bare Windows form whose constructor only sets its caption to 4400.
''' </summary>
Public Class Dialog4400Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "4400"
    End Sub
End Class
