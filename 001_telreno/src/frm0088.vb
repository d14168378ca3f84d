''' <summary>
''' Form for screen 0088; its constructor only sets the window title.
''' </summary>
Public Class frm0088
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "0088-우편번호"
    End Sub
End Class
