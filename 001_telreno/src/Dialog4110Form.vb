''' <summary>
''' Form captioned 4110 exposing m_strCallerID, m_str상품코드 and m_b오류발생, which starts False.
''' </summary>
Public Class Dialog4110Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public m_str상품코드 As String

    Public Sub New()
        Me.Text = "4110"
    End Sub
End Class
