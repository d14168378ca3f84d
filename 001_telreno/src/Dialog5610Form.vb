''' <summary>
''' Form captioned 5610 with public m_strCallerID, m_b오류발생 (starting False), m_dt시작일자, m_dt종료일자,
''' m_str거래처코드 and m_str거래처명.
''' </summary>
Public Class Dialog5610Form
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False
    Public m_dt시작일자 As Date
    Public m_dt종료일자 As Date
    Public m_str거래처코드 As String
    Public m_str거래처명 As String

    Public Sub New()
        Me.Text = "5610"
    End Sub
End Class
