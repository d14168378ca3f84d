Imports System.Data.Odbc

''' <summary>
''' Product picker over the product master: lists the products whose code, name or model contains
''' the search text. The choice is returned in m_선택된상품코드, and m_cls상품마스터 is loaded with
''' that product's record.
''' </summary>
Public Class ProductSearchForm
    Inherits System.Windows.Forms.Form

    Public m_str검색어 As String = ""
    Public m_선택된상품코드 As String = ""
    Public m_cls상품마스터 As cls상품마스터

    Private ed검색어 As New TextBox
    Private grid As New DataGridView

    Public Sub New()
        Dim btn검색 As New Button, pnl As New Panel
        Me.Text = "상품 선택"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(560, 420)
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

    Private Sub ProductSearchForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ed검색어.Text = m_str검색어
        search()
    End Sub

    Private Sub search()
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim table As New DataTable
        Dim str검색어 As String = "%" & Trim(ed검색어.Text) & "%"
        Try
            Call setodbcCmd(cmd, dr)
            With g_작업환경.m_cls상품마스터_필드정보
                cmd.CommandText = "select " & .상품코드 & " as 상품코드, " & .상품명 & " as 상품명"
                If .상품모델명 <> "" Then cmd.CommandText &= ", " & .상품모델명 & " as 상품모델명"
                If .상품규격 <> "" Then cmd.CommandText &= ", " & .상품규격 & " as 상품규격"
                cmd.CommandText &= " from " & cls상품마스터.TBLNAME_상품마스터 &
                                   " where (" & .상품코드 & " like ? or " & .상품명 & " like ?"
                cmd.Parameters.AddWithValue("@코드", str검색어)
                cmd.Parameters.AddWithValue("@명", str검색어)
                If .상품모델명 <> "" Then
                    cmd.CommandText &= " or " & .상품모델명 & " like ?"
                    cmd.Parameters.AddWithValue("@모델명", str검색어)
                End If
                cmd.CommandText &= ")"
                If .상품폐기여부 <> "" Then cmd.CommandText &= " and " & .상품폐기여부 & "='N'"
                cmd.CommandText &= " order by " & .상품명
            End With
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(table)
            grid.DataSource = table
        Catch ex As Exception
            disErrMsg("ProductSearchForm", "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Sub

    Private Sub selectRow(ByVal row As Integer)
        m_선택된상품코드 = cls공통.checknull(grid.Rows(row).Cells("상품코드").Value, "S")
        m_cls상품마스터.상품코드 = m_선택된상품코드
        m_cls상품마스터.get레코드()
        Me.Close()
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
