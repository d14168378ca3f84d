''' <summary>
''' Card amount of a voucher split over the company's cards: one row per card with an amount
''' column. 확인 writes each card that got an amount as the voucher's temporary line (카드내역_임시,
''' replacing the voucher's earlier lines) and returns the total in m_d합계금액 and the first card that got
''' an amount (the voucher shows it in its card combo); m_bModified tells the voucher to take them.
''' </summary>
Public Class CardAmountForm
    Inherits AmountSplitForm

    Public m_카드거래종류 As String
    Public m_d카드금액 As Double

    Public m_bModified As Boolean = False
    Public m_str첫번째카드구분 As String = ""
    Public m_str첫번째카드번호 As String = ""
    Public m_str첫번째카드명 As String = ""
    Public m_str첫번째카드은행명 As String = ""

    Public Sub New()
        MyBase.New("카드금액", 540, "카드구분", "카드번호", "카드명", "은행명")
    End Sub

    Private Sub CardAmountForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Each card shows the voucher's lines for it; without lines its current card amount starts on the first.
        loadRows(g_작업환경.str카드리스트, m_d카드금액, "카드구분, 카드번호", "거래금액", _
                 cls카드내역.TBLNAME_카드내역임시, cls카드내역.TBLNAME_카드내역)
    End Sub

    ' Writes the row and keeps the first card that got an amount; Nothing starts over.
    Protected Overrides Sub takeRow(ByVal row As DataGridViewRow, ByVal d금액 As Double)
        If row Is Nothing Then
            m_str첫번째카드번호 = ""
            Call cls카드내역.delete카드내역임시레코드(m_거래일자, m_전표번호)
            Exit Sub
        End If
        Dim o As cls전표 = get전표()
        o.카드거래종류 = m_카드거래종류 : o.카드구분 = row.Cells(0).Value : o.카드번호 = row.Cells(1).Value : o.카드금액 = d금액
        ' Each line carries its own card's fee rate, as the voucher's single card does.
        Dim card As New cls신용카드
        card.카드구분 = o.카드구분 : card.카드번호 = o.카드번호 : card.get신용카드레코드()
        o.카드수수료율 = card.카드수수료율
        Call cls카드내역.write전표2카드내역임시레코드(o, DbManager.cls기록종류.추가, Nothing, 0, "", "N")
        If m_str첫번째카드번호 = "" Then
            m_str첫번째카드구분 = row.Cells(0).Value
            m_str첫번째카드번호 = row.Cells(1).Value
            m_str첫번째카드명 = row.Cells(2).Value
            m_str첫번째카드은행명 = row.Cells(3).Value
        End If
    End Sub

    Protected Overrides Sub setWritten()
        m_bModified = True
    End Sub
End Class
