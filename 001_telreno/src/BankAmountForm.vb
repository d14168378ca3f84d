''' <summary>
''' Bank amount of a voucher split over the company's accounts: one row per account with an amount
''' column. 확인 returns the total in m_d합계금액 and the first account that got an amount (the
''' voucher shows it in its account combo); m_bWrittenData tells the voucher to take them.
''' </summary>
Public Class BankAmountForm
    Inherits System.Windows.Forms.Form

    Public m_str작업종류 As String
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_전표종류 As String
    Public m_전표종류명 As String
    Public m_전표보조종류 As String
    Public m_n입출금구분 As Integer
    Public m_적요 As String
    Public m_d은행금액 As Double

    Public m_bWrittenData As Boolean = False
    Public m_d합계금액 As Double = 0
    Public m_str첫번째계좌번호 As String = ""
    Public m_str첫번째계좌명 As String = ""
    Public m_str첫번째계좌은행명 As String = ""

    Private grid As New DataGridView
    Private btn확인 As New Button

    Public Sub New()
        Dim btn취소 As New Button, pnl As New Panel
        Me.Text = "은행금액"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(480, 260)
        grid.Dock = DockStyle.Fill
        grid.AllowUserToAddRows = False
        grid.Columns.Add("계좌번호", "계좌번호")
        grid.Columns.Add("계좌명", "계좌명")
        grid.Columns.Add("은행명", "은행명")
        grid.Columns.Add("금액", "금액")
        For i As Integer = 0 To 2
            grid.Columns(i).ReadOnly = True
        Next
        grid.Columns("금액").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        pnl.Dock = DockStyle.Bottom : pnl.Height = 36
        btn확인.Text = "확인" : btn확인.SetBounds(310, 6, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(395, 6, 75, 25)
        btn취소.DialogResult = DialogResult.Cancel
        AddHandler btn확인.Click, AddressOf btn확인_Click
        pnl.Controls.AddRange(New Control() {btn확인, btn취소})
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.CancelButton = btn취소
    End Sub

    Private Sub BankAmountForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = "은행금액 [" & m_전표종류명 & " " & m_거래일자.ToShortDateString & " " & m_전표번호 & "]"
        For Each str계좌 As String In g_작업환경.str계좌리스트
            Dim s() As String = (str계좌 & "==").Split("="c)
            grid.Rows.Add(s(0), s(1), s(2), "")
        Next
        ' The voucher's current bank amount starts on the first account.
        If grid.Rows.Count > 0 AndAlso m_d은행금액 <> 0 Then grid.Rows(0).Cells(3).Value = cls작업환경.format_internal(m_d은행금액)
        grid.ReadOnly = (m_str작업종류 = DbManager.cls작업종류.조회)
        btn확인.Enabled = Not grid.ReadOnly
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim d As Double
        grid.EndEdit()
        m_d합계금액 = 0
        m_str첫번째계좌번호 = ""
        For Each row As DataGridViewRow In grid.Rows
            d = cls공통.checknull(row.Cells(3).Value, "D")
            If d <> 0 AndAlso m_str첫번째계좌번호 = "" Then
                m_str첫번째계좌번호 = row.Cells(0).Value
                m_str첫번째계좌명 = row.Cells(1).Value
                m_str첫번째계좌은행명 = row.Cells(2).Value
            End If
            m_d합계금액 += d
        Next
        m_bWrittenData = True
        Me.Close()
    End Sub
End Class
