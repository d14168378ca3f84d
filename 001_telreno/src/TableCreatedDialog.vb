''' <summary>
''' Shown after 테이블 생성: lists the tables now present in the connected database.
''' </summary>
Public Class TableCreatedDialog
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim lst As New ListBox, btn확인 As New Button
        Me.Text = "생성된 테이블"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(300, 400)
        btn확인.Text = "확인"
        btn확인.Dock = DockStyle.Bottom
        btn확인.DialogResult = DialogResult.OK
        lst.Dock = DockStyle.Fill
        ' A failed read leaves the list empty, so the caller still goes on to save. The database is
        ' the schema on MySQL and the catalog on SQL Server.
        Try
            Using cmd As New Odbc.OdbcCommand("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA=? OR TABLE_CATALOG=? ORDER BY TABLE_NAME", g_odbcConnection)
                cmd.Parameters.AddWithValue("?", g_odbcConnection.Database)
                cmd.Parameters.AddWithValue("?", g_odbcConnection.Database)
                Using dr As Odbc.OdbcDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        lst.Items.Add(dr.GetString(0))
                    End While
                End Using
            End Using
        Catch ex As Exception
        End Try
        Me.Controls.AddRange(New Control() {lst, btn확인})
        Me.AcceptButton = btn확인
    End Sub
End Class
