''' <summary>
''' Opening-balance editor for one partner: shows the 기초 row of the partner ledger (외상매입,
''' 외상매출, 카드외상매출) and saves the edited amounts through cls거래처원장.write기초잔액.
''' </summary>
Public Class frm5301
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id of the opening form; errors raised while saving are reported under it.
    ''' </summary>
    Public m_strCallerID As String
    Public m_str거래처명 As String
    ''' <summary>
    ''' The caller must set this before showing the dialog, because Load reads the opening balances
    ''' for this code and save writes under it.
    ''' </summary>
    Public m_str거래처코드 As String

    ''' <summary>
    ''' Ledger object shared by Load and save; get기초잔액 fills the amount fields that the three boxes
    ''' show.
    ''' </summary>
    Private m_원장 As New cls거래처원장("")
    Private ed외상매입 As New TextBox
    Private ed외상매출 As New TextBox
    Private ed카드외상매출 As New TextBox

    Public Sub New()
        Dim lb1 As New Label, lb2 As New Label, lb3 As New Label
        Dim btn저장 As New Button, btn닫기 As New Button
        Me.Text = "5301-기초잔액 수정"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 140)
        lb1.Text = "외상매입잔액" : lb1.SetBounds(12, 15, 100, 20)
        lb2.Text = "외상매출잔액" : lb2.SetBounds(12, 45, 100, 20)
        lb3.Text = "카드외상매출잔액" : lb3.SetBounds(12, 75, 100, 20)
        ed외상매입.SetBounds(120, 12, 165, 21)
        ed외상매출.SetBounds(120, 42, 165, 21)
        ed카드외상매출.SetBounds(120, 72, 165, 21)
        For Each ed As TextBox In New TextBox() {ed외상매입, ed외상매출, ed카드외상매출}
            ed.TextAlign = HorizontalAlignment.Right
        Next
        btn저장.Text = "저장" : btn저장.SetBounds(129, 106, 75, 25)
        btn닫기.Text = "닫기" : btn닫기.SetBounds(210, 106, 75, 25)
        ' The Cancel result, with CancelButton below, lets the close button and Esc end the dialog
        ' without a click handler.
        btn닫기.DialogResult = DialogResult.Cancel
        AddHandler btn저장.Click, AddressOf btn저장_Click
        Me.Controls.AddRange(New Control() {lb1, ed외상매입, lb2, ed외상매출, lb3, ed카드외상매출, btn저장, btn닫기})
        Me.CancelButton = btn닫기
    End Sub

    Private Sub frm5301_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = "5301-기초잔액 수정 [" & m_str거래처명 & "(" & m_str거래처코드 & ")]"
        ' The boxes are filled only when get기초잔액 returns True; otherwise they stay empty.
        If m_원장.get기초잔액(m_str거래처코드) Then
            ' The purchase balance comes from the credit side, and both sales balances come from
            ' the debit side.
            ed외상매입.Text = cls작업환경.format_internal(m_원장.외상매입대변)
            ed외상매출.Text = cls작업환경.format_internal(m_원장.외상매출차변)
            ed카드외상매출.Text = cls작업환경.format_internal(m_원장.카드외상매출차변)
        End If
    End Sub

    Private Sub btn저장_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Saving runs in one transaction: it commits and closes only when write기초잔액 returns
            ' True, and a False result rolls back and keeps the dialog open.
            beginTrans()
            If m_원장.write기초잔액(m_str거래처코드, cls공통.checknull(ed외상매입.Text, "D"), _
                                   cls공통.checknull(ed외상매출.Text, "D"), cls공통.checknull(ed카드외상매출.Text, "D")) Then
                commitTrans()
                Me.Close()
            Else
                rollbackTrans()
            End If
        Catch ex As Exception
            ' Any exception also rolls back before the error dialog opens under the caller's
            ' screen id.
            rollbackTrans()
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
