''' <summary>
''' Windows form with no controls or fields; its constructor only sets its title text.
''' </summary>
Public Class Dialog2020Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "2020-매출전표 일괄처리"
    End Sub
End Class
