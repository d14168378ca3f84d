''' <summary>
''' Form for screen 2910; its constructor only sets the window title.
''' </summary>
Public Class frm2910
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "2910-G마켓 매출관리"
    End Sub
End Class
