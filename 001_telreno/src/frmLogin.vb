Imports System.Data.Odbc

''' <summary>
''' Login dialog shown by frmMain.processLogin. It checks the user id and password against the
''' employee master (cls직원마스터) and, on success, fills the Common globals that set작업자정보 copies
''' into g_작업환경.
''' </summary>
Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Public m_bSuccessful As Boolean = False
    Public m_bCancel As Boolean = False
    Public m_bLocked As Boolean = False

    Private ed아이디 As New TextBox
    Private ed암호 As New TextBox

    Public Sub New()
        Dim lb아이디 As New Label, lb암호 As New Label
        Dim btn확인 As New Button, btn취소 As New Button
        Me.Text = "로그인"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(260, 110)
        lb아이디.Text = "아이디" : lb아이디.SetBounds(12, 15, 60, 20)
        lb암호.Text = "암호" : lb암호.SetBounds(12, 45, 60, 20)
        ed아이디.SetBounds(80, 12, 165, 21)
        ed암호.SetBounds(80, 42, 165, 21)
        ed암호.PasswordChar = "*"c
        btn확인.Text = "확인" : btn확인.SetBounds(89, 76, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(170, 76, 75, 25)
        AddHandler btn확인.Click, AddressOf btn확인_Click
        AddHandler btn취소.Click, AddressOf btn취소_Click
        Me.Controls.AddRange(New Control() {lb아이디, ed아이디, lb암호, ed암호, btn확인, btn취소})
        Me.AcceptButton = btn확인
        Me.CancelButton = btn취소
    End Sub

    Private Sub frmLogin_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The same instance is shown up to three times, so the cancel flag is reset on each show.
        m_bCancel = False
        ed암호.Text = ""
        If m_bLocked Then ed아이디.Text = g_str직원아이디
        If ed아이디.Text = "" Then ed아이디.Focus() Else ed암호.Focus()
    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window without a successful login counts as cancel; a wrong password
        ' (DialogResult Retry) only ends this try.
        If Not m_bSuccessful AndAlso Me.DialogResult <> DialogResult.Retry Then m_bCancel = True
    End Sub

    Private Sub btn취소_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_bCancel = True
        Me.Close()
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim bFound As Boolean = False
        Try
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = "select * from " & cls직원마스터.TBLNAME_직원마스터 & " where 사용자아이디=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@사용자아이디", Trim(ed아이디.Text))
            dr = cmd.ExecuteReader
            If dr.Read() Then
                If cls공통.checknull(dr.Item("사용자암호"), "S") = ed암호.Text Then
                    bFound = True
                    g_str직원아이디 = cls공통.checknull(dr.Item("사용자아이디"), "S")
                    g_str직원이름 = cls공통.checknull(dr.Item("직원명"), "S")
                    g_str직원번호 = cls공통.checknull(dr.Item("직원번호"), "S")
                    g_nSecurityLevel = CInt(cls공통.checknull(dr.Item("직원사용권한"), "N"))
                End If
            End If
            dr.Close()
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            disErrMsg("frmLogin", "오류가 발생되었습니다.", ex, 0)
            Exit Sub
        End Try
        Call resetodbcCmd(cmd, dr)

        If Not bFound Then
            ' A wrong id or password ends this try; processLogin shows the dialog again, three
            ' times at most.
            MsgBox("아이디 또는 암호가 올바르지 않습니다.", MsgBoxStyle.Exclamation)
            Me.DialogResult = DialogResult.Retry
            Exit Sub
        End If
        m_bSuccessful = True
        Me.Close()
    End Sub
End Class
