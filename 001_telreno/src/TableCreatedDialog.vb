''' <summary>
''' Shown after 테이블 생성: lists the tables now present in the connected database.
''' </summary>
Public Class TableCreatedDialog
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim lst As New ListBox, btn확인 As New Button
        Me.Text = "생성된 테이블"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 400)
        btn확인.Text = "확인"
        btn확인.Dock = DockStyle.Bottom
        btn확인.DialogResult = DialogResult.OK
        lst.Dock = DockStyle.Fill
        ' A failed schema read leaves the list empty, so the caller still goes on to save.
        Try
            For Each row As DataRow In g_odbcConnection.GetSchema("Tables").Rows
                lst.Items.Add(row("TABLE_NAME"))
            Next
        Catch ex As Exception
        End Try
        Me.Controls.AddRange(New Control() {lst, btn확인})
        Me.AcceptButton = btn확인
    End Sub
End Class
