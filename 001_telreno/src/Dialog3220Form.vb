''' <summary>
''' Windows form captioned 3220, exposing m_strCallerID and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog3220Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        Me.Text = "3220"
    End Sub
End Class
