''' <summary>
''' Bare Windows form whose constructor only sets its caption to 3100.
''' </summary>
Public Class Dialog3100Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "3100"
    End Sub
End Class
