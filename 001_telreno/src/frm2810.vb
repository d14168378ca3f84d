''' <summary>
''' Form for screen 2810; its constructor only sets the window title.
''' </summary>
Public Class frm2810
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "2810-디어몰 매출관리"
    End Sub
End Class
