''' <summary>
''' Price picker that floats beside the sales voucher (2120): for the product of the active line it
''' lists the current price and the product master's wholesale and retail prices; a double-click or
''' Enter puts the chosen price into the line's 단가 cell and recalculates the voucher.
''' </summary>
Public Class UnitPriceSelectionForm
    Inherits System.Windows.Forms.Form

    Public m_frm2120 As SalesPurchaseVoucherForm
    Public m_str거래처코드 As String
    Public m_str품번 As String
    Public m_str전표종류 As String
    Public m_b부가세계산 As Boolean
    Public m_d단가 As Double

    Private m_strCallerID As String
    Private grid As New DataGridView

    Public Sub New(ByVal scrid As String)
        m_strCallerID = scrid
        Me.Text = "단가 선택"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        ' The voucher closes this window itself; the user only hides it by leaving the price cells.
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.ClientSize = New Size(220, 110)
        grid.Dock = DockStyle.Fill
        grid.ReadOnly = True
        grid.AllowUserToAddRows = False
        grid.RowHeadersVisible = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.MultiSelect = False
        grid.Columns.Add("구분", "구분")
        grid.Columns.Add("단가", "단가")
        grid.Columns("단가").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        AddHandler grid.CellDoubleClick, AddressOf grid_CellDoubleClick
        AddHandler grid.KeyDown, AddressOf grid_KeyDown
        Me.Controls.Add(grid)
    End Sub

    Public Sub initForms()
        grid.Rows.Clear()
        Me.Text = "단가 선택 [" & m_str품번 & "]"
    End Sub

    Public Sub setData()
        Dim 상품 As New cls상품마스터(m_strCallerID)
        grid.Rows.Add("현재단가", cls작업환경.format_internal_price(m_d단가))
        If m_str품번 = "" Then Exit Sub
        상품.상품코드 = m_str품번
        If 상품.get레코드(True) Then
            grid.Rows.Add("도매가", cls작업환경.format_internal_price(상품.상품도매출가격))
            grid.Rows.Add("소매가", cls작업환경.format_internal_price(상품.상품소매출가격))
        End If
    End Sub

    Private Sub apply(ByVal row As Integer)
        With m_frm2120.spread매입매출장.ActiveSheet
            .SetValue(.ActiveRowIndex, SalesPurchaseVoucherForm.COL_LIST.단가, CDbl(grid.Rows(row).Cells(1).Value))
        End With
        m_frm2120.calcSpread()
        m_frm2120.spread매입매출장.Focus()
    End Sub

    Private Sub grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex >= 0 Then apply(e.RowIndex)
    End Sub

    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter AndAlso grid.CurrentRow IsNot Nothing Then
            e.Handled = True
            apply(grid.CurrentRow.Index)
        End If
    End Sub
End Class
