''' <summary>
''' Bank amount of a voucher split over the company's accounts: one row per account with an amount
''' column. 확인 writes each account that got an amount as the voucher's temporary line (계좌내역_임시,
''' replacing the voucher's earlier lines) and returns the total in m_d합계금액 and the first account that
''' got an amount (the voucher shows it in its account combo); m_bWrittenData tells the voucher to take them.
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
        ' Each account shows the voucher's lines for it; without lines its current bank amount starts on the first.
        loadRows(g_작업환경.str계좌리스트, m_d은행금액, "계좌번호", "입금액+출금액", _
                 cls은행계좌내역.TBLNAME_계좌내역임시, cls은행계좌내역.TBLNAME_계좌내역)
    End Sub

    ' Writes the row and keeps the first account that got an amount; Nothing starts over.
    Protected Overrides Sub takeRow(ByVal row As DataGridViewRow, ByVal d금액 As Double)
        If row Is Nothing Then
            m_str첫번째계좌번호 = ""
            Call cls은행계좌내역.delete계좌내역임시레코드(m_거래일자, m_전표번호)
            Exit Sub
        End If
        Dim o As cls전표 = get전표()
        o.계좌번호 = row.Cells(0).Value : o.은행금액 = d금액
        Call cls은행계좌내역.write계좌내역임시레코드_일괄처리(o, DbManager.cls기록종류.추가)
        If m_str첫번째계좌번호 = "" Then
            m_str첫번째계좌번호 = row.Cells(0).Value
            m_str첫번째계좌명 = row.Cells(1).Value
            m_str첫번째계좌은행명 = row.Cells(2).Value
        End If
    End Sub

    Protected Overrides Sub setWritten()
        m_bWrittenData = True
    End Sub
End Class
