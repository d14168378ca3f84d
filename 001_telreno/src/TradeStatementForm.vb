' Prints a trade statement page by page from m_cls거래명세서 and the rows of spread거래명세서's active
' sheet. BeginPrint resets the shared row cursor, page number and quantity total. Each PrintPage
' then draws up to two copies side by side, both starting from the same saved row m_nCurrentRow.
' It stores where the rows stopped so the next page resumes there. Positions are millimetre values
' passed through mm2unit and measured from base_x and base_y. Party blocks, item names and notes
' are wrapped to fixed widths by measuring growing prefixes, and HasMorePages reports whether rows
' remain.
Imports System.Drawing.Printing
Imports System.IO
Imports FarPoint.Win.Spread

Partial Public Class TradeStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once before the first PrintPage of a print job, so every job restarts at sheet row 0
    ''' and page 1 with an empty quantity total. Without it a second print from the same form would
    ''' resume from the m_nCurrentRow left by the previous job and keep adding to m_수량합계.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As PrintEventArgs) Handles UltraPrintDocument1.BeginPrint
        m_nCurrentRow = 0 : page_no = 1 : m_수량합계 = 0
    End Sub

    ''' <summary>
    ''' Draws one physical page. For each copy it rewinds a local cursor to m_nCurrentRow, draws
    ''' header, parties, item rows and footers, and advances the cursor row by row. At the end the
    ''' cursor of the last drawn copy becomes m_nCurrentRow and page_no is bumped. dTotalVat and the
    ''' other running sums are locals, so footer amounts cover only this page's rows. m_수량합계 is a
    ''' field and keeps growing across every page of the job.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As PrintPageEventArgs) Handles UltraPrintDocument1.PrintPage
        ' sFont and td_s carry the font and the line pitch in mm chosen by the customer-row
        ' settings into the shared wrap loops for those rows.
        Dim sFont As Font = Nothing
        Dim td_s As Single = 0
        ' Item-row limit in mm from base_y. It is computed once per page from grid_width전체금액 and
        ' compared with f행위치 after every row to decide when to break to a new page.
        Dim f마지막행위치 As Single = 0

        Dim brushPrint As New SolidBrush(Color.Black)
        Dim pen_Normal As New Pen(Color.Black)
        Dim SizeF1 As New SizeF(0, 0)
        ' Spacing unit of 1 mm added after most blocks. The footer arithmetic below doubles it, so
        ' changing it moves the page-break limit and the footer positions together.
        Dim aFSIZE_주소 As Single = 1

        ' The "u" pattern yields a sortable date-time that ends in a literal Z. The Z is stripped
        ' because DateTime.Now is local time and is not converted to UTC by this pattern.
        Dim s_출력일시 As String = System.DateTime.Now.ToString("u").Replace("Z", "")

        ' Set when the row loop stops with rows still left. It suppresses the quantity total and
        ' the payment block, adds the page prefix to the total caption and becomes e.HasMorePages.
        Dim flag_MorePage As Boolean = False
        ' Row cursor for the copy being drawn. It is reset to m_nCurrentRow at the start of each
        ' copy and advanced once per sheet row, including skipped rows.
        Dim i_currow As Integer = 0

        Dim brushForm As New SolidBrush(Color.Black)
        Dim pen_Bold As New Pen(Color.Black, mm2unit(0.3)) ' 굵기0.3mm 사각박스 펜
        Dim pen_Semi2Bold As New Pen(Color.Black, mm2unit(0.6)) ' 굵기 0.6mm 사각박스 펜
        Dim pen_Bold2 As New Pen(Color.Black, mm2unit(0.8)) ' 굵기0.8mm 사각박스 펜
        Dim pen_Red_Bold2 As Pen
        Dim pen_Blue_Bold2 As Pen

        ' Colour output is turned on only when the printer reports colour support. Every coloured
        ' brush and pen below falls back to black when it is off.
        e.PageSettings.Color = e.PageSettings.PrinterSettings.SupportsColor

        Dim color_sRed As Color = Color.Red
        Dim color_sBlue As Color = Color.Blue
        If Not e.PageSettings.Color Then
            color_sRed = Color.Black
            color_sBlue = Color.Black
        End If

        ' Frame pens for the customer box (blue) and the supplier box (red). Their colours are
        ' fixed once per page and do not change between the two copies, unlike pen_Bold and the
        ' other form pens.
        pen_Red_Bold2 = New Pen(color_sRed, mm2unit(0.8)) ' 굵기0.8mm 사각박스 펜
        pen_Blue_Bold2 = New Pen(color_sBlue, mm2unit(0.8)) ' 굵기0.8mm 사각박스 펜

        ' Layout offsets in mm. 132 − 17 = 115 is the width of every horizontal rule and of the
        ' item table, whose columns are 65 + 8 + 20 + 22. At 69 the first item row starts, just
        ' below the table header that ends at 66.5. At 168 sits the footer separator; that value
        ' is reduced below when card-sale or delivery-note blocks are shown.
        Dim grid_width시작 As Single = 17
        Dim grid_width공급가액 As Single = 132
        Dim grid_width거래처담당 As Single = 69
        Dim grid_width전체금액 As Single = 168

        ' bPrintPage2 lets only the first drawn copy add to the totals, since both copies walk the
        ' same rows. bPrintPage1 lets the footer-height reduction run once per page rather than
        ' once per copy, because grid_width전체금액 is shared by both.
        Dim bPrintPage2 As Boolean = True
        Dim bPrintPage1 As Boolean = True

        e.Graphics.Clear(Color.White)

        Dim i As Integer
        ' Current column or block width in mm. It is reassigned before each wrap or alignment
        ' step, and every measured width is compared against mm2unit(attack_width).
        Dim attack_width As Single

        Dim line_x_Base1, line_y_Base1 As Single
        Dim line_x_Base4 As Single
        Dim line_y_Base4, line_y_Base5, line_y_Base6 As Single

        Dim line_x, line_y As Single
        Dim line_x_end, line_y_end As Single

        Dim line_x_Start, line_y_Start As Single
        Dim line_x_Top, line_y_Top As Single

        Dim line_y_End_Item, line_y_End_Item22 As Single
        Dim f행위치 As Single

        Dim s As String
        Dim s0 As String
        Dim s50 As String

        ' Per-row quantity, unit price and displayed amount, parsed from sheet cells for the row
        ' being drawn.
        Dim Qty, Price, Acc As Double

        Try
            Dim dTotalAmount As Double = 0
            Dim dSumQty As Double = 0
            Dim dTotalVat As Double = 0

            With m_cls거래명세서
                ' Copy 1 and copy 2 share the page. Copy 1 is drawn only when 거래명세서_b공급자용_출력여부 is
                ' set, while copy 2 is always drawn. Each copy starts again from m_nCurrentRow, so
                ' both show the same item rows and break at the same place.
                For print_공급받는자_공급자용 As Integer = 1 To 2
                    i_currow = m_nCurrentRow
                    ' On paper kind 1 the form elements (labels, title, table rules) take
                    ' brushForm and the bold pens: red for copy 1, blue for copy 2, black on
                    ' monochrome printers. Data text always uses brushPrint in black. Other paper
                    ' kinds keep black form elements.
                    If m_nPaperKind = 1 Then
                        Select Case print_공급받는자_공급자용
                            Case 1
                                Dim sRed As Color = Color.Red
                                If Not e.PageSettings.Color Then
                                    sRed = Color.Black
                                End If
                                brushForm.Color = sRed
                                pen_Bold.Color = sRed
                                pen_Semi2Bold.Color = sRed
                                pen_Bold2.Color = sRed
                            Case 2
                                Dim sBlue As Color = Color.Blue
                                If Not e.PageSettings.Color Then
                                    sBlue = Color.Black
                                End If
                                brushForm.Color = sBlue
                                pen_Bold.Color = sBlue
                                pen_Semi2Bold.Color = sBlue
                                pen_Bold2.Color = sBlue
                        End Select
                    End If

                    '★ 데모 표시
                    If Not m_bValidPrint2 Then
                        ' When m_bValidPrint2 is False, m_strDemoPrint is drawn once per page,
                        ' only in copy 2's pass, at base_x and 80 mm down. That position is not
                        ' shifted per copy, and the text is light pink, or black without colour.
                        ' The party and company fields below test m_bValidPrint, a separate flag.
                        s = m_strDemoPrint
                        If print_공급받는자_공급자용 = 2 Then
                            line_x = base_x
                            line_y = base_y + mm2unit(80)
                            Dim color_Demo As Color = Color.LightPink
                            If Not e.PageSettings.Color Then
                                color_Demo = Color.Black
                            End If
                            e.Graphics.DrawString(s, font만상, New SolidBrush(color_Demo), line_x, line_y)
                        End If
                    End If

                    ' Everything drawn for one copy lives inside this block. With both copies
                    ' enabled, copy 2 is shifted 144 mm to the right of copy 1. With only copy 2,
                    ' it sits at base_x + 17 mm, where copy 1 would be.
                    If g_작업환경.거래명세서_b공급자용_출력여부 Or print_공급받는자_공급자용 = 2 Then

                        '★ 페이지 번호 출력
                        line_x_Base1 = base_x + mm2unit(17)
                        If g_작업환경.거래명세서_b공급자용_출력여부 Then
                            line_x_Base1 += (print_공급받는자_공급자용 - 1) * mm2unit(144)
                        End If

                        line_x_Start = line_x_Base1 + mm2unit(119)
                        line_x_Top = line_x_Start
                        line_y_Start = base_y
                        ' The page number is right-aligned so it ends 119 mm right of the copy's
                        ' left edge. line_x_Base4 keeps its left edge for the overlap test on the
                        ' header line.
                        s = "페이지: " & Format(page_no, "#,##0")
                        SizeF1 = e.Graphics.MeasureString(s, font출력일시)
                        line_x_Base4 = line_x_Start - SizeF1.Width
                        e.Graphics.DrawString(s, font출력일시, brushPrint, line_x_Base4, line_y_Start)

                        '★ 프로그램명, 출력일시 출력
                        line_x_Start = line_x_Base1
                        line_y_Start = base_y
                        s = Application.ProductName & "(" & Application.ProductVersion & ") "
                        If g_작업환경.거래명세서_b출력일시_표시여부 Then
                            s += s_출력일시
                        End If

                        '★ 페이지 번호와 겹치면 주문번호 제외
                        s0 = s
                        If .주문번호 <> "" Then
                            s = s & ", " & .주문번호
                        End If
                        s50 = "(" & .거래일자 & ", " & .전표번호 & ", " & cls전표.get전표종류명(.전표종류) & ")"
                        s = s & ", " & s50
                        SizeF1 = e.Graphics.MeasureString(s, font출력일시)
                        ' The measured string holds the order number plus the (date, slip number,
                        ' slip kind name) group held in s50. On overlap the drawn text falls back
                        ' to s0 plus that group, so the date and slip number stay on the line and
                        ' only the order number is removed.
                        If line_x_Start + SizeF1.Width >= line_x_Base4 Then
                            s = s0 & ", " & s50
                        End If
                        e.Graphics.DrawString(s, font출력일시, brushPrint, line_x_Start, line_y_Start)
                        ' The configured top comment is placed 3.5 mm below the header line: 2.5
                        ' mm for the line itself plus the 1 mm spacing unit.
                        line_y_Start += mm2unit(2.5)

                        '★ 상단주석
                        line_y_Start += mm2unit(aFSIZE_주소)
                        e.Graphics.DrawString(g_작업환경.거래명세서_상단_주석, font상단주석, brushPrint, line_x_Start, line_y_Start)

                        '★ 전표구분("(매입)") 출력
                        line_y_Start = base_y + mm2unit(15)
                        line_x_Start = line_x_Base1
                        ' Only purchase-side slip kinds get a kind label, 15 mm down. A negative
                        ' 합계금액 marks the slip as a return by adding 환출 to the label. All other
                        ' kinds print nothing here.
                        Select Case .전표종류
                            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                                If .합계금액 >= 0 Then
                                    s = "(" & cls전표.get전표종류명(.전표종류) & ")"
                                Else
                                    s = "(" & cls전표.get전표종류명(.전표종류) & " 환출)"
                                End If
                                e.Graphics.DrawString(s, font전표종류, brushPrint, line_x_Start, line_y_Start)
                        End Select

                        '★ 양식지 출력문서분류 출력
                        line_x_Start = line_x_Top
                        line_y_Start = base_y + mm2unit(6)
                        s = ""
                        ' The copy label is right-aligned at the page-number edge, 6 mm down. Copy
                        ' 1 gets it only on paper kind 1. Copy 2 gets the configured 거래명세서_공급받는자용
                        ' text in parentheses on paper kind 1 or when the form-label flag is set,
                        ' and nothing if that text is blank.
                        Select Case print_공급받는자_공급자용
                            Case 1 '★ 거래명세서(공급자용)
                                If m_nPaperKind = 1 Then
                                    s = "(공급자 보관용)"
                                End If
                            Case 2 '★ 거래명세서(거래처용)
                                If m_nPaperKind = 1 Or g_작업환경.거래명세서_b양식지레이블_출력여부 Then
                                    s = Trim(g_작업환경.거래명세서_공급받는자용)
                                    If s <> "" Then
                                        s = "(" & s & ")"
                                    End If
                                End If
                        End Select
                        If s <> "" Then
                            SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                            e.Graphics.DrawString(s, font상품제목, brushForm,
                                                  line_x_Start - SizeF1.Width, line_y_Start)
                        End If

                        ' The title and its frame exist only on paper kind 1. The title is centred
                        ' inside a 49 mm span starting 34 mm from the copy edge. Two horizontal
                        ' rules extend 2.4 mm past the text, and two vertical rules stand 2 mm
                        ' outside it, forming a box about 7 mm tall around the title.
                        If m_nPaperKind = 1 Then
                            '★ 거래명세서 문서 제목 출력
                            line_x = line_x_Base1 + mm2unit(34)
                            line_y = base_y + mm2unit(13)
                            attack_width = 49
                            s = "거 래 명 세 서"

                            SizeF1 = e.Graphics.MeasureString(s, font제목)
                            line_x_end = line_x + (mm2unit(attack_width) - SizeF1.Width) / 2
                            line_y_end = line_y + mm2unit(7)

                            e.Graphics.DrawString(s, font제목, brushForm, line_x_end, line_y)

                            e.Graphics.DrawLine(pen_Bold2,
                                                line_x_end - mm2unit(2.4),
                                                line_y - mm2unit(0.5),
                                                line_x_end + SizeF1.Width + mm2unit(2.4),
                                                line_y - mm2unit(0.5))
                            e.Graphics.DrawLine(pen_Bold2,
                                                line_x_end - mm2unit(2),
                                                line_y - mm2unit(0.9),
                                                line_x_end - mm2unit(2),
                                                line_y_end - mm2unit(0.4))
                            e.Graphics.DrawLine(pen_Bold2,
                                                line_x_end - mm2unit(2.4),
                                                line_y_end,
                                                line_x_end + SizeF1.Width + mm2unit(2.4),
                                                line_y_end)
                            e.Graphics.DrawLine(pen_Bold2,
                                                line_x_end + SizeF1.Width + mm2unit(2),
                                                line_y - mm2unit(0.9),
                                                line_x_end + SizeF1.Width + mm2unit(2),
                                                line_y_end - mm2unit(0.4))
                        End If

                        '★ 거래일자-전표번호 출력
                        line_x_Start = line_x_Base1
                        ' The transaction date is printed at 24 mm, with the slip number appended
                        ' after a comma only when that display setting is on.
                        line_y_Start = base_y + mm2unit(24)
                        s = .거래일자
                        If g_작업환경.거래명세서_b전표번호표시여부 Then
                            s = s & ", " & .전표번호
                        End If
                        e.Graphics.DrawString(s, font거래일자, brushPrint, line_x_Start, line_y_Start)
                        SizeF1 = e.Graphics.MeasureString(s, font거래일자)

                        Select Case .전표종류
                            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                            Case Else
                        End Select

                        '★ 공급받는자 1행
                        line_y_Start = base_y + mm2unit(29)
                        line_y_Top = line_y_Start
                        attack_width = 58
                        s = ""
                        ' The first customer row's content is chosen by setting. The business
                        ' number uses the small phone font with a 3 mm pitch; a name uses font상호
                        ' with a 4 mm pitch. 상호 and 거래처명 fall back to each other when blank, and
                        ' the honorific suffix is added only when a name remains. Any other
                        ' setting leaves s empty, so the block draws nothing and takes no space.
                        Select Case g_작업환경.거래명세서_공급받는자_1행
                            Case "사업자번호"
                                s = .사업자번호
                                sFont = font전화팩스
                                td_s = 3 '★ 줄간격
                            Case "상호"
                                s = Trim(.상호)
                                If s = "" And Trim(.거래처명) <> "" Then
                                    s = Trim(.거래처명)
                                End If
                                If Trim(s) <> "" Then
                                    s = s & " " & g_작업환경.거래명세서_거래처명_님
                                End If
                                sFont = font상호
                                td_s = 4
                            Case "거래처명"
                                s = Trim(.거래처명)
                                If s = "" And Trim(.상호) <> "" Then
                                    s = Trim(.상호)
                                End If
                                If Trim(s) <> "" Then
                                    s = s & " " & g_작업환경.거래명세서_거래처명_님
                                End If
                                sFont = font상호
                                td_s = 4
                        End Select

                        ' When m_bValidPrint is False, any non-empty value is replaced by
                        ' m_strDemoPrint. The block keeps its place in the layout, but the real
                        ' value is not printed. Empty values stay empty and still skip the block.
                        s = Trim(s)

                        '★ 데모 표시
                        If s <> "" And Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If

                        ' Width wrapping, used throughout: if the text is wider than attack_width
                        ' mm, the For loop measures growing prefixes until one overflows. i − 1 is
                        ' then the longest prefix that fits; it is drawn and the remainder goes
                        ' round again. Example: with a 58 mm limit where 20 characters fit but 21
                        ' do not, the loop exits at i = 21, draws 20 characters and continues from
                        ' character 21. The 1 mm gap after the block is added only when something
                        ' was drawn.
                        If s <> "" Then
                            Do
                                SizeF1 = e.Graphics.MeasureString(s, sFont)
                                If SizeF1.Width > mm2unit(attack_width) Then
                                    For i = 1 To s.Length
                                        s0 = Mid(s, 1, i)
                                        SizeF1 = e.Graphics.MeasureString(s0, sFont)
                                        If SizeF1.Width > mm2unit(attack_width) Then
                                            Exit For
                                        End If
                                    Next

                                    i = i - 1
                                    s0 = Mid(s, 1, i)
                                    s50 = Mid(s, i + 1)
                                    e.Graphics.DrawString(s0, sFont, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(td_s)
                                    s = s50
                                Else
                                    e.Graphics.DrawString(s, sFont, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(td_s)
                                    Exit Do
                                End If
                            Loop

                            line_y_Start += mm2unit(aFSIZE_주소)
                        End If

                        '★ 공급받는자 2행
                        attack_width = 58
                        s = ""
                        ' The second customer row works like the first. It may also show the
                        ' representative as "대표자: " plus the name, in font대표자 with a 3 mm pitch.
                        ' In that case s stays empty, and the row is skipped, when there is no
                        ' representative.
                        Select Case g_작업환경.거래명세서_공급받는자_2행
                            Case "상호"
                                s = Trim(.상호)
                                If s = "" And Trim(.거래처명) <> "" Then
                                    s = Trim(.거래처명)
                                End If
                                If Trim(s) <> "" Then
                                    s = s & " " & g_작업환경.거래명세서_거래처명_님
                                End If
                                sFont = font상호
                                td_s = 4
                            Case "거래처명"
                                s = Trim(.거래처명)
                                If s = "" And Trim(.상호) <> "" Then
                                    s = Trim(.상호)
                                End If
                                If Trim(s) <> "" Then
                                    s = s & " " & g_작업환경.거래명세서_거래처명_님
                                End If
                                sFont = font상호
                                td_s = 4
                            Case "대표자"
                                If .대표자 <> "" Then
                                    s = "대표자: " & .대표자
                                End If
                                sFont = font대표자
                                td_s = 3
                        End Select

                        s = Trim(s)

                        '★ 데모 표시
                        If s <> "" And Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If

                        If s <> "" Then
                            Do
                                SizeF1 = e.Graphics.MeasureString(s, sFont)
                                If SizeF1.Width > mm2unit(attack_width) Then
                                    For i = 1 To s.Length
                                        s0 = Mid(s, 1, i)
                                        SizeF1 = e.Graphics.MeasureString(s0, sFont)
                                        If SizeF1.Width > mm2unit(attack_width) Then
                                            Exit For
                                        End If
                                    Next

                                    i = i - 1
                                    s0 = Mid(s, 1, i)
                                    s50 = Mid(s, i + 1)
                                    e.Graphics.DrawString(s0, sFont, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(td_s)
                                    s = s50
                                Else
                                    e.Graphics.DrawString(s, sFont, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(td_s)
                                    Exit Do
                                End If
                            Loop

                            line_y_Start += mm2unit(aFSIZE_주소)
                        End If

                        '★ 공급받는자 3행
                        attack_width = 58
                        s = ""
                        ' Third customer row. With 대표자및전화, the representative is first drawn as
                        ' its own wrapped block followed by half the usual gap, and s is then
                        ' rebuilt as the phone/fax line. With 전화, only the phone/fax line is
                        ' built. In both cases the phone/fax text is drawn by the shared block
                        ' after this Select.
                        Select Case g_작업환경.거래명세서_공급받는자_3행
                            Case "대표자및전화"
                                If .대표자 <> "" Then
                                    s = "대표자: " & .대표자 & "  "
                                End If
                                s = Trim(s)

                                '★ 데모 표시
                                If s <> "" And Not m_bValidPrint Then
                                    s = m_strDemoPrint
                                End If
                                If s <> "" Then
                                    Do
                                        SizeF1 = e.Graphics.MeasureString(s, font대표자)
                                        If SizeF1.Width > mm2unit(attack_width) Then
                                            For i = 1 To s.Length
                                                s0 = Mid(s, 1, i)
                                                SizeF1 = e.Graphics.MeasureString(s0, font대표자)
                                                If SizeF1.Width > mm2unit(attack_width) Then
                                                    Exit For
                                                End If
                                            Next

                                            i = i - 1
                                            s0 = Mid(s, 1, i)
                                            s50 = Mid(s, i + 1)
                                            e.Graphics.DrawString(s0, font대표자, brushPrint, line_x_Start, line_y_Start)
                                            line_y_Start += mm2unit(3)
                                            s = s50
                                        Else
                                            e.Graphics.DrawString(s, font대표자, brushPrint, line_x_Start, line_y_Start)
                                            line_y_Start += mm2unit(3)
                                            Exit Do
                                        End If
                                    Loop

                                    line_y_Start += mm2unit(aFSIZE_주소 / 2)
                                End If

                                s = ""
                                ' 긴급전화 takes precedence over 전화 when both are set. The trailing
                                ' space separates the fax part, and the Trim after the Select
                                ' removes it when no fax follows. Example: a phone number and a
                                ' fax give "T.<phone> F.<fax>"; a phone alone gives "T.<phone>".
                                If .전화 <> "" Or .긴급전화 <> "" Then
                                    If .긴급전화 <> "" Then
                                        s = "T." & .긴급전화 & " "
                                    Else
                                        s = "T." & .전화 & " "
                                    End If
                                End If
                                If .팩스 <> "" Then
                                    s &= "F." & .팩스
                                End If
                            Case "전화"
                                If .전화 <> "" Or .긴급전화 <> "" Then
                                    If .긴급전화 <> "" Then
                                        s = "T." & .긴급전화 & " "
                                    Else
                                        s = "T." & .전화 & " "
                                    End If
                                End If
                                If .팩스 <> "" Then
                                    s &= "F." & .팩스
                                End If
                        End Select

                        s = Trim(s)

                        '★ 데모 표시
                        If s <> "" And Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If

                        If s <> "" Then
                            Do
                                SizeF1 = e.Graphics.MeasureString(s, font거래처전화)
                                If SizeF1.Width > mm2unit(attack_width) Then
                                    For i = 1 To s.Length
                                        s0 = Mid(s, 1, i)
                                        SizeF1 = e.Graphics.MeasureString(s0, font거래처전화)
                                        If SizeF1.Width > mm2unit(attack_width) Then
                                            Exit For
                                        End If
                                    Next

                                    i = i - 1
                                    s0 = Mid(s, 1, i)
                                    s50 = Mid(s, i + 1)
                                    e.Graphics.DrawString(s0, font거래처전화, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(3)
                                    s = s50
                                Else
                                    e.Graphics.DrawString(s, font거래처전화, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(3)
                                    Exit Do
                                End If
                            Loop

                            line_y_Start += mm2unit(aFSIZE_주소 / 2)
                        End If

                        '★ 공급받는자 4행 (주소)
                        attack_width = 58
                        ' The fourth row shows the customer address only when it is configured.
                        ' Unlike the rows above, the replacement with m_strDemoPrint happens even
                        ' when the address is empty. The wrap loop runs with no emptiness check,
                        ' so an empty string is still drawn and still advances 3 mm.
                        Select Case g_작업환경.거래명세서_공급받는자_4행
                            Case "주소"
                                s = .주소
                            Case Else
                                s = ""
                        End Select
                        If Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If

                        Do
                            SizeF1 = e.Graphics.MeasureString(s, font거래처주소)
                            If SizeF1.Width > mm2unit(attack_width) Then
                                For i = 1 To s.Length
                                    s0 = Mid(s, 1, i)
                                    SizeF1 = e.Graphics.MeasureString(s0, font거래처주소)
                                    If SizeF1.Width > mm2unit(attack_width) Then
                                        Exit For
                                    End If
                                Next

                                i = i - 1
                                s0 = Mid(s, 1, i)
                                s50 = Mid(s, i + 1)
                                e.Graphics.DrawString(s0, font거래처주소, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(3)
                                s = s50
                            Else
                                e.Graphics.DrawString(s, font거래처주소, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(3)
                                Exit Do
                            End If
                        Loop

                        '★ "(공급자)" 출력
                        line_y_Start = line_y_Top - mm2unit(5)
                        ' The "(공급자)" caption is right-aligned to the copy's 115 mm right edge, 5
                        ' mm above the top of the party blocks.
                        line_x_Start = line_x_Base1 + mm2unit(115)
                        s = "(공급자)"
                        SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                        line_x_Start = line_x_Start - SizeF1.Width
                        e.Graphics.DrawString(s, font상품제목, brushPrint, line_x_Start, line_y_Start)

                        '★ 공급자 상호
                        line_y_Start = line_y_Top
                        ' The supplier block is a second column starting 59 mm in (61 mm on paper
                        ' kind 2), wrapped at 56 mm and built from g_작업환경.회사정보. s_compName keeps
                        ' the name as printed, m_strDemoPrint included, so the seal file lookup
                        ' below uses the same string.
                        line_x_Start = line_x_Base1 + mm2unit(59)
                        If m_nPaperKind = 2 Then
                            line_x_Start += mm2unit(2)
                        End If
                        attack_width = 56
                        s = g_작업환경.회사정보.상호
                        If Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If
                        Dim s_compName As String = s

                        '★ 인감
                        If g_작업환경.거래명세서_b인감도장출력여부 Then
                            ' The seal image is read from <startup folder>\<company name>.gif only
                            ' when the setting is on and the file exists. It is drawn 40 mm right
                            ' of and 7 mm below the name's start, sized from the configured
                            ' millimetre width and height. It is disposed right after drawing so
                            ' the bitmap does not keep the file locked.
                            m_str인감File = Application.StartupPath & "\" & s_compName & ".gif"
                            If File.Exists(m_str인감File) Then
                                Dim img_인감 As New Bitmap(m_str인감File)
                                e.Graphics.DrawImage(img_인감,
                                                     line_x_Start + mm2unit(40),
                                                     line_y_Start + mm2unit(7),
                                                     mm2unit(g_작업환경.인감도장_크기_가로),
                                                     mm2unit(g_작업환경.인감도장_크기_세로))
                                img_인감.Dispose()
                            End If
                        End If

                        s = s_compName
                        Do
                            SizeF1 = e.Graphics.MeasureString(s, font상호)
                            If SizeF1.Width > mm2unit(attack_width) Then
                                For i = 1 To s.Length
                                    s0 = Mid(s, 1, i)
                                    SizeF1 = e.Graphics.MeasureString(s0, font상호)
                                    If SizeF1.Width > mm2unit(attack_width) Then
                                        Exit For
                                    End If
                                Next

                                i = i - 1
                                s0 = Mid(s, 1, i)
                                s50 = Mid(s, i + 1)
                                e.Graphics.DrawString(s0, font상호, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(4)
                                s = s50
                            Else
                                e.Graphics.DrawString(s, font상호, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(4)
                                Exit Do
                            End If
                        Loop

                        line_y_Start += mm2unit(aFSIZE_주소)

                        '★ 사업자번호
                        s = g_작업환경.회사정보.사업자번호
                        ' The business number is skipped entirely, including its line and gap,
                        ' when its first three characters are "000". Otherwise it is drawn on one
                        ' line without wrapping.
                        If Mid(s, 1, 3) <> "000" Then
                            If Not m_bValidPrint Then
                                s = m_strDemoPrint
                            End If
                            e.Graphics.DrawString(s, font대표자, brushPrint, line_x_Start, line_y_Start)
                            line_y_Start += mm2unit(3)
                            line_y_Start += mm2unit(aFSIZE_주소)
                        End If

                        '★ 대표자
                        s = g_작업환경.회사정보.대표자
                        If Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If
                        ' The representative line is always drawn and always takes 3 mm plus the
                        ' gap. With an empty value, only the "대표자: " prefix appears.
                        s = "대표자: " & s
                        e.Graphics.DrawString(s, font대표자, brushPrint, line_x_Start, line_y_Start)
                        line_y_Start += mm2unit(3)
                        line_y_Start += mm2unit(aFSIZE_주소)

                        '★ 주소
                        attack_width = 56
                        s = g_작업환경.회사정보.주소
                        If Not m_bValidPrint Then
                            s = m_strDemoPrint
                        End If

                        Do
                            SizeF1 = e.Graphics.MeasureString(s, font주소)
                            If SizeF1.Width > mm2unit(attack_width) Then
                                For i = 1 To s.Length
                                    s0 = Mid(s, 1, i)
                                    SizeF1 = e.Graphics.MeasureString(s0, font주소)
                                    If SizeF1.Width > mm2unit(attack_width) Then
                                        Exit For
                                    End If
                                Next

                                i = i - 1
                                s0 = Mid(s, 1, i)
                                s50 = Mid(s, i + 1)
                                e.Graphics.DrawString(s0, font주소, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(3)
                                s = s50
                            Else
                                e.Graphics.DrawString(s, font주소, brushPrint, line_x_Start, line_y_Start)
                                line_y_Start += mm2unit(3)
                                Exit Do
                            End If
                        Loop

                        line_y_Start += mm2unit(aFSIZE_주소)

                        '★ 전화번호 팩스번호
                        s = ""
                        ' Phone and fax are joined with " F." only when each part is non-blank. An
                        ' empty result is still drawn and still takes 3 mm plus the gap.
                        If Trim(g_작업환경.회사정보.전화) <> "" Then
                            s = s & "T." & g_작업환경.회사정보.전화
                        End If
                        If Trim(g_작업환경.회사정보.팩스) <> "" Then
                            s = s & " F." & g_작업환경.회사정보.팩스
                        End If
                        e.Graphics.DrawString(s, font전화팩스, brushPrint, line_x_Start, line_y_Start)
                        line_y_Start += mm2unit(3)
                        line_y_Start += mm2unit(aFSIZE_주소)

                        ' Paper kind 1 gets the ruled form: the customer box, the supplier box and
                        ' the item table. Other paper kinds get the text but none of these lines.
                        ' Each side of the thick boxes is drawn as a separate line, extended 0.4
                        ' mm at its ends so that neighbouring 0.8 mm strokes overlap at the
                        ' corners.
                        If m_nPaperKind = 1 Then
                            '★ 공급받는자 영역 테두리
                            line_x = line_x_Base1 - mm2unit(0.5)
                            ' The customer box is 57 mm wide and 24 mm tall, starting 0.5 mm left
                            ' of the copy edge and 28 mm down. It is traced top, right, bottom,
                            ' then left, each side starting where the previous one ended.
                            line_y = base_y + mm2unit(28)
                            attack_width = 57
                            line_x_end = line_x + mm2unit(attack_width)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Blue_Bold2,
                                                line_x - mm2unit(0.4),
                                                line_y, line_x_end + mm2unit(0.4), line_y_end)

                            line_x = line_x_end
                            line_y = line_y_end + mm2unit(24)
                            e.Graphics.DrawLine(pen_Blue_Bold2,
                                                line_x,
                                                line_y - mm2unit(0.4),
                                                line_x_end,
                                                line_y_end + mm2unit(0.4))

                            line_x_end = line_x - mm2unit(attack_width)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Blue_Bold2,
                                                line_x + mm2unit(0.4),
                                                line_y, line_x_end - mm2unit(0.4), line_y_end)

                            line_x = line_x_end
                            line_y = line_y_end - mm2unit(24)
                            e.Graphics.DrawLine(pen_Blue_Bold2,
                                                line_x,
                                                line_y + mm2unit(0.4),
                                                line_x_end,
                                                line_y_end - mm2unit(0.4))

                            '★ 공급자 영역 테두리
                            line_x = line_x_Base1 - mm2unit(0.5) + mm2unit(115) - mm2unit(attack_width)
                            ' For the supplier box, line_y is back at 28 mm after the left side of
                            ' the customer box. x is placed so the box spans 57.5 to 114.5 mm from
                            ' the copy edge, ending at the same 0.5 mm inset as the table's right
                            ' edge. It is traced in the same order as the customer box.
                            line_x_end = line_x + mm2unit(attack_width)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Red_Bold2,
                                                line_x - mm2unit(0.4),
                                                line_y, line_x_end + mm2unit(0.4), line_y_end)

                            line_x = line_x_end
                            line_y = line_y_end + mm2unit(24)
                            e.Graphics.DrawLine(pen_Red_Bold2,
                                                line_x,
                                                line_y - mm2unit(0.4),
                                                line_x_end,
                                                line_y_end + mm2unit(0.4))

                            line_x_end = line_x - mm2unit(attack_width)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Red_Bold2,
                                                line_x + mm2unit(0.4),
                                                line_y,
                                                line_x_end - mm2unit(0.4),
                                                line_y_end)

                            line_x = line_x_end
                            line_y = line_y_end - mm2unit(24)
                            e.Graphics.DrawLine(pen_Red_Bold2,
                                                line_x,
                                                line_y + mm2unit(0.4),
                                                line_x_end,
                                                line_y_end - mm2unit(0.4))

                            '★ 품명 표 위쪽 가로줄
                            line_y = base_y + mm2unit(55) - mm2unit(3) / 2
                            ' Item table rules, each drawn from 0.5 mm left of the copy edge
                            ' across 115 mm. They are: a heavy top at 53.5 mm; a rule 8 mm lower
                            ' at 61.5 mm that starts the header; the header bottom 5 mm below at
                            ' 66.5 mm; the body bottom 111 mm further at 177.5 mm; and the heavy
                            ' frame bottom 17 mm lower at 194.5 mm, enclosing the totals area. The
                            ' Base4, Base5, Base6 and End_Item variables keep these heights for
                            ' the vertical rules.
                            line_y_Base4 = line_y
                            line_x = line_x_Base1 - mm2unit(0.5)
                            line_y_end = line_y
                            line_x_end = line_x + mm2unit(115)
                            e.Graphics.DrawLine(pen_Bold2, line_x, line_y, line_x_end, line_y_end)

                            line_y += mm2unit(8)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Semi2Bold, line_x, line_y, line_x_end, line_y_end)
                            line_y_Base5 = line_y

                            '★ 품명 표 제목
                            line_x_Start = line_x
                            ' Header captions sit 0.75 mm below the header rule in columns of 65,
                            ' 8, 20 and 22 mm. Together these fill the 115 mm table width; each
                            ' caption's x advances by its column width.
                            line_y_Start = line_y
                            attack_width = 65
                            Dim width_품명 As Integer = CInt(attack_width)
                            s = "품  명"
                            SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                            line_y_Start += mm2unit(1.5) / 2

                            e.Graphics.DrawString(s, font상품제목, brushForm,
                                                  line_x_Start + (mm2unit(attack_width) - SizeF1.Width) / 2,
                                                  line_y_Start)
                            line_x_Start += mm2unit(attack_width)

                            attack_width = 8
                            Dim width_수량 As Integer = CInt(attack_width)
                            s = "수량"
                            e.Graphics.DrawString(s, font상품제목, brushForm,
                                                  line_x_Start,
                                                  line_y_Start)
                            line_x_Start += mm2unit(attack_width)

                            attack_width = 20
                            Dim width_단가 As Integer = CInt(attack_width)
                            s = "단  가"
                            e.Graphics.DrawString(s, font상품제목, brushForm,
                                                  line_x_Start + (mm2unit(attack_width) - SizeF1.Width) / 2,
                                                  line_y_Start)
                            line_x_Start += mm2unit(attack_width)

                            attack_width = 22
                            Dim width_금액 As Integer = CInt(attack_width)
                            s = "금  액"
                            e.Graphics.DrawString(s, font상품제목, brushForm,
                                                  line_x_Start + (mm2unit(attack_width) - SizeF1.Width) / 2,
                                                  line_y_Start)
                            line_x_Start += mm2unit(attack_width)

                            '★ 품명 표 가로줄
                            line_y += mm2unit(5)
                            line_y_end = line_y
                            e.Graphics.DrawLine(pen_Semi2Bold, line_x, line_y, line_x_end, line_y_end)

                            line_y += mm2unit(111)
                            line_y_end = line_y
                            line_y_Base6 = line_y
                            e.Graphics.DrawLine(pen_Semi2Bold, line_x, line_y, line_x_end, line_y_end)

                            line_y += mm2unit(17)
                            line_y_end = line_y
                            line_y_End_Item = line_y
                            e.Graphics.DrawLine(pen_Bold2, line_x - mm2unit(0.4), line_y, line_x_end + mm2unit(0.4), line_y_end)

                            '★ 품명 표 세로줄
                            line_y = line_y_Base4
                            ' The outer left and right vertical rules run the full table height
                            ' with the heavy pen. The rules after 품명 and after 단가 stop at the body
                            ' bottom. The rule after 수량, at 72.5 mm from the copy edge, runs down
                            ' to the frame bottom and splits the totals area.
                            line_y_end = line_y_End_Item
                            line_x_end = line_x
                            e.Graphics.DrawLine(pen_Bold2, line_x,
                                                line_y - mm2unit(0.4),
                                                line_x_end,
                                                line_y_end + mm2unit(0.4))

                            line_x += mm2unit(width_품명)
                            line_x_end = line_x
                            line_y = line_y_Base5
                            line_y_end = line_y_Base6
                            e.Graphics.DrawLine(pen_Bold, line_x, line_y, line_x_end, line_y_end)

                            line_x += mm2unit(width_수량)
                            line_x_end = line_x
                            line_y_end = line_y_End_Item
                            e.Graphics.DrawLine(pen_Semi2Bold, line_x, line_y, line_x_end, line_y_end)

                            line_x += mm2unit(width_단가)
                            line_x_end = line_x
                            line_y_end = line_y_Base6
                            e.Graphics.DrawLine(pen_Bold, line_x, line_y, line_x_end, line_y_end)

                            line_x += mm2unit(width_금액)
                            line_x_end = line_x
                            line_y = line_y_Base4
                            line_y_end = line_y_End_Item
                            e.Graphics.DrawLine(pen_Bold2, line_x,
                                                line_y - mm2unit(0.4),
                                                line_x_end,
                                                line_y_end + mm2unit(0.4))
                        End If

                        '★ 합계금액 출력
                        line_y_Start = base_y + mm2unit(55)
                        ' The amount banner sits in the strip above the header and is centred
                        ' across 115 mm. Only page 1 shows the full amount, written with 원정 and,
                        ' when VAT is included, 세액포함. Later pages show a
                        ' continued-from-previous-page notice instead.
                        line_x_Start = line_x_Base1

                        If page_no = 1 Then
                            s = "일금" & cls작업환경.format_internal(.합계금액) & "원정"
                            If .b부가세포함 Then
                                s &= "(세액포함)"
                            End If
                        Else
                            s = "*** 이전 페이지에서 계속 ***"
                        End If

                        SizeF1 = e.Graphics.MeasureString(s, font합계금액)
                        attack_width = 115
                        line_x_Start += (mm2unit(attack_width) - SizeF1.Width) / 2
                        e.Graphics.DrawString(s, font합계금액, brushPrint, line_x_Start, line_y_Start)

                        ' Shrinks the item area once per page so the footer blocks fit. Example
                        ' with both card sales and a delivery note on: 168 − 9 = 159, then 159 −
                        ' 14 = 145 for the footer line, and the row limit becomes 145 − 10 = 135
                        ' mm. With neither block shown, rows may run until 158 mm.
                        If bPrintPage1 Then
                            If g_작업환경.거래명세서_b카드매출표시여부 Then
                                grid_width전체금액 -= 7.0 + aFSIZE_주소 * 2
                            End If
                            If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                                grid_width전체금액 -= 12 + aFSIZE_주소 * 2
                            End If
                            f마지막행위치 = grid_width전체금액 - (8 + aFSIZE_주소 * 2)

                            bPrintPage1 = False
                        End If

                        '★ 상품 목록 출력
                        f행위치 = grid_width거래처담당
                        ' f행위치 tracks the row position in mm alongside line_y_Start, starting at
                        ' 69 mm. The page-break test can then compare plain numbers against
                        ' f마지막행위치 without converting units.
                        line_y_Start = base_y + mm2unit(grid_width거래처담당)
                        line_x_Start = line_x_Base1

                        Dim sg As SheetView
                        sg = spread거래명세서.ActiveSheet

                        ' Row loop over the sheet, starting at the copy's saved row. A row whose
                        ' column 13 contains "/조립부품" is skipped unless parts printing is enabled;
                        ' when printed, it is indented with a bullet. Skipped rows still advance
                        ' the cursor and still go through the page-break test.
                        Do While i_currow < sg.RowCount
                            If g_작업환경.거래명세서_b조립부품_출력여부 Or
                                InStr(Trim(sg.GetValue(i_currow, 13)), "/조립부품") = 0 Then
                                line_x_Top = line_x_Start
                                attack_width = 65

                                s = ""
                                If InStr(Trim(sg.GetValue(i_currow, 13)), "/조립부품") <> 0 Then
                                    s &= "  ● "
                                End If

                                ' The item text is built from three parts. First comes an optional
                                ' bracketed prefix from one of columns 0 to 3, chosen by 상품항목1.
                                ' Then comes the name from column 5. Last comes an optional
                                ' bracketed suffix from column 6 or 7, chosen by 상품항목3. Blank
                                ' parts add no brackets, and unknown settings add nothing.
                                Select Case g_작업환경.거래명세서_상품항목1
                                    Case "상품분류코드", "분류코드"
                                        s0 = Trim(sg.Cells.Item(i_currow, 0).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                    Case "상품분류명", "분류명"
                                        s0 = Trim(sg.Cells.Item(i_currow, 1).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                    Case "상품제조사", "제조사"
                                        s0 = Trim(sg.Cells.Item(i_currow, 2).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                    Case "상품모델명", "모델명"
                                        s0 = Trim(sg.Cells.Item(i_currow, 3).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                End Select

                                s &= Trim(sg.Cells.Item(i_currow, 5).Text)

                                Select Case g_작업환경.거래명세서_상품항목3
                                    Case "상품규격", "규격"
                                        s0 = Trim(sg.Cells.Item(i_currow, 6).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                    Case "상품단위", "단위"
                                        s0 = Trim(sg.Cells.Item(i_currow, 7).Text)
                                        If s0 <> "" Then
                                            s = s & "[" & s0 & "]"
                                        End If
                                End Select

                                s = Trim(s)

                                ' line_y_Top remembers the row's first line. The quantity, price
                                ' and amount columns are drawn level with it even when the name
                                ' wraps onto several lines.
                                line_y_Top = line_y_Start

                                ' Name wrapping moves line_y_Start down by FSIZE_품명 mm for each
                                ' broken line. f행위치 gets the same amount only when text remains
                                ' after the break. The last line advances neither value, because
                                ' the row step further down adds the spacing.
                                Do
                                    SizeF1 = e.Graphics.MeasureString(s, font품명)
                                    If SizeF1.Width > mm2unit(attack_width) Then
                                        For i = 1 To s.Length
                                            s0 = Mid(s, 1, i)
                                            SizeF1 = e.Graphics.MeasureString(s0, font품명)
                                            If SizeF1.Width > mm2unit(attack_width) Then
                                                Exit For
                                            End If
                                        Next

                                        i = i - 1
                                        s0 = Mid(s, 1, i)
                                        s50 = Mid(s, i + 1)
                                        e.Graphics.DrawString(s0, font품명, brushPrint, line_x_Start, line_y_Start)
                                        line_y_Start += mm2unit(FSIZE_품명)
                                        s = s50
                                        If Trim(s) = "" Then Exit Do

                                        f행위치 += FSIZE_품명
                                    Else
                                        e.Graphics.DrawString(s, font품명, brushPrint, line_x_Start, line_y_Start)
                                        Exit Do
                                    End If
                                Loop

                                ' line_y_End_Item22 holds the y of the name's last line; the next
                                ' row is placed relative to it, not to the taller of the columns.
                                line_y_End_Item22 = line_y_Start

                                line_x_Start += mm2unit(attack_width)
                                line_y_Start = line_y_Top

                                '★ 수량
                                attack_width = 8
                                ' The quantity is centred in its 8 mm column and optionally
                                ' followed by the unit from column 7. On the first drawn copy,
                                ' m_수량합계 also adds column 8, giving a running total over all pages
                                ' of the job.
                                Qty = CDbl(cls공통.checknull(sg.Cells.Item(i_currow, 8).Text, "D"))
                                s = cls작업환경.format_internal_qty(Qty)

                                If g_작업환경.거래명세서_b수량단위표시여부 Then
                                    s &= Trim(sg.Cells.Item(i_currow, 7).Text)
                                End If

                                SizeF1 = e.Graphics.MeasureString(s, font수량)
                                e.Graphics.DrawString(s, font수량, brushPrint,
                                                      line_x_Start + (mm2unit(attack_width) - SizeF1.Width) / 2,
                                                      line_y_Start)
                                line_x_Start += mm2unit(attack_width)

                                If bPrintPage2 And g_작업환경.거래명세서_b수량합계표시여부 Then
                                    m_수량합계 += CDbl(cls공통.checknull(sg.Cells.Item(i_currow, 8).Text, "D"))
                                End If

                                '★ 단가
                                attack_width = 20
                                ' The unit price comes from column 9 and is right-aligned so it
                                ' ends at the right edge of its 20 mm column.
                                Price = CDbl(cls공통.checknull(sg.Cells.Item(i_currow, 9).Text, "D"))
                                s = cls작업환경.format_internal_price(Price)

                                SizeF1 = e.Graphics.MeasureString(s, font단가)
                                e.Graphics.DrawString(s, font단가, brushPrint,
                                                      line_x_Start + (mm2unit(attack_width) - SizeF1.Width),
                                                      line_y_Start)
                                line_x_Start += mm2unit(attack_width)

                                '★ 금액
                                attack_width = 22
                                ' The amount defaults to the value in column ROW_상품. If quantity ×
                                ' price equals the value in column COL_NEXT, that column's value
                                ' is shown instead. Example: quantity 3 at 1,000 with COL_NEXT
                                ' holding 3,000 shows 3,000. The result is right-aligned in the 22
                                ' mm column.
                                Acc = CDbl(cls공통.checknull(sg.Cells.Item(i_currow, ROW_상품).Text, "D"))
                                If Qty * Price = CDbl(cls공통.checknull(sg.Cells.Item(i_currow, COL_NEXT).Text, "D")) Then
                                    Acc = CDbl(cls공통.checknull(sg.Cells.Item(i_currow, COL_NEXT).Text, "D"))
                                End If

                                s = cls작업환경.format_internal(Acc)

                                SizeF1 = e.Graphics.MeasureString(s, font금액)
                                e.Graphics.DrawString(s, font금액, brushPrint,
                                                      line_x_Start + (mm2unit(attack_width) - SizeF1.Width),
                                                      line_y_Start)

                                ' Page totals are added only on the first drawn copy. dTotalVat
                                ' sums column ROW_상품 and feeds the footer's supply, VAT and total.
                                ' dTotalAmount sums column COL_NEXT, and dSumQty sums column 12.
                                If bPrintPage2 Then
                                    '★ 합계금액, 합계수량 계산
                                    dTotalVat += CDbl(cls공통.checknull(sg.Cells.Item(i_currow, ROW_상품).Text, "D"))
                                    dTotalAmount += CDbl(cls공통.checknull(sg.Cells.Item(i_currow, COL_NEXT).Text, "D"))
                                    dSumQty += CDbl(cls공통.checknull(sg.Cells.Item(i_currow, 12).Text, "D"))
                                End If

                                ' Moves to the next row: back to the left edge and FSIZE_품명 + 1 mm
                                ' below the name's last line. f행위치 advances by the same amount.
                                ' Example: with FSIZE_품명 at 4 mm, a one-line name moves the next
                                ' row 5 mm down.
                                line_x_Start = line_x_Top
                                line_y_Start = line_y_End_Item22 + mm2unit(FSIZE_품명 + aFSIZE_주소)
                                f행위치 += (FSIZE_품명 + aFSIZE_주소)
                            End If

                            i_currow += 1

                            ' Page-break test after every row: stop when rows remain and f행위치 has
                            ' reached f마지막행위치. The next-page notice is drawn in blue (black on
                            ' monochrome) at the next row's position, and its font and brush are
                            ' disposed straight away. When the last row is consumed, the loop ends
                            ' without setting flag_MorePage.
                            If i_currow < sg.RowCount And f행위치 >= f마지막행위치 Then
                                flag_MorePage = True
                                s = "*** 다음 페이지에 계속 ***"
                                Dim s_font_word As New Font("굴림", 4, FontStyle.Bold, GraphicsUnit.Millimeter)
                                Dim brush_word As New SolidBrush(color_sBlue)

                                e.Graphics.DrawString(s, s_font_word, brush_word, line_x_Start, line_y_Start)
                                brush_word.Dispose()
                                s_font_word.Dispose()
                                Exit Do
                            End If
                        Loop

                        sg = Nothing

                        '★ 수량 합계 출력
                        If Not flag_MorePage And g_작업환경.거래명세서_b수량합계표시여부 Then
                            ' The quantity total appears only on the last page of the job, so it
                            ' shows m_수량합계 for all pages. Its label ends at 65 mm with the figure
                            ' following. It sits 4.5 mm above the footer line, at 163.5 mm by
                            ' default, under a thin rule that runs on to the 115 mm table width.
                            attack_width = 65

                            s = "수량 합계:"
                            SizeF1 = e.Graphics.MeasureString(s, font공급가액)
                            line_x_Start = line_x_Base1 + mm2unit(attack_width) - SizeF1.Width
                            line_y_Start = base_y + mm2unit(grid_width전체금액 - 3.5 - 1)

                            s = s & " " & cls작업환경.format_internal_qty(m_수량합계)
                            e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start + mm2unit(0.4))

                            line_x = line_x_Start
                            line_x_end = line_x_Base1 + mm2unit(grid_width공급가액 - grid_width시작)
                            line_y = line_y_Start
                            line_y_end = line_y
                            Dim pen_수량합계 As New Pen(Color.Black, mm2unit(0.1))
                            e.Graphics.DrawLine(pen_수량합계, line_x, line_y, line_x_end, line_y_end)
                            pen_수량합계.Dispose()
                        End If

                        '★ 결제내역 출력
                        Select Case .전표종류
                            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                            Case Else
                                ' The payment breakdown is shown for non-purchase kinds on the
                                ' last page when card sales display is on. It draws a rule at the
                                ' footer line, then one line with credit and cash. A second line
                                ' follows with bank (bank name and account), card (card name) and
                                ' note (note number). Each part appears only for a nonzero amount,
                                ' and ", " is inserted only after the first part on its line.
                                If Not flag_MorePage And g_작업환경.거래명세서_b카드매출표시여부 Then
                                    line_x_Start = line_x_Base1
                                    line_y_Start = base_y + mm2unit(grid_width전체금액)
                                    attack_width = grid_width공급가액 - grid_width시작
                                    line_x = line_x_Start
                                    line_x_end = line_x_Base1 + mm2unit(attack_width)
                                    line_y = line_y_Start
                                    line_y_end = line_y
                                    Dim pen_카드출력 As New Pen(Color.Black, mm2unit(0.2))
                                    e.Graphics.DrawLine(pen_카드출력, line_x, line_y, line_x_end, line_y_end)
                                    pen_카드출력.Dispose()

                                    line_y_Start += mm2unit(aFSIZE_주소)

                                    s = ""
                                    If .외상금액 <> 0 Then
                                        If s <> "" Then s &= ", "
                                        s = s & "외상:" & cls작업환경.format_internal(.외상금액)
                                    End If

                                    If .현금금액 <> 0 Then
                                        If s <> "" Then s &= ", "
                                        s = s & "현금:" & cls작업환경.format_internal(.현금금액)
                                    End If

                                    If s <> "" Then
                                        e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start)
                                        line_y_Start += mm2unit(3.5)
                                    End If

                                    s = ""
                                    If .은행금액 <> 0 Then
                                        If s <> "" Then s &= ", "
                                        s = s & "은행:" & cls작업환경.format_internal(.은행금액)
                                        s = s & "(" & .은행명 & ":" & .계좌번호 & ")"
                                    End If

                                    If .카드금액 <> 0 Then
                                        If s <> "" Then s &= ", "
                                        s = s & "카드:" & cls작업환경.format_internal(.카드금액)
                                        s = s & "(" & .카드명 & ")"
                                    End If

                                    If .어음금액 <> 0 Then
                                        If s <> "" Then s &= ", "
                                        s = s & "어음:" & cls작업환경.format_internal(.어음금액)
                                        s = s & "(" & .어음번호 & ")"
                                    End If
                                    If s <> "" Then
                                        e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start)
                                    End If
                                End If
                        End Select

                        '★ 하단 전달사항 출력_____시작
                        line_x_Start = line_x_Base1
                        ' The delivery note goes below the 9 mm reserved for the payment block
                        ' whenever card sales display is on, even on pages where that block was
                        ' not drawn. It is printed on every page and on both copies.
                        line_y_Start = base_y + mm2unit(grid_width전체금액)
                        If g_작업환경.거래명세서_b카드매출표시여부 Then
                            line_y_Start += mm2unit(7.0 + aFSIZE_주소 * 2)
                        End If

                        If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                            attack_width = grid_width공급가액 - grid_width시작
                            line_x = line_x_Start
                            line_x_end = line_x_Base1 + mm2unit(attack_width)
                            line_y = line_y_Start
                            line_y_end = line_y
                            Dim pen_전달사항 As New Pen(Color.Black, mm2unit(0.2))
                            e.Graphics.DrawLine(pen_전달사항, line_x, line_y, line_x_end, line_y_end)
                            pen_전달사항.Dispose()

                            line_y_Start += mm2unit(aFSIZE_주소)

                            s = g_작업환경.거래명세서_하단_전달사항
                            ' The note is split at the first vbCr, dropping a vbLf right after it,
                            ' or at the first literal backslash-n pair, whichever comes first.
                            ' With neither, it breaks by width as above. Each printed line
                            ' advances 4 mm. Example: "A" & vbCrLf & "B" and the literal text A\nB
                            ' both print "A" and then "B" on two lines.
                            Do
                                Dim i_Enter As Integer = InStr(s, vbCr)
                                Dim i_Enter2 As Integer = InStr(s, "\n")
                                SizeF1 = e.Graphics.MeasureString(s, font하단전달사항)
                                If i_Enter <> 0 Or i_Enter2 <> 0 Or SizeF1.Width > mm2unit(attack_width) Then
                                    If i_Enter <> 0 And (i_Enter2 = 0 Or i_Enter < i_Enter2) Then
                                        s0 = Mid(s, 1, i_Enter - 1)
                                        If s.Length > i_Enter Then
                                            If Mid(s, i_Enter + 1, 1) = vbLf Then
                                                s50 = Mid(s, i_Enter + 2)
                                            Else
                                                s50 = Mid(s, i_Enter + 1)
                                            End If
                                        Else
                                            s50 = ""
                                        End If
                                    ElseIf i_Enter2 <> 0 Then
                                        s0 = Mid(s, 1, i_Enter2 - 1)
                                        s50 = Mid(s, i_Enter2 + 2)
                                    Else
                                        For i = 1 To s.Length
                                            s0 = Mid(s, 1, i)
                                            SizeF1 = e.Graphics.MeasureString(s0, font하단전달사항)
                                            If SizeF1.Width > mm2unit(attack_width) Then
                                                Exit For
                                            End If
                                        Next

                                        i = i - 1
                                        s0 = Mid(s, 1, i)
                                        s50 = Mid(s, i + 1)
                                    End If

                                    e.Graphics.DrawString(s0, font하단전달사항, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(4)
                                    s = s50
                                Else
                                    e.Graphics.DrawString(s, font하단전달사항, brushPrint, line_x_Start, line_y_Start)
                                    Exit Do
                                End If
                            Loop
                        End If
                        '★ 하단 전달사항 출력_____끝

                        '★ 내부전달사항 / 하단 주석 출력____시작
                        line_x_Start = line_x_Base1
                        ' The internal-note area starts below both reserved blocks: at 168 mm,
                        ' plus 9 when card sales are shown, plus 14 when a delivery note exists.
                        ' It is always preceded by a thin rule, whether or not any text follows.
                        line_y_Start = base_y + mm2unit(grid_width전체금액)
                        If g_작업환경.거래명세서_b카드매출표시여부 Then
                            line_y_Start += mm2unit(7.0 + aFSIZE_주소 * 2)
                        End If
                        If g_작업환경.거래명세서_하단_전달사항 <> "" Then
                            line_y_Start += mm2unit(12 + aFSIZE_주소 * 2)
                        End If

                        attack_width = grid_width공급가액 - grid_width시작
                        line_x = line_x_Start
                        line_x_end = line_x_Base1 + mm2unit(attack_width)
                        line_y = line_y_Start
                        line_y_end = line_y
                        Dim pen_하단구분 As New Pen(Color.Black, mm2unit(0.2))
                        e.Graphics.DrawLine(pen_하단구분, line_x, line_y, line_x_end, line_y_end)
                        pen_하단구분.Dispose()

                        line_y_Start += mm2unit(aFSIZE_주소)

                        ' Copy 1 gets the slip's 내부전달사항, split and wrapped like the delivery note
                        ' but with 3.5 mm lines. Copy 2 gets the two configured footer comments,
                        ' each drawn on one line only when it is non-blank.
                        Select Case print_공급받는자_공급자용
                            Case 1
                                s = .내부전달사항

                                Do
                                    Dim i_Enter As Integer = InStr(s, vbCr)
                                    Dim i_Enter2 As Integer = InStr(s, "\n")
                                    SizeF1 = e.Graphics.MeasureString(s, font하단내부전달)
                                    If i_Enter <> 0 Or i_Enter2 <> 0 Or SizeF1.Width > mm2unit(attack_width) Then
                                        If i_Enter <> 0 And (i_Enter2 = 0 Or i_Enter < i_Enter2) Then
                                            s0 = Mid(s, 1, i_Enter - 1)
                                            If s.Length > i_Enter Then
                                                If Mid(s, i_Enter + 1, 1) = vbLf Then
                                                    s50 = Mid(s, i_Enter + 2)
                                                Else
                                                    s50 = Mid(s, i_Enter + 1)
                                                End If
                                            Else
                                                s50 = ""
                                            End If
                                        ElseIf i_Enter2 <> 0 Then
                                            s0 = Mid(s, 1, i_Enter2 - 1)
                                            s50 = Mid(s, i_Enter2 + 2)
                                        Else
                                            For i = 1 To s.Length
                                                s0 = Mid(s, 1, i)
                                                SizeF1 = e.Graphics.MeasureString(s0, font하단내부전달)
                                                If SizeF1.Width > mm2unit(attack_width) Then
                                                    Exit For
                                                End If
                                            Next

                                            i = i - 1
                                            s0 = Mid(s, 1, i)
                                            s50 = Mid(s, i + 1)
                                        End If

                                        e.Graphics.DrawString(s0, font하단내부전달, brushPrint, line_x_Start, line_y_Start)
                                        line_y_Start += mm2unit(3.5)
                                        s = s50
                                    Else
                                        e.Graphics.DrawString(s, font하단내부전달, brushPrint, line_x_Start, line_y_Start)
                                        Exit Do
                                    End If
                                Loop

                            Case 2
                                '공급받는자용인 경우 하단 주석 출력
                                s = Trim(g_작업환경.거래명세서_하단_주석1)
                                If s <> "" Then
                                    e.Graphics.DrawString(s, font하단주석, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(3)
                                End If

                                s = Trim(g_작업환경.거래명세서_하단_주석2)
                                If s <> "" Then
                                    e.Graphics.DrawString(s, font하단주석, brushPrint, line_x_Start, line_y_Start)
                                    line_y_Start += mm2unit(3)
                                End If
                        End Select
                        '★ 내부전달사항 / 하단 주석 출력_____끝

                        '★ 하단 영수/청구 출력____시작
                        line_x_Start = line_x_Base1
                        ' The receipt wording is placed at 180 mm. For non-purchase kinds it says
                        ' 청구 when there is a credit amount and 영수 otherwise. Purchase-side kinds
                        ' print nothing, though the 6 mm advance still happens.
                        line_y_Start = base_y + mm2unit(180)

                        s = ""
                        Select Case .전표종류
                            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                                s = ""
                            Case Else
                                s = "이 금액을 "
                                If .외상금액 <> 0 Then
                                    s &= "청구"
                                Else
                                    s &= "영수"
                                End If
                                s &= " 함"
                        End Select
                        If s <> "" Then
                            e.Graphics.DrawString(s, font영수청구, brushPrint, line_x_Start, line_y_Start)
                        End If

                        line_y_Start += mm2unit(4)
                        line_y_Start += mm2unit(2)
                        '★ 하단 영수/청구 출력_____끝

                        '★ 외상잔액 출력
                        If g_작업환경.거래명세서_b외상잔액표시여부 Then
                            ' The credit balance before the transaction is rebuilt from .외상잔액,
                            ' which is used as the balance after it. Purchase-side kinds add the
                            ' credit amount back, and sales-side kinds subtract it; other kinds
                            ' leave the two equal. Example: a sale with 외상잔액 50,000 and 외상금액
                            ' 20,000 shows 30,000 before and 50,000 after.
                            Dim 거래전외상잔액 As Double = .외상잔액

                            Select Case .전표종류
                                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                                    If .외상금액 <> 0 Then 거래전외상잔액 += .외상금액
                                Case cls전표종류.매출,
                                    cls전표종류.AS선출고,
                                    cls전표종류.데모위탁, cls전표종류.판매위탁
                                    If .외상금액 <> 0 Then 거래전외상잔액 -= .외상금액
                            End Select

                            Dim 거래후외상잔액 As Double = .외상잔액

                            ' With both balances zero, only 외상잔액 없음 is printed. Otherwise the
                            ' setting prints both balances, only the after-balance, or by default
                            ' only the before-balance.
                            If 거래전외상잔액 <> 0 Or 거래후외상잔액 <> 0 Then
                                Select Case g_작업환경.거래명세서_외상잔액종류
                                    Case "전체"
                                        Dim width_거래전 As Double
                                        Dim width_자리_거래전 As Double
                                        Dim width_자리_거래후 As Double
                                        Dim s거래후 As String

                                        SizeF1 = e.Graphics.MeasureString("거래 전 외상잔액: ", font외상잔액)
                                        width_거래전 = SizeF1.Width
                                        e.Graphics.DrawString("거래 전 외상잔액: ", font외상잔액, brushPrint, line_x_Start, line_y_Start)
                                        e.Graphics.DrawString("거래 후 외상잔액: ", font외상잔액, brushPrint, line_x_Start, line_y_Start + mm2unit(3))

                                        s = cls작업환경.format_internal(거래전외상잔액) & "원"
                                        s거래후 = cls작업환경.format_internal(거래후외상잔액) & "원"

                                        SizeF1 = e.Graphics.MeasureString(s, font외상잔액)
                                        width_자리_거래전 = SizeF1.Width
                                        SizeF1 = e.Graphics.MeasureString(s거래후, font외상잔액)
                                        width_자리_거래후 = SizeF1.Width

                                        ' Right-aligns the two balance amounts by shifting the
                                        ' narrower one right by the width difference, so both end
                                        ' at the same x. Example: if the before-amount measures 20
                                        ' units and the after-amount 25, the before-amount gets a
                                        ' 5-unit offset and the after-amount none.
                                        If width_자리_거래전 < width_자리_거래후 Then
                                            width_자리_거래전 = width_자리_거래후 - width_자리_거래전
                                            width_자리_거래후 = 0
                                        Else
                                            width_자리_거래후 = width_자리_거래전 - width_자리_거래후
                                            width_자리_거래전 = 0
                                        End If

                                        e.Graphics.DrawString(s, font외상잔액, brushPrint, CSng(line_x_Start + width_거래전 + width_자리_거래전), line_y_Start)
                                        e.Graphics.DrawString(s거래후, font외상잔액, brushPrint, CSng(line_x_Start + width_거래전 + width_자리_거래후), line_y_Start + mm2unit(3))

                                        line_y_Start += mm2unit(3) * 2
                                    Case "거래후"
                                        s = "거래 후 외상잔액: " & cls작업환경.format_internal(거래후외상잔액) & "원"
                                        e.Graphics.DrawString(s, font외상잔액, brushPrint, line_x_Start, line_y_Start)
                                        line_y_Start += mm2unit(3)
                                    Case Else
                                        s = "거래 전 외상잔액: " & cls작업환경.format_internal(거래전외상잔액) & "원"
                                        e.Graphics.DrawString(s, font외상잔액, brushPrint, line_x_Start, line_y_Start)
                                        line_y_Start += mm2unit(3)
                                End Select
                            Else
                                s = "외상잔액 없음"
                                e.Graphics.DrawString(s, font외상잔액, brushPrint, line_x_Start, line_y_Start)
                            End If
                        End If

                        '★ 공급가액, 세액, 합계금액 출력____시작
                        line_y_Start = base_y + mm2unit(179)
                        ' The totals captions are right-aligned 0.5 mm left of 73 mm, which puts
                        ' them against the vertical rule after the quantity column at 72.5 mm. The
                        ' rows are 5 mm apart, starting at 179 mm.
                        line_x_Start = line_x_Base1 + mm2unit(73)

                        line_x_Top = line_x_Start
                        line_y_Base1 = line_y_Start
                        ' And binds tighter than Or here. The captions are therefore drawn on
                        ' paper kind 1, or on paper kind 2 for copy 2 with form labels enabled.
                        If m_nPaperKind = 1 Or m_nPaperKind = 2 And print_공급받는자_공급자용 = 2 And g_작업환경.거래명세서_b양식지레이블_출력여부 Then
                            ' The supply and VAT rows appear on copy 1 always and on copy 2 only
                            ' when VAT is included; otherwise copy 2 shows just the total.
                            If print_공급받는자_공급자용 = 1 Or .b부가세포함 Then
                                s = "공급가액"
                                SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                                e.Graphics.DrawString(s, font상품제목, brushForm, line_x_Start - mm2unit(0.5) - SizeF1.Width, line_y_Start)
                                line_y_Start += mm2unit(5.0)

                                s = "세액"
                                SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                                e.Graphics.DrawString(s, font상품제목, brushForm, line_x_Start - mm2unit(0.5) - SizeF1.Width, line_y_Start)
                                line_y_Start += mm2unit(5.0)
                            End If

                            s = ""
                            ' On multi-page statements the total caption is prefixed with the page
                            ' number, since the figure beside it covers only this page's rows.
                            If flag_MorePage Or page_no > 1 Then
                                s = s & page_no & "면 "
                            End If
                            s &= "합계금액"
                            SizeF1 = e.Graphics.MeasureString(s, font상품제목)
                            e.Graphics.DrawString(s, font상품제목, brushForm, line_x_Start - mm2unit(0.5) - SizeF1.Width, line_y_Start)
                        End If

                        line_y_Start = line_y_Base1

                        '★ 금액 출력
                        attack_width = 42

                        '공급가액 + 세액계산
                        Dim 공급가액, 세액 As Double
                        ' Splits the page total into supply amount and VAT. With VAT included at a
                        ' rate of 10, 110,000 becomes 110,000 / 1.1 = 100,000 supply and 10,000
                        ' VAT. Rounding is done by round_internal, and the VAT takes the
                        ' remainder, so the two add back to the total. Without VAT included, the
                        ' whole amount is supply and VAT is 0.
                        If .b부가세포함 Then
                            공급가액 = cls작업환경.round_internal(dTotalVat / ((100 + g_작업환경.d부가세율) / 100))
                            세액 = dTotalVat - 공급가액
                        Else
                            공급가액 = dTotalVat
                            세액 = 0
                        End If

                        '공급가액 + 세액출력
                        If print_공급받는자_공급자용 = 1 Or .b부가세포함 Then
                            ' Amounts are right-aligned so they end 42 mm right of 73 mm, at the
                            ' 115 mm table edge. Zero values are left blank, but their 5 mm rows
                            ' are still reserved.
                            If 공급가액 <> 0 Then
                                s = cls작업환경.format_internal(공급가액)
                                SizeF1 = e.Graphics.MeasureString(s, font공급가액)
                                line_x_Start += mm2unit(attack_width) - SizeF1.Width
                                e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start)
                            End If

                            line_y_Start += mm2unit(3.5)
                            line_y_Start += mm2unit(1.5)

                            line_x_Start = line_x_Top
                            If 세액 <> 0 Then
                                s = cls작업환경.format_internal(세액)
                                SizeF1 = e.Graphics.MeasureString(s, font공급가액)
                                line_x_Start += mm2unit(attack_width) - SizeF1.Width
                                e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start)
                            End If

                            line_y_Start += mm2unit(3.5)
                            line_y_Start += mm2unit(1.5)
                        End If

                        line_x_Start = line_x_Top
                        ' The total shown is this page's dTotalVat. .합계금액 only decides whether it
                        ' is printed at all.
                        If .합계금액 <> 0 Then
                            s = cls작업환경.format_internal(dTotalVat)
                            SizeF1 = e.Graphics.MeasureString(s, font공급가액)
                            line_x_Start += mm2unit(attack_width) - SizeF1.Width
                            e.Graphics.DrawString(s, font공급가액, brushPrint, line_x_Start, line_y_Start)
                        End If

                        line_y_Start += mm2unit(3.5)
                        line_y_Start += mm2unit(aFSIZE_주소)

                        '★ 고객담당 출력____시작
                        line_x_Start = line_x_Base1
                        ' The customer-contact line is at 196 mm, moved up 1 mm on any paper kind
                        ' other than 0. The 고객담당 prefix is added only when the value contains an
                        ' @; other non-blank text is printed as it is.
                        line_y_Start = base_y + mm2unit(196)

                        If m_nPaperKind <> 0 Then
                            line_y_Start -= mm2unit(1)
                        End If

                        line_y_Top = line_y_Start

                        s = Trim(g_작업환경.고객담당자_전자우편)
                        If s <> "" Then
                            If InStr(s, "@") <> 0 Then
                                s = "고객담당: " & s
                            End If
                            e.Graphics.DrawString(s, font고객담당자, brushPrint, line_x_Start, line_y_Start)
                            line_y_Start += mm2unit(3)
                        End If
                        '★ 고객담당 출력_____끝

                        '★ 작업자명 출력
                        line_x_Start = line_x_Base1
                        line_y_Start = line_y_Top
                        attack_width = 115
                        ' The operator name is printed in parentheses, right-aligned to the copy's
                        ' 115 mm edge on the same line as the customer contact.
                        s = "(" & g_작업환경.작업자명 & ")"
                        SizeF1 = e.Graphics.MeasureString(s, font작업자)
                        line_x_Start += mm2unit(attack_width) - SizeF1.Width
                        e.Graphics.DrawString(s, font작업자, brushPrint,
                                              line_x_Start,
                                              line_y_Start)

                        ' From here on the other copy only draws. It must not add the same rows to
                        ' the totals a second time.
                        bPrintPage2 = False
                    End If
                Next
            End With
        Catch ex As Exception
            ' Any exception ends drawing for this page and is reported through disErrMsg. The
            ' disposal and page bookkeeping below still run, with HasMorePages taken from whatever
            ' flag_MorePage held at the point of failure.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' The brushes and pens are disposed after the Try, so they are released whether or not
        ' drawing failed.
        brushPrint.Dispose()
        pen_Normal.Dispose()
        brushForm.Dispose()
        pen_Bold.Dispose()
        pen_Semi2Bold.Dispose()
        pen_Bold2.Dispose()
        pen_Red_Bold2.Dispose()
        pen_Blue_Bold2.Dispose()

        ' Saves where the last drawn copy stopped. Both copies walk the same rows against the same
        ' limit, so this is where the next page resumes. HasMorePages is also forced False once
        ' the cursor reaches the sheet's row count.
        m_nCurrentRow = i_currow
        page_no += 1
        e.HasMorePages = flag_MorePage
        If i_currow >= spread거래명세서.ActiveSheet.RowCount Then
            e.HasMorePages = False
        End If
    End Sub

End Class
