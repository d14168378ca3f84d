Imports System.Data.Odbc

''' <summary>
''' Product category level editor: one row per level (단계, 단계명, 코드길이). 저장 rewrites the
''' 상품분류단계 table from the grid in one transaction; new category codes take their width from it.
''' </summary>
Public Class CategoryStepForm
    Inherits System.Windows.Forms.Form

    Private Const SCR_ID As String = "상품분류단계"
    Private grid As New DataGridView
    Private m_table As DataTable

    Public Sub New()
        Dim pnl As New Panel, btn저장 As New Button, btn닫기 As New Button
        Me.Text = "상품분류단계"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 300)
        grid.Dock = DockStyle.Fill
        pnl.Dock = DockStyle.Bottom : pnl.Height = 36
        btn저장.Text = "저장" : btn저장.SetBounds(235, 6, 75, 25)
        btn닫기.Text = "닫기" : btn닫기.SetBounds(320, 6, 75, 25)
        btn닫기.DialogResult = DialogResult.Cancel
        AddHandler btn저장.Click, AddressOf btn저장_Click
        pnl.Controls.AddRange(New Control() {btn저장, btn닫기})
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.CancelButton = btn닫기
    End Sub

    ''' <summary>
    ''' The grid takes its column names from this select, and 저장 reads the cells by those same
    ''' names.
    ''' </summary>
    Private Sub CategoryStepForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        Try
            Call setodbcCmd(cmd, dr)
            cmd.CommandText = "select 상품분류단계, 상품분류단계명, 상품분류코드길이 from " & cls상품분류단계.TBLNAME_상품분류단계 &
                              " order by 상품분류단계"
            m_table = New DataTable
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(m_table)
            ' fill adds columns only while the grid has none, so a reload keeps the existing
            ' columns.
            CategoryForm.fill(grid, m_table)
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Sub

    Private Sub btn저장_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim cmd As OdbcCommand = Nothing
        Dim dr As OdbcDataReader = Nothing
        ' Ends the current edit so the value in the cell being edited is included in the save.
        grid.EndEdit()
        Try
            beginTrans()
            Call setodbcCmd(cmd, dr)
            ' The table is emptied and rewritten from the grid. A level removed from the grid is
            ' gone after save, and a failure rolls the delete back.
            cmd.CommandText = "delete from " & cls상품분류단계.TBLNAME_상품분류단계
            cmd.ExecuteNonQuery()
            cmd.CommandText = "insert into " & cls상품분류단계.TBLNAME_상품분류단계 &
                              " (상품분류단계, 상품분류단계명, 상품분류코드길이) values (?, ?, ?)"
            ' Blank rows and the grid's new row are skipped.
            For Each row As DataGridViewRow In grid.Rows
                If Not CategoryForm.blank(row) Then
                    ' The same command is reused for each row, so its parameters are cleared
                    ' first. The ? markers bind by position in the order the values are added.
                    cmd.Parameters.Clear()
                    ' Non-numeric text here makes CInt throw, which rolls back the whole save and
                    ' keeps the old levels.
                    cmd.Parameters.AddWithValue("@단계", CInt(cls공통.checknull(row.Cells("상품분류단계").Value, "N")))
                    cmd.Parameters.AddWithValue("@단계명", cls공통.checknull(row.Cells("상품분류단계명").Value, "S"))
                    cmd.Parameters.AddWithValue("@길이", CInt(cls공통.checknull(row.Cells("상품분류코드길이").Value, "N")))
                    cmd.ExecuteNonQuery()
                End If
            Next
            Call resetodbcCmd(cmd, dr)
            commitTrans()
        Catch ex As Exception
            ' The command is released before the rollback, just as it is released before the
            ' commit on success.
            Call resetodbcCmd(cmd, dr)
            rollbackTrans()
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
