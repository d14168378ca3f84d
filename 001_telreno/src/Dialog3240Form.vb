''' <summary>
''' Form captioned 3240 with m_strCallerID, plus m_b오류발생 and m_b초기검색실행, both starting False.
''' </summary>
Public Class Dialog3240Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public m_b초기검색실행 As Boolean = False

    Public Sub New()
        Me.Text = "3240"
    End Sub
End Class
