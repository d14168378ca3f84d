Imports System.Data.Odbc

''' <summary>
''' 0099-오류: the error dialog of Common.disErrMsg. It shows the message and, below it, the details
''' of the exception given (whichever of m_ex, m_ex1, m_ex2 is set), with an OK button.
''' </summary>
Public Class frm0099
    Inherits System.Windows.Forms.Form

    Public m_SCR_ID As String = ""
    Public m_strMsg As String = ""
    Public m_ex As Exception
    Public m_ex1 As OdbcException
    Public m_ex2 As DataException
    Public m_nMsgKind As Integer

    Private lbMsg As New Label
    Private ed상세 As New TextBox
    Private WithEvents btn확인 As New Button

    Public Sub New()
        Text = "0099-오류"
        StartPosition = FormStartPosition.CenterScreen
        MinimizeBox = False
        MaximizeBox = False
        ClientSize = New Size(560, 320)
        lbMsg.SetBounds(12, 12, 536, 48)
        ed상세.SetBounds(12, 64, 536, 208)
        ed상세.Multiline = True
        ed상세.ReadOnly = True
        ed상세.ScrollBars = ScrollBars.Both
        ed상세.WordWrap = False
        btn확인.SetBounds(468, 282, 80, 28)
        btn확인.Text = "확인"
        AcceptButton = btn확인
        Controls.AddRange(New Control() {lbMsg, ed상세, btn확인})
    End Sub

    Private Sub frm0099_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If m_SCR_ID <> "" Then Text = "0099-오류 [" & m_SCR_ID & "]"
        lbMsg.Text = m_strMsg
        Dim ex As Exception = If(m_ex, If(CType(m_ex1, Exception), m_ex2))
        If ex IsNot Nothing Then ed상세.Text = ex.ToString()
        ed상세.Visible = (ex IsNot Nothing)
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn확인.Click
        Close()
    End Sub
End Class
