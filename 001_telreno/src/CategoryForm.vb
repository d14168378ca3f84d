Imports System.Data.Odbc

''' <summary>
''' Product category editor: lists the categories in use; 저장 writes each row's name, level and
''' parent through cls상품분류.write상품분류레코드 (a row without a code is new and gets its code there), and 폐기
''' retires the selected category. m_bModified tells the product screen something changed.
''' </summary>
Public Class CategoryForm
    Inherits System.Windows.Forms.Form

    Public m_bModified As Boolean = False

    Private Const SCR_ID As String = "상품분류"
    Private grid As New DataGridView
    Private m_table As DataTable

    Public Sub New()
        Dim pnl As New Panel, btn저장 As New Button, btn폐기 As New Button, btn닫기 As New Button
        Me.Text = "상품분류"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(520, 400)
        grid.Dock = DockStyle.Fill
        pnl.Dock = DockStyle.Bottom : pnl.Height = 36
        btn저장.Text = "저장" : btn저장.SetBounds(270, 6, 75, 25)
        btn폐기.Text = "폐기" : btn폐기.SetBounds(355, 6, 75, 25)
        btn닫기.Text = "닫기" : btn닫기.SetBounds(440, 6, 75, 25)
        btn닫기.DialogResult = DialogResult.Cancel
        AddHandler btn저장.Click, AddressOf btn저장_Click
        AddHandler btn폐기.Click, AddressOf btn폐기_Click
        pnl.Controls.AddRange(New Control() {btn저장, btn폐기, btn닫기})
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.CancelButton = btn닫기
    End Sub

    Private Sub CategoryForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        load분류()
    End Sub

    Private Sub load분류()
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Try
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = "select 상품분류코드, 상품분류명, 상품분류단계, 상품분류상위코드 from " & cls상품분류.TBLNAME_상품분류 &
                              " where 상품분류폐기여부='N' order by 상품분류코드"
            m_table = New DataTable
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(m_table)
            fill(grid, m_table)
            grid.Columns("상품분류코드").ReadOnly = True
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Sub

    Private Sub btn저장_Click(ByVal sender As Object, ByVal e As EventArgs)
        grid.EndEdit()
        Try
            For Each row As DataGridViewRow In grid.Rows
                If Not blank(row) Then
                    Dim 분류 As New cls상품분류(SCR_ID)
                    분류.상품분류코드 = cls공통.checknull(row.Cells("상품분류코드").Value, "S")
                    분류.상품분류명 = cls공통.checknull(row.Cells("상품분류명").Value, "S")
                    분류.상품분류단계 = CInt(cls공통.checknull(row.Cells("상품분류단계").Value, "N"))
                    분류.상품분류상위코드 = cls공통.checknull(row.Cells("상품분류상위코드").Value, "S")
                    If Not 분류.write상품분류레코드(분류, If(분류.상품분류코드 = "", cls작업종류.추가, cls작업종류.수정)) Then Exit For
                    m_bModified = True
                End If
            Next
            load분류()
        Catch ex As Exception
            ' A level typed as text, which the grid takes as it is.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Mono's grid, bound to a table, drops what is typed into a row when Enter moves on and adds
    ''' blank rows, so the grid holds the table's rows itself, one column per field.
    ''' </summary>
    Friend Shared Sub fill(ByVal grid As DataGridView, ByVal table As DataTable)
        grid.Rows.Clear()
        If grid.ColumnCount = 0 Then
            For Each col As DataColumn In table.Columns
                grid.Columns.Add(col.ColumnName, col.ColumnName)
            Next
        End If
        For Each row As DataRow In table.Rows
            grid.Rows.Add(row.ItemArray)
        Next
    End Sub

    ''' <summary>The grid's new row and a row left empty hold nothing to save.</summary>
    Friend Shared Function blank(ByVal row As DataGridViewRow) As Boolean
        If row.IsNewRow Then Return True
        For Each cell As DataGridViewCell In row.Cells
            If Trim(cls공통.checknull(cell.Value, "S")) <> "" Then Return False
        Next
        Return True
    End Function

    Private Sub btn폐기_Click(ByVal sender As Object, ByVal e As EventArgs)
        If grid.CurrentRow Is Nothing OrElse grid.CurrentRow.IsNewRow Then Exit Sub
        Dim str코드 As String = cls공통.checknull(grid.CurrentRow.Cells("상품분류코드").Value, "S")
        If str코드 = "" Then Exit Sub
        If MsgBox("상품분류 [" & grid.CurrentRow.Cells("상품분류명").Value & "]을(를) 폐기하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub
        If New cls상품분류(SCR_ID).update상품분류폐기(SCR_ID, str코드, True) Then
            m_bModified = True
            load분류()
        End If
    End Sub
End Class
