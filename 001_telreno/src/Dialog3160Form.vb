Public Class Dialog3160Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public SCR_ID As String = "3160"
    Public m_str계정과목 As String

    Public Sub New()
        Me.Text = "3160"
    End Sub

    ''' <summary>
    ''' The launcher calls this after setting SCR_ID and m_str계정과목, so the title shows the ledger chosen.
    ''' </summary>
    Public Sub set계정과목()
        Me.Text = SCR_ID
    End Sub
End Class
