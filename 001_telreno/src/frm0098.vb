''' <summary>
''' Update notice opened by cls작업환경.checkUpdate after it has read the 업데이트이력 record: shows the
''' latest version and its contents.
''' </summary>
Public Class frm0098
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Text = "0098"
        Me.Size = New Size(420, 300)
        Dim ed As New TextBox
        ed.Multiline = True
        ed.ReadOnly = True
        ed.ScrollBars = ScrollBars.Vertical
        ed.Dock = DockStyle.Fill
        With g_작업환경.m_cls업데이트이력
            ed.Text = .프로그램명 & " " & .최종버전 & vbCrLf & vbCrLf & .내용
        End With
        Me.Controls.Add(ed)
    End Sub
End Class
