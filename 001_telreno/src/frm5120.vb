Imports System.Data.Odbc

''' <summary>
''' Partner picker: lists the partners whose code or name contains the search text (limited to the
''' given 거래처구분 and the 매입매출처 when one is set) and returns the chosen code and name in
''' m_str거래처코드 / m_str거래처명 with m_bSelected.
''' </summary>
Public Class frm5120
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_str전표종류 As String = ""
    Public m_str거래처명 As String = ""
    Public m_str거래처코드 As String = ""
    Public m_str거래처구분 As String = ""
    Public m_bSelected As Boolean = False
    ''' <summary>
    ''' When set, a search that finds exactly one partner picks it without showing the list.
    ''' </summary>
    Public m_b자동선택 As Boolean = True

    Private ed검색어 As New TextBox
    Private grid As New DataGridView

    Public Sub New(ByVal scrid As String)
        Dim btn검색 As New Button, pnl As New Panel
        m_strCallerID = scrid
        Me.Text = "5120-거래처 선택"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 400)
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

    Private Sub frm5120_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ed검색어.Text = m_str거래처명
        search()
        If m_b자동선택 AndAlso grid.Rows.Count = 1 Then
            selectRow(0)
        End If
    End Sub

    Private Sub search()
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Dim table As New DataTable
        Try
            Call setodbcCmd(cmd, dr)
            With g_작업환경.m_cls거래처마스터_필드정보
                cmd.CommandText = "select 거래처." & .거래처코드 & " as 거래처코드, 거래처." & .거래처명 & " as 거래처명" &
                                  " from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" &
                                  " where (거래처." & .거래처코드 & " like ? or 거래처." & .거래처명 & " like ?)"
                cmd.Parameters.AddWithValue("@코드", "%" & Trim(ed검색어.Text) & "%")
                cmd.Parameters.AddWithValue("@명", "%" & Trim(ed검색어.Text) & "%")
                If m_str거래처구분 <> "" AndAlso .거래처구분 <> "" Then
                    cmd.CommandText &= " and 거래처." & .거래처구분 & " in (?, ?)"
                    cmd.Parameters.AddWithValue("@구분", m_str거래처구분)
                    cmd.Parameters.AddWithValue("@구분2", cls거래처구분.매입매출처)
                End If
                If .폐기여부 <> "" Then cmd.CommandText &= " and 거래처." & .폐기여부 & "='N'"
                cmd.CommandText &= " order by 거래처." & .거래처명
            End With
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(table)
            grid.DataSource = table
        Catch ex As Exception
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Sub

    Private Sub selectRow(ByVal row As Integer)
        m_str거래처코드 = cls공통.checknull(grid.Rows(row).Cells("거래처코드").Value, "S")
        m_str거래처명 = cls공통.checknull(grid.Rows(row).Cells("거래처명").Value, "S")
        m_bSelected = True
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
