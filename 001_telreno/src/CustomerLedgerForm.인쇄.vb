' Prints the customer ledger held in spread거래처원장's active sheet as paged output with a header,
' column titles, wrapped and coloured data rows, and a footer. process인쇄 prepares
' UltraPrintDocument1 and then either prints it after the print dialog returns OK or opens it in a
' maximised preview window. pd1_PrintPage draws one page per call and keeps its position in the
' form-level current_row and page_no fields, so each call resumes at the first row the previous
' page did not print. process닫기 closes the form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class CustomerLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one page: title, search conditions and contact line, column titles, as many sheet
    ''' rows as fit between start_y and end_y, then the footer. It sets e.HasMorePages from the
    ''' remaining rows, the bBreak flag and the chosen page range. When a From/To range is active,
    ''' it loops back through NextPage to lay out pages before PrintFrom within the same call, so
    ''' the first page actually drawn is the requested one.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim PrintAction As PrintRange
        Dim PrintFrom As Integer
        Dim PrintTo As Integer

        ' The range settings are read once per call, because the GoTo loop below reuses them for
        ' every skipped page.
        PrintAction = e.PageSettings.PrinterSettings.PrintRange
        PrintFrom = e.PageSettings.PrinterSettings.FromPage
        PrintTo = e.PageSettings.PrinterSettings.ToPage

        Dim paper_width As Double
        Dim paper_height As Double
        Dim inform As String
        Dim start_x As Single
        Dim head_y As Single

        Dim bBreak As Boolean = False
        Dim clr입금 As System.Drawing.Color
        Dim clr출금 As System.Drawing.Color
        Dim clr기타 As System.Drawing.Color

        clr입금 = System.Drawing.Color.Red
        clr출금 = System.Drawing.Color.Blue
        clr기타 = System.Drawing.Color.Green

        ' In monochrome output every transaction colour becomes black and demoBrush is replaced by
        ' a light gray brush. The old brush is disposed first, and this happens again on each page
        ' printed without colour.
        If Not e.PageSettings.Color Then
            demoBrush.Dispose()
            demoBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
            clr입금 = System.Drawing.Color.Black
            clr출금 = System.Drawing.Color.Black
            clr기타 = System.Drawing.Color.Black
        End If

        ' The page is cleared to white once per call. Skipped pages draw nothing because their
        ' clip is empty, so they leave no marks to clear.
        e.Graphics.Clear(System.Drawing.Color.White)

        Dim string_size As System.Drawing.SizeF
        Dim wrapped_text As String

        Dim s_divider_y As Single
        Dim row_count As Integer

        Dim item_brush As System.Drawing.Brush
        Dim value As Double
        Dim item_font As Font

        Dim item_left As Single
        Dim item_step As Single
        Dim item_title() As String
        Dim item_align() As String
        Dim item_index() As Integer

        Dim item_x() As Double
        Dim item_wx() As Double
        Dim max_item As Single

        Dim left As Single
        Dim right As Single
        Dim ll As Single
        Dim rr As Single
        Dim tt As Single
        Dim bb As Single
        Dim remained_string As String

        Dim line_pen As System.Drawing.Pen
        Dim gray_pen As System.Drawing.Pen

        Dim bk100_brush As System.Drawing.SolidBrush

        Dim bk_rect As System.Drawing.RectangleF
        Dim bk100_rect As System.Drawing.RectangleF
        Try
