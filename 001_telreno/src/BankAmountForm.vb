''' <summary>
''' Bank amount of a voucher split over the company's accounts: one row per account with an amount
''' column. 확인 returns the total in m_d합계금액 and the first account that got an amount (the
''' voucher shows it in its account combo); m_bWrittenData tells the voucher to take them.
''' </summary>
Public Class BankAmountForm
    Inherits AmountSplitForm

    Public m_n입출금구분 As Integer
    Public m_d은행금액 As Double

    Public m_bWrittenData As Boolean = False
    Public m_str첫번째계좌번호 As String = ""
    Public m_str첫번째계좌명 As String = ""
    Public m_str첫번째계좌은행명 As String = ""

    Public Sub New()
        MyBase.New("은행금액", 480, "계좌번호", "계좌명", "은행명")
    End Sub

    Private Sub BankAmountForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The voucher's current bank amount starts on the first account.
        loadRows(g_작업환경.str계좌리스트, m_d은행금액)
    End Sub

    ' Keeps the first account that got an amount; Nothing starts over.
    Protected Overrides Sub takeRow(ByVal row As DataGridViewRow)
        If row Is Nothing Then
            m_str첫번째계좌번호 = ""
        ElseIf m_str첫번째계좌번호 = "" Then
            m_str첫번째계좌번호 = row.Cells(0).Value
            m_str첫번째계좌명 = row.Cells(1).Value
            m_str첫번째계좌은행명 = row.Cells(2).Value
        End If
    End Sub

    Protected Overrides Sub setWritten()
        m_bWrittenData = True
    End Sub
End Class
