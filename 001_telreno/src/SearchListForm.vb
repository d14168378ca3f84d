Imports System.Data.Odbc

''' <summary>
''' What ProductSearchForm and frm5120 share: a search box over a read-only list of what setQuery selects.
''' 검색 searches again; a double click or Enter on a row hands it to selectRow.
''' </summary>
Public MustInherit Class SearchListForm
    Inherits System.Windows.Forms.Form

    Protected ed검색어 As New TextBox
    Protected grid As New DataGridView

    Protected Sub New(ByVal str제목 As String, ByVal nWidth As Integer, ByVal nHeight As Integer)
        Dim btn검색 As New Button, pnl As New Panel
        Me.Text = str제목
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(nWidth, nHeight)
        pnl.Dock = DockStyle.Top : pnl.Height = 32
        ed검색어.SetBounds(6, 6, 300, 21)
        btn검색.Text = "검색" : btn검색.SetBounds(312, 4, 75, 25)
        AddHandler btn검색.Click, AddressOf btn검색_Click
        pnl.Controls.AddRange(New Control() {ed검색어, btn검색})
        grid.Dock = DockStyle.Fill
        grid.ReadOnly = True
        grid.AllowUserToAddRows = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.MultiSelect = False
        AddHandler grid.CellDoubleClick, AddressOf grid_CellDoubleClick
        AddHandler grid.KeyDown, AddressOf grid_KeyDown
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.AcceptButton = btn검색
    End Sub

    ''' <summary>
    ''' Sets the command's select text and parameters for the search text in ed검색어.
    ''' </summary>
    Protected MustOverride Sub setQuery(ByVal cmd As OdbcCommand)
    ''' <summary>
    ''' The screen id a failed search is reported under.
    ''' </summary>
    Protected MustOverride Function errorScreenId() As String
    Protected MustOverride Sub selectRow(ByVal row As Integer)

    Protected Sub search()
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim table As New DataTable
        Try
            Call setodbcCmd(cmd, dr)
            setQuery(cmd)
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(table)
            grid.DataSource = table
        Catch ex As Exception
            disErrMsg(errorScreenId(), "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As EventArgs)
        search()
        grid.Focus()
    End Sub

    Private Sub grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex >= 0 Then selectRow(e.RowIndex)
    End Sub

    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter AndAlso grid.CurrentRow IsNot Nothing Then
            e.Handled = True
            selectRow(grid.CurrentRow.Index)
        End If
    End Sub
End Class
