''' <summary>
''' Card amount of a voucher split over the company's cards: one row per card with an amount
''' column. 확인 returns the total in m_d합계금액 and the first card that got an amount (the voucher
''' shows it in its card combo); m_bModified tells the voucher to take them.
''' </summary>
Public Class CardAmountForm
    Inherits System.Windows.Forms.Form

    Public m_str작업종류 As String
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_전표종류 As String
    Public m_전표종류명 As String
    Public m_전표보조종류 As String
    Public m_거래처코드 As String
    Public m_카드거래종류 As String
    Public m_적요 As String
    Public m_d카드금액 As Double

    Public m_bModified As Boolean = False
    Public m_d합계금액 As Double = 0
    Public m_str첫번째카드구분 As String = ""
    Public m_str첫번째카드번호 As String = ""
    Public m_str첫번째카드명 As String = ""
    Public m_str첫번째카드은행명 As String = ""

    Private grid As New DataGridView
    Private btn확인 As New Button

    Public Sub New()
        Dim btn취소 As New Button, pnl As New Panel
        Me.Text = "카드금액"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(540, 260)
        grid.Dock = DockStyle.Fill
        grid.AllowUserToAddRows = False
        grid.Columns.Add("카드구분", "카드구분")
        grid.Columns.Add("카드번호", "카드번호")
        grid.Columns.Add("카드명", "카드명")
        grid.Columns.Add("은행명", "은행명")
        grid.Columns.Add("금액", "금액")
        For i As Integer = 0 To 3
            grid.Columns(i).ReadOnly = True
        Next
        grid.Columns("금액").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        pnl.Dock = DockStyle.Bottom : pnl.Height = 36
        btn확인.Text = "확인" : btn확인.SetBounds(370, 6, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(455, 6, 75, 25)
        btn취소.DialogResult = DialogResult.Cancel
        AddHandler btn확인.Click, AddressOf btn확인_Click
        pnl.Controls.AddRange(New Control() {btn확인, btn취소})
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.CancelButton = btn취소
    End Sub

    Private Sub CardAmountForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = "카드금액 [" & m_전표종류명 & " " & m_거래일자.ToShortDateString & " " & m_전표번호 & "]"
        For Each str카드 As String In g_작업환경.str카드리스트
            Dim s() As String = (str카드 & "===").Split("="c)
            grid.Rows.Add(s(0), s(1), s(2), s(3), "")
        Next
        ' The voucher's current card amount starts on the first card.
        If grid.Rows.Count > 0 AndAlso m_d카드금액 <> 0 Then grid.Rows(0).Cells(4).Value = cls작업환경.format_internal(m_d카드금액)
        grid.ReadOnly = (m_str작업종류 = DbManager.cls작업종류.조회)
        btn확인.Enabled = Not grid.ReadOnly
    End Sub

    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim d As Double
        grid.EndEdit()
        m_d합계금액 = 0
        m_str첫번째카드번호 = ""
        For Each row As DataGridViewRow In grid.Rows
            d = cls공통.checknull(row.Cells(4).Value, "D")
            If d <> 0 AndAlso m_str첫번째카드번호 = "" Then
                m_str첫번째카드구분 = row.Cells(0).Value
                m_str첫번째카드번호 = row.Cells(1).Value
                m_str첫번째카드명 = row.Cells(2).Value
                m_str첫번째카드은행명 = row.Cells(3).Value
            End If
            m_d합계금액 += d
        Next
        m_bModified = True
        Me.Close()
    End Sub
End Class
