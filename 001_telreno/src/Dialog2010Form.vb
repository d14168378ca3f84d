''' <summary>
''' Windows form with no controls or fields; its constructor only sets its title text.
''' </summary>
Public Class Dialog2010Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "2010-매입전표 일괄처리"
    End Sub
End Class
