''' <summary>
''' Form for screen 2920; its constructor only sets the window title.
''' </summary>
Public Class frm2920
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "2920-다나와 매출관리"
    End Sub
End Class
