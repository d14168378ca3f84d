''' <summary>
''' Tax invoice screen (2106) opened modally by the slip screens after they have filled a
''' cls세금계산서 for the voucher. It shows the invoice; 인쇄 prints it on the tax invoice printer
''' with its margins and marks the voucher's 계산서출력여부 'Y', which the callers read back.
''' 품목별 prints the slip's own lines (*_계산서용), otherwise the one-line summary.
''' </summary>
Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Private m_세금계산서 As cls세금계산서

    Private lb계산서 As New Label
    Private WithEvents chk품목별 As New CheckBox
    Private WithEvents btn인쇄 As New Button
    Private WithEvents btn닫기 As New Button
    Private WithEvents m_인쇄문서 As New Printing.PrintDocument

    Public Sub New()
        Me.Text = "2106-세금계산서"
        Me.ClientSize = New Size(560, 420)
        lb계산서.Location = New Point(12, 12) : lb계산서.Size = New Size(536, 360)
        lb계산서.Font = New Font(FontFamily.GenericMonospace, 9)
        chk품목별.Name = "chk품목별" : chk품목별.Text = "품목별" : chk품목별.Checked = True : chk품목별.Location = New Point(12, 385)
        btn인쇄.Name = "btn인쇄" : btn인쇄.Text = "인쇄" : btn인쇄.Location = New Point(360, 385)
        btn닫기.Name = "btn닫기" : btn닫기.Text = "닫기" : btn닫기.Location = New Point(460, 385)
        Me.Controls.AddRange(New Control() {lb계산서, chk품목별, btn인쇄, btn닫기})
    End Sub

    Public Sub set세금계산서(ByVal 세금계산서 As cls세금계산서)
        m_세금계산서 = 세금계산서
        lb계산서.Text = 계산서내용()
    End Sub

    Private Sub chk품목별_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk품목별.CheckedChanged
        If m_세금계산서 IsNot Nothing Then lb계산서.Text = 계산서내용()
    End Sub

    ' The invoice as text lines: buyer, date, up to four item lines, totals, payment and 영수/청구.
    Private Function 계산서내용() As String
        Dim f As Func(Of Double, String) = Function(d) cls작업환경.format_internal(d)
        Dim s As New System.Text.StringBuilder
        With m_세금계산서
            s.AppendLine("세 금 계 산 서 (공급받는자)")
            s.AppendLine("등록번호: " & .사업자번호 & "   상호: " & .상호 & "   성명: " & .대표자성명)
            s.AppendLine("주소: " & .사업장주소)
            s.AppendLine("업태: " & .업태 & "   종목: " & .종목)
            s.AppendLine("작성일자: " & .년월일 & "   공급가액: " & f(.합계공급가액) & "   세액: " & f(.합계세액))
            s.AppendLine("월일  품목 / 규격 / 수량 / 단가 / 공급가액 / 세액")
            For i As Integer = 0 To cls세금계산서.품목수 - 1
                If chk품목별.Checked AndAlso .적요_계산서용(i) <> "" Then
                    s.AppendLine(.월일(0) & "  " & .적요_계산서용(i) & " / " & .규격_계산서용(i) & " / " & f(.수량_계산서용(i)) & " / " & _
                                 f(.단가_계산서용(i)) & " / " & f(.공급가액_계산서용(i)) & " / " & f(.세액_계산서용(i)))
                ElseIf Not chk품목별.Checked AndAlso .상품명(i) <> "" Then
                    s.AppendLine(.월일(i) & "  " & .상품명(i) & " / " & .상품규격(i) & " / " & f(.수량(i)) & " / " & _
                                 f(.단가(i)) & " / " & f(.공급가액(i)) & " / " & f(.세액(i)))
                End If
            Next
            s.AppendLine("합계금액: " & f(.합계금액))
            If g_작업환경.세금계산서_결제내역_표시여부 Then
                s.AppendLine("현금: " & f(.현금) & "   수표: " & f(.수표) & "   어음: " & f(.어음) & "   외상미수금: " & f(.외상미수금))
            End If
            s.AppendLine("이 금액을 " & IIf(.b영수, "영수", "청구") & "함")
        End With
        Return s.ToString
    End Function

    Private Sub btn인쇄_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn인쇄.Click
        Try
            If g_작업환경.세금계산서_프린터명 <> "" Then m_인쇄문서.PrinterSettings.PrinterName = g_작업환경.세금계산서_프린터명
            m_인쇄문서.Print()
            Dim 전표 As New cls전표("")
            전표.거래일자 = Date.Parse(m_세금계산서.거래일자)
            전표.전표번호 = m_세금계산서.전표번호
            전표.update계산서출력여부("Y")
            Me.Close()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg("2106", "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub btn닫기_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn닫기.Click
        Me.Close()
    End Sub

    ' Draws the same text from the tax invoice margins (millimetres) in the printer's unit, 1/100 inch. Mono's
    ' printer graphics (libgdiplus) places and sizes DrawString's text in points whatever the page unit:
    ' in points at a 0.72 transform the text comes out in 1/100 inch.
    Private Sub m_인쇄문서_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles m_인쇄문서.PrintPage
        If Type.GetType("Mono.Runtime") IsNot Nothing Then e.Graphics.PageUnit = GraphicsUnit.Point : e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
        e.Graphics.DrawString(계산서내용(), lb계산서.Font, Brushes.Black, cls작업환경.mm2punit(10 + g_작업환경.세금계산서_여백_왼쪽), cls작업환경.mm2punit(10 + g_작업환경.세금계산서_여백_위쪽))
    End Sub
End Class
