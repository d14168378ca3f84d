''' <summary>
''' Asks for the new DB server port; the settings screen reads m_bSuccess and m_str포트.
''' </summary>
Public Class PortChangeForm
    Inherits System.Windows.Forms.Form

    Public m_bSuccess As Boolean = False
    Public m_str포트 As String = ""

    Private ed포트 As New TextBox

    Public Sub New()
        Dim lb1 As New Label, btn확인 As New Button, btn취소 As New Button
        Me.Text = "포트 변경"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(280, 80)
        lb1.Text = "새 포트" : lb1.SetBounds(12, 15, 80, 20)
        ed포트.SetBounds(100, 12, 165, 21)
        ' Prefilled with the current port, so confirming without edits still goes through the
        ' range check.
        ed포트.Text = g_strDBPort
        btn확인.Text = "확인" : btn확인.SetBounds(109, 46, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(190, 46, 75, 25)
        btn취소.DialogResult = DialogResult.Cancel
        AddHandler btn확인.Click, AddressOf btn확인_Click
        Me.Controls.AddRange(New Control() {lb1, ed포트, btn확인, btn취소})
        Me.AcceptButton = btn확인
        Me.CancelButton = btn취소
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim n As Integer
        ' Trim then TryParse: " 0443 " parses to 443 and passes, while "0", "70000" or "abc" are
        ' rejected and keep the dialog open.
        If Not Integer.TryParse(Trim(ed포트.Text), n) OrElse n < 1 OrElse n > 65535 Then
            MsgBox("포트는 1에서 65535 사이의 숫자여야 합니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' Stored from the parsed integer, so leading zeros are dropped: "0443" becomes "443".
        m_str포트 = CStr(n)
        m_bSuccess = True
        Me.Close()
    End Sub
End Class
