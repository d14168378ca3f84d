''' <summary>
''' Windows form whose constructor sets its title, with public fields m_strCallerID (starts Nothing)
''' and m_b오류발생 (starts False).
''' </summary>
Public Class Dialog2200Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "2200-A/S 관리대장"
    End Sub
End Class
