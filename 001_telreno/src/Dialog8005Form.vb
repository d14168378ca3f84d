''' <summary>
''' Bare Windows form whose constructor only sets its caption to 8005.
''' </summary>
Public Class Dialog8005Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "8005"
    End Sub
End Class
