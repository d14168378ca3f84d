''' <summary>
''' Form that sets a fixed title and exposes caller ID and error-flag fields.
''' </summary>
Public Class MonthEndClosingForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "3006"
    End Sub
End Class
