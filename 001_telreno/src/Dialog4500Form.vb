''' <summary>
''' Bare Windows form whose constructor only sets its caption to 4500.
''' </summary>
Public Class Dialog4500Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "4500"
    End Sub
End Class