NextPage:
            ' This test uses a strict less-than, so the page whose number equals PrintFrom is
            ' drawn normally.
            If (PrintAction) = PrintRange.SomePages And page_no < PrintFrom Then
                e.Graphics.SetClip(New System.Drawing.RectangleF(0, 0, 0, 0))
            End If
            ' l is the working row cursor for this page. It is written back to current_row only
            ' after the row loop finishes.
            l = current_row

            With spread거래처원장.ActiveSheet
                ' Nothing is drawn unless the whole job is printing or page_no falls inside the
                ' From/To range chosen in the print dialog. Pages before the range are laid out
                ' with an empty clip, so they consume their rows without drawing.
                If (((PrintAction) = PrintRange.AllPages Or ((PrintAction) = PrintRange.SomePages And page_no <= PrintTo))) And l < .RowCount Then

                    ' These sizes are passed through mm2unit like every other layout offset here.
                    ' They set the title centre, the right-aligned header items, the full-width
                    ' rules and the bottom of the data area.
                    paper_width = 197
                    paper_height = 261

                    ' The title is centred on the page. start_x is the horizontal middle, and the
                    ' text starts half its measured width to the left of it.
                    start_x = Me.base_x + mm2unit(paper_width / 2)
                    head_y = Me.base_y + mm2unit(1)

                    left = start_x
                    bk_rect.Y = head_y
                    string_size = e.Graphics.MeasureString(ScreenId, font제목)
                    left = start_x - (string_size.Width / 2)
                    e.Graphics.DrawString(ScreenId, font제목, CType(brush, System.Drawing.Brush), left, bk_rect.Y)

                    start_x = Me.base_x + mm2unit(1)
                    head_y = Me.base_y + mm2unit(10)

                    left = start_x
                    bk_rect.Y = head_y

                    ' The customer name field is split by getsplitvalue, and parts 0 and 1 are
                    ' shown as "name(part1)". An empty 전표종류 condition is printed as "전체".
                    inform = "거래처명: " & cls공통.getsplitvalue(VB.Trim(Me.ed거래처명.Text), 0) & "(" & cls공통.getsplitvalue(VB.Trim(Me.ed거래처명.Text), 1) & ")" & ", 전표종류: "
                    If m_cls검색조건.전표종류 = "" Then
                        inform = inform & "전체"
                    Else
                        inform = inform & cls전표.get전표종류명(m_cls검색조건.전표종류)
                    End If

                    If m_cls검색조건.검색어 <> "" Then
                        inform = inform & ", 검색어: " & m_cls검색조건.검색어
                    End If

                    e.Graphics.DrawString(inform, font거래처, CType(brush, System.Drawing.Brush), left, bk_rect.Y)

                    ' The contact line is drawn only when at least one number exists. 전화 takes
                    ' precedence over 긴급전화, the fax number is appended, and the line is
                    ' right-aligned to the paper edge, raised 3.8 above the customer line.
                    If m_cls거래처마스터.전화 <> "" Or m_cls거래처마스터.긴급전화 <> "" Or m_cls거래처마스터.팩스 <> "" Then
                        inform = ""
                        If m_cls거래처마스터.전화 <> "" Then
                            inform = inform & "전화: " & m_cls거래처마스터.전화
                        ElseIf m_cls거래처마스터.긴급전화 <> "" Then
                            inform = inform & "전화: " & m_cls거래처마스터.긴급전화
                        End If

                        If m_cls거래처마스터.팩스 <> "" Then
                            inform = inform & " 팩스: " & m_cls거래처마스터.팩스
                        End If
                        string_size = e.Graphics.MeasureString(inform, font전화)
                        left = Me.base_x + mm2unit(paper_width) - string_size.Width
                        e.Graphics.DrawString(inform, font전화, CType(brush, System.Drawing.Brush), left, bk_rect.Y - mm2unit(3.8))
                    End If

                    ' The search period uses short date strings and is right-aligned on the same
                    ' baseline as the customer line.
                    inform = "기간: " & Me.m_cls검색조건.시작일자.ToShortDateString & "부터 " & Me.m_cls검색조건.종료일자.ToShortDateString & "까지"
                    string_size = e.Graphics.MeasureString(inform, font거래처)
                    left = Me.base_x + mm2unit(paper_width) - string_size.Width
                    e.Graphics.DrawString(inform, font거래처, CType(brush, System.Drawing.Brush), left, bk_rect.Y)


                    bk_rect.Y = bk_rect.Y + mm2unit(3.3)
                    bk_rect.Y = bk_rect.Y + mm2unit(0.5)


                    left = Me.base_x
                    right = left + mm2unit(paper_width)
                    bk_rect.Y = bk_rect.Y
                    e.Graphics.DrawLine(pen, left, bk_rect.Y, right, bk_rect.Y)

                    bk_rect.Y = bk_rect.Y + mm2unit(1)


                    ' These are parallel arrays indexed by printed column. item_index gives the
                    ' sheet column, "C" columns start at item_wx(j) and wrap before item_wx(j+1),
                    ' and "D" columns are right-aligned to end at item_x(j). item_wx has five
                    ' entries, enough for the four "C" columns plus the right edge of the last
                    ' one. Case 1 below reaches item_wx(j+2).
                    item_title = New String() {"거래일자", "번호", "종류", "적요", "수량", "단가", "거래금액", "외출잔액", "외입잔액", "외상잔액"}
                    item_align = New String() {"C", "C", "C", "C", "D", "D", "D", "D", "D", "D"}
                    item_index = New Integer() {0, 1, 3, 4, 5, 6, 9, 14, 20, 21}
                    item_x = New Double() {20, 30, 40, 88, 99, 117, 136, 156, 176, 196}
                    item_wx = New Double() {0, 21, 30, 40, 90}

                    ' The two balance titles change when the balances are printed combined. Cases
                    ' 14 and 20 below then add pairs of sheet columns.
                    If Not chk잔액분리인쇄.Checked Then
                        item_title(7) = "외상매출금"
                        item_title(8) = "외상매입금"
                    End If

                    ' Without item details, the 수량 title is blanked and the 단가 position is titled
                    ' 결제방법. Only titles change here; the cell lookups stay the same.
                    If Not chk품목포함.Checked Then
                        item_title(4) = ""
                        item_title(5) = "결제방법"
                    End If

                    For i = 0 To UBound(item_x)
                        inform = item_title(i)
                        If item_align(i) = "C" Then
                            left = Me.base_x + mm2unit(item_wx(i))

                            ' The first title is shifted one extra step right, which matches
                            ' item_left and the footer's company-name offset.
                            If i = 0 Then
                                left = left + mm2unit(1)
                            End If
                        Else
                            ' Right-aligned titles end exactly at item_x(i). For example, a title
                            ' measured 10 units wide under a 20-unit edge starts at 10.
                            string_size = e.Graphics.MeasureString(inform, font자료타이틀)
                            left = Me.base_x + mm2unit(item_x(i)) - string_size.Width
                        End If

                        e.Graphics.DrawString(inform, font자료타이틀, CType(brush, System.Drawing.Brush), left, bk_rect.Y)

                    Next i
                    bk_rect.Y = bk_rect.Y + mm2unit(3.3)

                    bk_rect.Y = bk_rect.Y + mm2unit(1)
                    bk_rect.Y = bk_rect.Y
                    left = Me.base_x
                    e.Graphics.DrawLine(pen, left, bk_rect.Y, right, bk_rect.Y)

                    bk_rect.Y = bk_rect.Y + mm2unit(0.5)

                    ' start_y, end_y and data_step are form fields, not locals. end_y is first the
                    ' paper bottom and is then snapped to a whole number of rows.
                    start_y = bk_rect.Y
                    end_y = base_y + mm2unit(paper_height)
                    data_step = mm2unit(FSIZE_자료)

                    ' Assigning the quotient to an Integer rounds it to the nearest whole number
                    ' under Option Strict Off. For example, a span of 200 with a step of 3.5 gives
                    ' 57.14, so row_count is 57 and end_y becomes start_y + 199.5.
                    row_count = (end_y - start_y) / data_step
                    '이 부분은 데이타 출력 부분의 세로 길이가 출력되는 길이와 꼭 맞지
                    '않기 때문에 어색하게 출력되는 것(두 개의 구분선이 너(좁)무 가깝거나 멀리 떨어진 것) 방지
                    end_y = start_y + row_count * data_step

                    left = Me.base_x
                    ' The bottom rule sits on the snapped end_y, so it lines up with the last row
                    ' slot.
                    bk_rect.Y = end_y
                    right = Me.base_x + mm2unit(paper_width)
                    e.Graphics.DrawLine(pen, left, bk_rect.Y, right, bk_rect.Y)


                    bk_rect.Y = bk_rect.Y + mm2unit(0.5)

                    left = Me.base_x + mm2unit(1)
                    inform = g_작업환경.회사정보.상호
                    ' When the key check fails or the first three characters of 사업자번호 equal
                    ' getZero3, getDCN replaces the company name. It is also drawn twice in
                    ' demoBrush at fixed offsets of 292.25 and 876.75 below base_y.
                    If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or VB.Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                        inform = cls환경설정.getDCN()
                        e.Graphics.DrawString(inform, fontDemo, CType(demoBrush, System.Drawing.Brush), Me.base_x, Me.base_y + 292.25)
                        e.Graphics.DrawString(inform, fontDemo, CType(demoBrush, System.Drawing.Brush), Me.base_x, Me.base_y + 292.25 + 292.25 + 292.25)
                    End If
                    e.Graphics.DrawString(inform, font상호, CType(brush, System.Drawing.Brush), left, bk_rect.Y)

                    left = Me.base_x + mm2unit(paper_width)
                    ' The right footer holds product name, version, the current time in sortable
                    ' universal format with the trailing Z removed, and page_no with thousand
                    ' separators. For example, page 1234 prints as "Page: 1,234".
                    inform = System.Windows.Forms.Application.ProductName & "(" & System.Windows.Forms.Application.ProductVersion & ")" & "  " & DateTime.Now.ToString("u").Replace("Z", "") & "  Page: " & VB.Format(page_no, "#,##0")
                    string_size = e.Graphics.MeasureString(inform, font페이지)
                    left = left - string_size.Width

                    e.Graphics.DrawString(inform, font페이지, CType(brush, System.Drawing.Brush), left, bk_rect.Y)

                    item_left = Me.base_x + mm2unit(1)
                    item_step = start_y

                    i = 0
                    ' row_count is recomputed from the snapped end_y, so it now divides exactly.
                    ' With the numbers above it stays 57.
                    row_count = (end_y - start_y) / data_step
                    value = 0
                    bk_rect.Y = item_step
                    ' All columns of a row start at the same s_divider_y. Wrapped text can push
                    ' bk_rect.Y down for one column, and max_item keeps the deepest point so the
                    ' next row starts below the tallest cell.
                    While i < row_count
                        If l >= .RowCount Then Exit While
                        s_divider_y = bk_rect.Y

                        max_item = bk_rect.Y
                        For j = 0 To UBound(item_x)
                            ' Y is reset for every column, so wrapping in one column does not
                            ' shift the next column of the same row.
                            bk_rect.Y = s_divider_y
                            item_font = font자료
                            item_brush = Me.brush
                            ' Text columns are wrapped inside the left/right bounds taken from
                            ' item_wx. Each Case below may change the text, the bounds, the brush
                            ' or the font before the wrap loop.
                            If item_align(j) = "C" Then
                                left = Me.base_x + mm2unit(item_wx(j))
                                right = Me.base_x + mm2unit(item_wx(j + 1))

                                item_step = data_step

                                Select Case item_index(j)
                                    ' The voucher number "0" is blanked. A nonzero sheet column 2
                                    ' is appended in parentheses, and the right bound widens to
                                    ' item_wx(j+2) so the longer text can use the 종류 area. For
                                    ' example, number 12 with column 2 equal to 3 prints "12 (3)".
                                    Case 1
                                        wrapped_text = Trim(cls공통.checknull(.Cells(l, item_index(j)).Text, "S"))
                                        If wrapped_text = "0" Then wrapped_text = ""
                                        If CInt(cls공통.checknull(.Cells(l, 2).Text, "N")) <> 0 Then
                                            wrapped_text = wrapped_text & " (" & cls공통.checknull(.Cells(l, 2).Text, "N") & ")"
                                            right = Me.base_x + mm2unit(item_wx(j + 2))
                                        End If
                                    ' The type text is blanked when column 2 is nonzero, because
                                    ' the widened 번호 cell occupies its space. The colour comes
                                    ' from part 1 of sheet column 3. This cell gets its own font,
                                    ' which is disposed after drawing.
                                    Case 3
                                        If CInt(cls공통.checknull(.Cells(l, 2).Text, "N")) <> 0 Then
                                            wrapped_text = ""
                                        Else
                                            wrapped_text = cls공통.checknull(.Cells(l, item_index(j)).Text, "S")
                                        End If

                                        Dim s_transaction_type As String = cls공통.getsplitvalue(cls공통.checknull(.GetValue(l, 3), "S"), 1)
                                        If s_transaction_type = cls전표종류.입금 Then
                                            item_brush = New System.Drawing.SolidBrush(clr입금)
                                        ElseIf s_transaction_type = cls전표종류.출금 Then
                                            item_brush = New System.Drawing.SolidBrush(clr출금)
                                        End If
                                        item_font = New Font("굴림", 2.8F, FontStyle.Regular, GraphicsUnit.Millimeter)

                                    ' When column 3 has a code in part 0, sheet column 8 is
                                    ' printed in parentheses right-aligned at item_x(5). The
                                    ' description is then wrapped in a narrower span that ends 6
                                    ' before that edge.
                                    Case 4
                                        item_font = font상품
                                        Dim s_소분류코드 As String = cls공통.getsplitvalue(cls공통.checknull(.Cells(l, item_index(2)).Text, "S"), 0)
                                        If s_소분류코드 <> "" Then
                                            wrapped_text = "(" & cls공통.checknull(.GetValue(l, 8), "S") & ")"
                                            string_size = e.Graphics.MeasureString(wrapped_text, item_font)
                                            right = Me.base_x + mm2unit(item_x(5))
                                            ll = right - string_size.Width
                                            e.Graphics.DrawString(wrapped_text, item_font, CType(item_brush, System.Drawing.Brush), ll, bk_rect.Y)
                                            right = Me.base_x + mm2unit(item_x(5)) - mm2unit(6)
                                            wrapped_text = Trim(cls공통.checknull(.Cells(l, item_index(j)).Text, "S"))

                                            ' With item details included, a thin rule is drawn
                                            ' under the row from item_wx(1) to item_x(6), just
                                            ' above the next row slot.
                                            If chk품목포함.Checked Then
                                                ll = Me.base_x + mm2unit(item_wx(1))
                                                tt = bk_rect.Y + mm2unit(FSIZE_자료 - 0.1)
                                                rr = Me.base_x + mm2unit(item_x(6))
                                                bb = tt
                                                line_pen = New System.Drawing.Pen(System.Drawing.Color.Black, mm2unit(0.1))
                                                e.Graphics.DrawLine(line_pen, ll, tt, rr, bb)
                                                line_pen.Dispose()
                                            End If
                                        Else
                                            wrapped_text = Trim(cls공통.checknull(.Cells(l, item_index(j)).Text, "S"))
                                            Select Case wrapped_text
                                                ' Summary labels get a thin rule above the row from
                                                ' item_wx(3) to item_x(9). The rule is skipped on
                                                ' sheet row 0, where there is nothing above to
                                                ' separate.
                                                Case "전월 이월잔액", "전일 이월잔액", "일계", "월계", "누계"
                                                    gray_pen = New System.Drawing.Pen(System.Drawing.Color.Black, mm2unit(0.1))

                                                    ll = Me.base_x + mm2unit(item_wx(3))
                                                    rr = Me.base_x + mm2unit(item_x(9))
                                                    tt = bk_rect.Y - mm2unit(0.1)
                                                    bb = tt
                                                    If l <> 0 Then e.Graphics.DrawLine(gray_pen, ll, tt, rr, bb)
                                                    gray_pen.Dispose()

                                                    Select Case wrapped_text
                                                        ' Carry-forward and 누계 rows are also shaded light
                                                        ' gray for one row height across the same span. 일계
                                                        ' and 월계 get only the rule.
                                                        Case "전월 이월잔액", "전일 이월잔액", "누계"
                                                            tt = bk_rect.Y
                                                            bb = bk_rect.Y + data_step
                                                            bk100_brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(&HF0, &HF0, &HF0))
                                                            bk100_rect = New RectangleF(ll, tt, rr - ll, bb - tt)
                                                            e.Graphics.FillRectangle(bk100_brush, bk100_rect)
                                                            bk100_brush.Dispose()
                                                    End Select

                                                Case Else
                                                    ' Rows whose column 25 is "7" are shaded only when
                                                    ' column 4 starts with "(외상". Any other row moves
                                                    ' its left bound back to item_wx(j-2), so the
                                                    ' description starts at the 번호 column's left edge
                                                    ' and still wraps at item_wx(4).
                                                    If cls공통.checknull(.Cells(l, 25).Text, "S") = "7" Then
                                                        ll = left
                                                        rr = Me.base_x + mm2unit(item_x(9))
                                                        tt = bk_rect.Y
                                                        bb = bk_rect.Y + data_step
                                                        bk100_brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(&HF0, &HF0, &HF0))
                                                        bk100_rect = New RectangleF(ll, tt, rr - ll, bb - tt)
                                                        If Mid(cls공통.checknull(.Cells(l, 4).Text, "S"), 1, 3) = "(외상" Then
                                                            e.Graphics.FillRectangle(bk100_brush, bk100_rect)
                                                        End If
                                                        bk100_brush.Dispose()
                                                    Else
                                                        left = Me.base_x + mm2unit(item_wx(j - 2))
                                                    End If
                                            End Select


                                            ' Both carry-forward labels begin with 전월 or 전일, so
                                            ' this test picks them out to draw in clr기타.
                                            If Mid(wrapped_text, 1, 2) = "전월" Or Mid(wrapped_text, 1, 2) = "전일" Then
                                                item_brush = New System.Drawing.SolidBrush(clr기타)
                                            End If

                                            item_font = font상품
                                            item_step = data_step
                                        End If
                                    Case Else
                                        wrapped_text = Trim(cls공통.checknull(.Cells(l, item_index(j)).Text, "S"))
                                End Select

                                ' Only part 0 of the text is printed, so anything after the
                                ' separator used by getsplitvalue is dropped.
                                wrapped_text = cls공통.getsplitvalue(wrapped_text, 0)
                                ' Text that fits is left for the single DrawString after the loop.
                                ' Text that is too wide is grown one character at a time until it
                                ' overflows. The characters before the overflowing one are drawn,
                                ' the rest carries to the next line, and Y advances by item_step.
                                While (True)
                                    string_size = e.Graphics.MeasureString(wrapped_text, item_font)
                                    remained_string = ""
                                    If string_size.Width > right - left Then
                                        For k = 1 To wrapped_text.Length
                                            remained_string = remained_string & Mid(wrapped_text, k, 1)
                                            string_size = e.Graphics.MeasureString(remained_string, item_font)
                                            If string_size.Width > right - left Then
                                                remained_string = Mid(wrapped_text, k)
                                                wrapped_text = Mid(wrapped_text, 1, k - 1)
                                                Exit For
                                            End If
                                        Next k
                                    End If

                                    ' An empty remainder means the current text fits, and the
                                    ' final piece is drawn after the If block. For example,
                                    ' "ABCDE" where "ABCD" overflows draws "ABC" here and "DE"
                                    ' later, one line lower.
                                    If remained_string = "" Then Exit While

                                    e.Graphics.DrawString(wrapped_text, item_font, CType(item_brush, System.Drawing.Brush), left, bk_rect.Y)
                                    wrapped_text = remained_string
                                    bk_rect.Y = bk_rect.Y + item_step
                                End While
                            Else
                                Dim s_transaction_type As String

                                ' Numeric columns are formatted with format_internal from the cell
                                ' read with the "D" null handling. The cases below may replace,
                                ' blank or recolour that text.
                                wrapped_text = cls작업환경.format_internal(cls공통.checknull(.Cells(l, item_index(j)).Text, "D"))
                                Select Case item_index(j)
                                    ' The transaction amount is coloured by the type in part 1 of
                                    ' column 3. Ordinary rows take the amount from sheet column 7
                                    ' when column 25 is "3", otherwise from column 9. Summary rows
                                    ' keep their own column 9 value, and zero prints blank.
                                    Case 9
                                        s_transaction_type = cls공통.getsplitvalue(cls공통.checknull(.GetValue(l, 3), "S"), 1)
                                        If s_transaction_type = cls전표종류.입금 Then
                                            item_brush = New System.Drawing.SolidBrush(clr입금)
                                        ElseIf s_transaction_type = cls전표종류.출금 Then
                                            item_brush = New System.Drawing.SolidBrush(clr출금)
                                        End If

                                        Select Case cls공통.checknull(.GetValue(l, 4), "S")
                                            Case "전월 이월잔액", "전일 이월잔액", "일계", "월계", "누계"
                                            Case Else
                                                If cls공통.checknull(.Cells(l, 25).Text, "S") = "3" Then
                                                    wrapped_text = cls작업환경.format_internal(cls공통.checknull(.Cells(l, 7).Text, "D"))
                                                Else
                                                    wrapped_text = cls작업환경.format_internal(cls공통.checknull(.Cells(l, 9).Text, "D"))
                                                End If
                                        End Select
                                        If wrapped_text = "0" Then wrapped_text = ""

                                    ' In combined mode the first balance is column 12 plus column
                                    ' 18. It is blank for carry-forward rows that have no code in
                                    ' column 3. 일계 and 월계 keep the default colour. Positive values
                                    ' use clr입금 and negative values clr출금. In split mode the plain
                                    ' column-14 text from above is printed.
                                    Case 14
                                        If Not chk잔액분리인쇄.Checked Then
                                            wrapped_text = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(l, 12).Text, "D")) + CDbl(cls공통.checknull(.Cells(l, 18).Text, "D")))
                                            If cls공통.getsplitvalue(VB.Trim(cls공통.checknull(.Cells(l, item_index(2)).Text, "S")), 0) = "" And (VB.Trim(.Cells(l, 4).Text) = "전일 이월잔액" Or VB.Trim(.GetValue(l, 4)) = "전월 이월잔액") Then
                                                wrapped_text = ""
                                            Else
                                                If Not (VB.Trim(.GetValue(l, 4)) = "일계" Or VB.Trim(.GetValue(l, 4)) = "월계") Then
                                                    If VB.Trim(.GetValue(l, 4)) = "누계" Then
                                                        If Not chk누계인쇄.Checked Then wrapped_text = ""
                                                        ' An unchecked 총액 option makes the 누계 row the last
                                                        ' one printed. bBreak ends the row loop after this
                                                        ' row and stops further pages.
                                                        If Not chk총액인쇄.Checked Then bBreak = True
                                                    End If

                                                    value = cls공통.checknull(wrapped_text, "D")
                                                    If value > 0 Then
                                                        item_brush = New System.Drawing.SolidBrush(clr입금)
                                                    ElseIf value < 0 Then
                                                        item_brush = New System.Drawing.SolidBrush(clr출금)
                                                    End If

                                                    If wrapped_text = "0" Then wrapped_text = ""
                                                End If
                                            End If
                                        End If
                                    ' The second combined balance adds columns 13 and 19 and
                                    ' follows the same blanking rules as the first. Its colours
                                    ' are reversed: positive uses clr출금 and negative uses clr입금.
                                    ' This case never sets bBreak.
                                    Case 20
                                        If Not chk잔액분리인쇄.Checked Then
                                            wrapped_text = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(l, 13).Text, "D")) + CDbl(cls공통.checknull(.Cells(l, 19).Text, "D")))
                                            If cls공통.getsplitvalue(VB.Trim(cls공통.checknull(.Cells(l, item_index(2)).Text, "S")), 0) = "" And (VB.Trim(.Cells(l, 4).Text) = "전일 이월잔액" Or VB.Trim(.GetValue(l, 4)) = "전월 이월잔액") Then
                                                wrapped_text = ""
                                            Else
                                                If Not (VB.Trim(.GetValue(l, 4)) = "일계" Or VB.Trim(.GetValue(l, 4)) = "월계") Then
                                                    If VB.Trim(.GetValue(l, 4)) = "누계" Then
                                                        If Not chk누계인쇄.Checked Then wrapped_text = ""
                                                    End If
                                                    value = cls공통.checknull(wrapped_text, "D")
                                                    If value > 0 Then
                                                        item_brush = New System.Drawing.SolidBrush(clr출금)
                                                    ElseIf value < 0 Then
                                                        item_brush = New System.Drawing.SolidBrush(clr입금)
                                                    End If
                                                    If wrapped_text = "0" Then wrapped_text = ""
                                                End If
                                            End If
                                        End If
                                    ' The last balance is green on carry-forward rows. On rows
                                    ' whose column 25 is "7", a zero balance is left blank.
                                    Case 21
                                        If VB.Trim(.GetValue(l, 4)) = "전월 이월잔액" Or VB.Trim(.GetValue(l, 4)) = "전일 이월잔액" Then
                                            item_brush = New System.Drawing.SolidBrush(clr기타)
                                        Else
                                            If cls공통.checknull(.Cells(l, 25).Text, "S") = "7" Then
                                                If wrapped_text = "0" Then wrapped_text = ""
                                            End If
                                        End If
                                    Case 5, 6
                                        If wrapped_text = "0" Then wrapped_text = ""
                                End Select

                                ' Numeric text ends exactly at item_x(j). For example, text 15
                                ' wide with an edge at 136 starts at 121.
                                string_size = e.Graphics.MeasureString(wrapped_text, item_font)
                                left = Me.base_x + mm2unit(item_x(j)) - string_size.Width
                                right = Me.base_x + mm2unit(item_x(j))
                            End If
                            ' Empty text is not drawn, so blanked zeros and hidden totals leave an
                            ' empty cell.
                            If wrapped_text <> "" Then e.Graphics.DrawString(wrapped_text, item_font, CType(item_brush, System.Drawing.Brush), left, bk_rect.Y)
                            ' Brushes and fonts created for a single cell are disposed here. The
                            ' shared Me.brush, font자료 and font상품 are kept for later cells and
                            ' pages.
                            If item_brush IsNot Me.brush Then item_brush.Dispose()
                            If item_font IsNot font자료 And item_font IsNot font상품 Then item_font.Dispose()

                            If bk_rect.Y > max_item Then max_item = bk_rect.Y
                        Next j

                        i = i + 1
                        l = l + 1
                        bk_rect.Y = max_item
                        bk_rect.Y = bk_rect.Y + data_step
                        ' The row loop stops when the next row would start at or below the snapped
                        ' bottom, when the row count is used up, when the sheet ends, or after a
                        ' 누계 row that set bBreak.
                        If bk_rect.Y >= end_y Then Exit While
                        If bBreak Then Exit While
                    End While
                    ' Saving the cursor lets the next call resume at the first unprinted row,
                    ' including after pages skipped before the range.
                    current_row = l
                End If
                ' The job ends when the sheet is exhausted or bBreak is set. A partial range also
                ' ends once page_no reaches PrintTo.
                If l >= .RowCount Or bBreak Then
                    e.HasMorePages = False
                Else
                    If ((PrintAction) = PrintRange.SomePages) And page_no >= PrintTo Then
                        e.HasMorePages = False
                    Else
                        e.HasMorePages = True
                    End If

                End If
                ' page_no advances on every page, including pages skipped before the range.
                page_no = page_no + 1
                ' Skipped pages never return to the printer. With PrintFrom 3, pages 1 and 2 are
                ' laid out under an empty clip and loop back here, and page 3 is drawn. page_no
                ' then becomes 4, which exceeds PrintFrom, so the call returns.
                If e.HasMorePages And (PrintAction) = PrintRange.SomePages And page_no <= PrintFrom Then
                    e.Graphics.ResetClip()
                    GoTo NextPage
                End If
            End With

        Catch ex As System.Exception
            ' Any error during layout ends the job instead of requesting more pages, and is shown
            ' with the screen's id.
            e.HasMorePages = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Prints or previews the ledger. Nothing happens unless the toolbar's 인쇄 tool is enabled.
    ''' Printing goes through the print dialog, which allows a page range. Preview opens directly
    ''' with the document's current settings.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Try
            If Not ToolbarsManager.Tools("인쇄").SharedProps.Enabled Then Exit Sub

            Dim bPrint As Boolean = False

            With UltraPrintDocument1
                .DocumentName = ScreenId

                ' The configured report printer is applied only when cls인쇄 accepts its name.
                ' Otherwise the document keeps its current printer.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    ' Colour output follows the printer's capability. The page handler switches to
                    ' black text and a gray brush when Color is false.
                    .Color = .PrinterSettings.SupportsColor
                End With
            End With

            If Not b미리보기 Then
                With PrintDialog1
                    ' Allowing a page range is what lets the page handler read SomePages with
                    ' From/To values.
                    .AllowSomePages = True
                    .Document = UltraPrintDocument1
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        bPrint = True
                    End If
                End With
            End If

            ' Printing starts only after the dialog returns OK. Cancelling returns without output.
            If bPrint Then
                UltraPrintDocument1.Print()
            End If

            ' Preview skips the print dialog, so any range the page handler reads comes from the
            ' document's existing printer settings.
            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = System.Windows.Forms.FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As System.Exception
            ' Errors while setting up or showing print or preview are reported here. Errors inside
            ' page drawing are caught and reported separately.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub


    ''' <summary>
    ''' Closes this form.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()
    End Sub

End Class
