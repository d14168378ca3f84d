''' <summary>
''' Asks for the new DB password twice; the settings screen reads m_bSuccess and m_str암호.
''' </summary>
Public Class PasswordChangeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False when the dialog is cancelled or closed without valid input, so m_str암호 is only
    ''' meaningful when this is True.
    ''' </summary>
    Public m_bSuccess As Boolean = False
    Public m_str암호 As String = ""

    Private ed암호 As New TextBox
    Private ed암호확인 As New TextBox

    Public Sub New()
        Dim lb1 As New Label, lb2 As New Label, btn확인 As New Button, btn취소 As New Button
        Me.Text = "암호 변경"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(280, 110)
        lb1.Text = "새 암호" : lb1.SetBounds(12, 15, 80, 20)
        lb2.Text = "암호 확인" : lb2.SetBounds(12, 45, 80, 20)
        ed암호.SetBounds(100, 12, 165, 21) : ed암호.PasswordChar = "*"c
        ed암호확인.SetBounds(100, 42, 165, 21) : ed암호확인.PasswordChar = "*"c
        btn확인.Text = "확인" : btn확인.SetBounds(109, 76, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(190, 76, 75, 25)
        ' Cancel closes the modal dialog through DialogResult and leaves both result fields at
        ' their defaults.
        btn취소.DialogResult = DialogResult.Cancel
        AddHandler btn확인.Click, AddressOf btn확인_Click
        Me.Controls.AddRange(New Control() {lb1, ed암호, lb2, ed암호확인, btn확인, btn취소})
        Me.AcceptButton = btn확인
        Me.CancelButton = btn취소
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The comparison is exact: surrounding spaces are neither trimmed nor ignored, so "ab "
        ' and "ab" count as different.
        If ed암호.Text = "" OrElse ed암호.Text <> ed암호확인.Text Then
            MsgBox("암호가 비어 있거나 두 암호가 서로 다릅니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        m_str암호 = ed암호.Text
        m_bSuccess = True
        ' DialogResult is not set here, so a ShowDialog caller gets Cancel even on success; only
        ' m_bSuccess signals it.
        Me.Close()
    End Sub
End Class
