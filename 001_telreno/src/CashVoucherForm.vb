''' <summary>
''' Cash voucher screen (2110, 입금/출금). The callers set the voucher key and the action before
''' showing it; initForms reads that voucher through cls전표 and shows it.
''' </summary>
Public Class CashVoucherForm
    Inherits System.Windows.Forms.Form

    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_str전표종류 As String
    Public m_str작업종류 As String
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    Private lb전표 As New Label

    Public Sub New()
        Me.Text = "2110-입출금전표"
        Me.ClientSize = New Size(360, 150)
        lb전표.Dock = DockStyle.Fill
        lb전표.Padding = New Padding(12)
        Me.Controls.Add(lb전표)
    End Sub

    Private Sub CashVoucherForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not initForms() Then m_b오류발생 = True
    End Sub

    Public Function initForms() As Boolean
        Dim 전표 As New cls전표(m_strCallerID)
        Try
            전표.거래일자 = m_거래일자
            전표.전표번호 = m_전표번호
            전표.read레코드()
            lb전표.Text = "거래일자: " & m_거래일자.ToShortDateString & vbCrLf & _
                          "전표번호: " & m_전표번호 & vbCrLf & _
                          "전표종류: " & m_str전표종류 & vbCrLf & _
                          "거래처: " & 전표.거래처명 & vbCrLf & _
                          "현금금액: " & cls작업환경.format_internal(전표.현금금액) & vbCrLf & _
                          "적요: " & 전표.적요
            Return True
        Catch ex As Exception
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function
End Class
