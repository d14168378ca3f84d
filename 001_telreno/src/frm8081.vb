''' <summary>
''' Form for screen 8081; it keeps the caller's screen id and sets only its title.
''' </summary>
Public Class frm8081
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String

    Public Sub New()
        Me.Text = "8081"
    End Sub
End Class
