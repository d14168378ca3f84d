' Draws the employee list held in spread직원마스터 as a paged portrait report, and starts printing or
' preview of it. process인쇄 sets up UltraPrintDocument1 and shows either the print dialog or the
' preview dialog. pd1_BeginPrint resets margins, the data font, the page counter and the row
' cursor before a run, and pd1_PrintPage lays out one page per call. Page state lives in form
' fields: current_row is the next spreadsheet row to print, page_no is the page being laid out,
' and str행자료 holds leftover text of wrapped cells that did not fit above the bottom of the page.
' The constructor creates the fonts, brushes and pen these handlers draw with.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Narrows the value to Single, passes it to cls작업환경.punit2mm, and returns the result as
    ''' Integer.
    ''' </summary>
    Private Function unit2mm(ByVal unit As Double) As Integer
        unit2mm = cls작업환경.punit2mm(CSng(unit))
    End Function

    ''' <summary>
    ''' Resets everything a print run depends on, so each print or preview starts again at the first
    ''' spreadsheet row on page 1. Margins come from g_작업환경, carried-over cell text in str행자료 is
    ''' cleared from index 0 to COL_직원비고, and font자료 is rebuilt from the configured name and size
    ''' after the previous one is disposed.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        With g_작업환경
            base_x = mm2unit(.일반보고서_여백_왼쪽)
            base_y = mm2unit(.일반보고서_여백_위쪽)
        End With

        Dim i As Integer
        For i = 0 To COL_직원비고
            str행자료(i) = ""
        Next

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        If font자료 IsNot Nothing Then font자료.Dispose()
        font자료 = New System.Drawing.Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)

        page_no = 1
        current_row = 0

    End Sub

    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
    End Sub

    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)
    End Sub

    ''' <summary>
    ''' Lays out one page: the title, filter line, column headings and rules, then as many
    ''' spreadsheet rows as fit between start_y and end_y, starting at current_row. With a page
    ''' range (PrintRange 2, SomePages), pages before FromPage are laid out with everything clipped
    ''' away and the method jumps back to NextPage, so one call may lay out several pages but only
    ''' the last one shows.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim print_option As Integer = e.PageSettings.PrinterSettings.PrintRange
        Dim from_page As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim to_page As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On printers without color, the watermark brush becomes light gray instead of the light
        ' pink set in the constructor.
        If Not e.PageSettings.Color Then
            If demoBrush IsNot Nothing Then demoBrush.Dispose()
            demoBrush = New SolidBrush(Color.LightGray)
        End If

NextPage:
        ' ResetClip must come first so that a page following skipped pages is not still clipped to
        ' an empty rectangle; Clear then paints the page white.
        e.Graphics.ResetClip()
        e.Graphics.Clear(Color.White)
        ' Pages before the chosen range are laid out with nothing drawn.
        If print_option = 2 And page_no < from_page Then e.Graphics.SetClip(Rectangle.Empty)

        Dim row As Integer = current_row

        With spread직원마스터.ActiveSheet
            ' And binds tighter than Or, so this reads (all pages, or a page range with page_no
            ' not past ToPage) and rows remain. Otherwise nothing is drawn and only HasMorePages
            ' is decided below.
            If (print_option = 0 Or print_option = 2 And page_no <= to_page) And row < .RowCount Then

                Dim a, b As Single
                Dim nn_a, nn_b As Single
                Dim str자료 As String
                Dim size As SizeF
                Dim i As Integer
                Dim y As Integer = 0
                Dim ncnt As Integer = 0
                Dim y_new_page As Boolean = False

                Dim category_width As Double
                Dim page_width As Double

                'A4용지 210mm x 297mm
                category_width = 195
                ' page_width is used as the vertical distance from base_y to the bottom of the
                ' data area, while category_width is the printed width in millimetres.
                page_width = 263

                'drawing title
                a = base_x + mm2unit(category_width / 2)
                b = base_y + mm2unit(1)


                nn_a = a
                nn_b = b
                ' The title is centred on the middle of category_width by moving it left by half
                ' its measured width.
                size = e.Graphics.MeasureString(ScreenId, font제목)
                nn_a = a - size.Width / 2
                e.Graphics.DrawString(ScreenId, font제목, brush, nn_a, nn_b)

                'drawing date(left top)
                a = base_x + mm2unit(1)
                b = base_y + mm2unit(10)


                nn_a = a
                nn_b = b
                '출력 일시 날짜 표시 펑션
                str자료 = "출력일자: " & DateTime.Now.ToShortDateString

                '실제 조회된 배치 년월 설정 표시
                str자료 = str자료 & ", 자료구분: "

                If rb전체.Checked Then
                    str자료 = str자료 & "전체"
                End If
                If rb재직.Checked Then
                    str자료 = str자료 & "재직"
                End If
                If rb퇴사.Checked Then
                    str자료 = str자료 & "퇴사"
                End If
                '----------------------------------------------
                If chk폐기여부.Checked Then
                    str자료 = str자료 & ", 폐기된자료? Yes"
                End If

                '--------------------------------------------
                e.Graphics.DrawString(str자료, font거래처, brush, nn_a, nn_b)

                'drawing line and title-----------------------------
                b = b + mm2unit(3.3)

                'drawing line
                b = b + mm2unit(0.5)

                a = base_x
                nn_a = a
                nn_b = b
                Dim x_end As Single = a + mm2unit(category_width)
                Dim nn_x_end As Single = x_end
                Dim nn_y_end As Single = nn_b
                e.Graphics.DrawLine(_pen, a, b, x_end, nn_y_end)


                'drawing title
                Dim items As String()
                Dim item_refs() As String
                Dim nn_items() As String
                Dim paddings() As Double
                Dim spaces() As Double
                Dim lefts() As Double

                b = b + mm2unit(1)

                '---------------------------------------------------------------------

                nn_items = New String() {"아이디", "직원번호", "직원명", "부서", "직급", "긴급연락처", "입사일자", "재직", "급여통장"}

                ' Alignment codes per column: "C" and "L" are left-aligned at lefts and may wrap,
                ' and "L" also shows true or 1 as O. Any other code is right-aligned to spaces,
                ' with "N" formatted as a whole number. Every entry here is "C", so every column
                ' takes the left-aligned path.
                item_refs = New String() {"C", "C", "C", "C", "C", "C", "C", "C", "C"}

                '---------------------------------------------------------------------------
                items = New String() {CStr(COL_사용자아이디), CStr(COL_직원번호), CStr(COL_직원명), CStr(COL_직원부서), CStr(COL_직원직급), CStr(COL_직원긴급연락처), CStr(COL_직원입사일자), CStr(COL_직원재직여부), CStr(COL_직원급여통장)}

                paddings = New Double() {21, 20, 15, 30, 13, 27, 21, 8, 38}
                ' spaces holds right edges in millimetres for right-aligned columns; its upper
                ' bound also fixes the number of printed columns at nine.
                spaces = New Double() {22, 42, 57, 87, 100, 127, 148, 156, 194}
                '--------------------------------------------------------------------------
                ReDim lefts(COL_직원사용권한 - 1)
                lefts(0) = 1
                lefts(1) = 22
                lefts(2) = 42
                lefts(3) = 57
                lefts(4) = 87
                lefts(5) = 100
                lefts(6) = 127
                lefts(7) = 148
                lefts(8) = 156
                lefts(9) = 194

                Dim idx As Integer

                For i = 0 To UBound(spaces)

                    str자료 = nn_items(i)

                    If item_refs(i) = "C" Then ''왼쪽 정렬
                        nn_a = base_x + mm2unit(lefts(i))
                    Else
                        size = e.Graphics.MeasureString(str자료, font자료타이틀)
                        nn_a = base_x + mm2unit(spaces(i)) - size.Width
                    End If

                    e.Graphics.DrawString(str자료, font자료타이틀, brush, nn_a, b)
                Next

                b = b + mm2unit(3.3)

                'drawing line2
                b = b + mm2unit(1)
                nn_y_end = b
                nn_a = a
                nn_b = b
                e.Graphics.DrawLine(_pen, a, b, x_end, nn_y_end)

                b = b + mm2unit(0.5)


                start_y = b
                end_y = base_y + mm2unit(page_width)

                ' Row height is the data font size plus 0.5 mm. The span is divided into whole
                ' rows and end_y is pulled back to fit them exactly. Integer assignment rounds, so
                ' a span of 100 units with a step of 7 gives 14.29, stored as 14, and end_y
                ' becomes start_y + 98.
                data_step = mm2unit(FSIZE_자료 + 0.5)
                y = (end_y - start_y) / data_step
                end_y = start_y + y * data_step

                'drawing line3
                '--------------------------------------------------------------------------
                nn_a = base_x
                nn_b = end_y
                nn_x_end = base_x + mm2unit(category_width)
                nn_y_end = nn_b
                e.Graphics.DrawLine(_pen, nn_a, nn_b, nn_x_end, nn_y_end)

                b = nn_b + mm2unit(0.5)
                'END OF drawing line and title------------------------------------------------------------

                '회사명 : 사업자번호 출력
                '---------------------------------
                nn_a = base_x + mm2unit(1)

                Dim sangho As String = g_작업환경.회사정보.상호
                ' When valid인증키 returns false, or the first three characters of 사업자번호 equal
                ' cls환경설정.getZero3(), the company name is replaced by cls환경설정.getDCN(). That text
                ' is also drawn twice in the large fontDemo with demoBrush, at fixed offsets below
                ' base_y.
                If Not g_작업환경.환경설정.valid인증키(g_작업환경) Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    sangho = cls환경설정.getDCN()

                    e.Graphics.DrawString(sangho, fontDemo, demoBrush, base_x, base_y + 292.25)
                    e.Graphics.DrawString(sangho, fontDemo, demoBrush, base_x, base_y + 876.75)
                End If

                e.Graphics.DrawString(sangho, font상호, brush, nn_a, b)
                '---------------------------------


                'drawing page number
                nn_a = base_x + mm2unit(category_width)
                ' The footer is right-aligned to the report's right edge. It combines the product
                ' name and version, the current time in the universal sortable format without its
                ' trailing Z, and the page number.
                str자료 = Application.ProductName & "(" & Application.ProductVersion & ")"
                str자료 = str자료 & "  " & DateTime.Now.ToString("u").Replace("Z", "") & "  Page: " & Format(page_no, "#,##0")
                size = e.Graphics.MeasureString(str자료, font페이지)
                nn_a = nn_a - size.Width
                e.Graphics.DrawString(str자료, font페이지, brush, nn_a, b)

                'proccess by detail datas
                a = base_x + mm2unit(1) ''좌측에서 1mm 띈 것입니다.
                b = start_y
                ncnt = 0
                Dim idx1 As Integer
                ' idx1 is the number of row slots on the page and ncnt counts printed rows. The
                ' loop stops when slots run out, rows run out, or a wrapped cell reaches the
                ' bottom.
                idx1 = (end_y - start_y) / data_step

                nn_b = b
                Do While ncnt < idx1

                    If row >= .RowCount Then
                        '처리할 행이 없는 경우
                        Exit Do
                    End If

                    nn_y_end = nn_b
                    y = nn_b
                    y_new_page = False
                    Dim nn_need_print As Boolean = False

                    ' A non-empty entry in str행자료 means this row was cut off on the previous page.
                    ' In that case only the leftover text is printed for the row and no cell is
                    ' read again, so each column either finishes its carried text or prints blank.
                    For idx = 0 To UBound(spaces)
                        If str행자료(idx) <> "" Then
                            nn_need_print = True
                            Exit For
                        End If
                    Next

                    For idx = 0 To UBound(spaces)

                        nn_b = nn_y_end

                        If item_refs(idx) = "C" Or item_refs(idx) = "L" Then ''왼쪽 정렬
                            nn_a = base_x + mm2unit(lefts(idx))
                            x_end = base_x + mm2unit(lefts(idx + 1))

                            If str행자료(idx) <> "" Then
                                str자료 = str행자료(idx)
                            Else
                                str자료 = ""
                                If Not nn_need_print Then
                                    ' Cell text is read through cls공통.checknull and trimmed. For
                                    ' "L" columns an empty value counts as false, and true or 1 in
                                    ' any letter case prints as O while everything else prints
                                    ' blank.
                                    str자료 = Trim(cls공통.checknull(.Cells(row, CInt(items(idx))).Text, "S"))
                                    If item_refs(idx) = "L" Then ''Boolean(실제자료: True or False)(화면출력 = ?)
                                        If str자료 = "" Then
                                            str자료 = "false"
                                        End If
                                        If str자료.ToLower = "true" Or str자료.ToLower = "1" Then
                                            str자료 = "O"   ''True
                                        Else
                                            str자료 = "" ''False
                                        End If
                                    End If
                                End If
                            End If
RePrint:
                            ' If the text is wider than the column, characters are added to rest
                            ' one at a time until the measured width exceeds the column, and the
                            ' line is cut before that character. For example, if five characters
                            ' of ABCDEFG fit, j reaches 6, ABCDE is drawn and FG moves to the next
                            ' line.
                            size = e.Graphics.MeasureString(str자료, font자료)
                            Dim rest As String = ""
                            If size.Width > x_end - nn_a Then
                                For j As Integer = 1 To str자료.Length
                                    rest = rest & Mid(str자료, j, 1)
                                    size = e.Graphics.MeasureString(rest, font자료)
                                    If size.Width > x_end - nn_a Then
                                        rest = Mid(str자료, j)
                                        str자료 = Mid(str자료, 1, j - 1)
                                        Exit For
                                    End If
                                Next
                            End If

                            e.Graphics.DrawString(str자료, font자료, brush, nn_a, nn_b)

                            If rest = "" Then
                                str행자료(idx) = ""
                            Else
                                ' Each wrapped line moves down one data_step. If the next line
                                ' would start at or below end_y, the remainder is kept in str행자료
                                ' for the next page and y_new_page ends the row loop.
                                nn_b = nn_b + data_step
                                If nn_b >= end_y Then
                                    str행자료(idx) = rest
                                    y_new_page = True
                                    GoTo NextColumn
                                Else
                                    str자료 = rest
                                    GoTo RePrint
                                End If
                            End If
                        Else
                            ''right 정렬
                            If Not nn_need_print Then
                                str행자료(idx) = ""

                                If item_refs(idx) = "N" Then
                                    str자료 = Format(CInt(cls공통.checknull(.Cells(row, CInt(items(idx))).Text, "N")), "#,##0")
                                Else
                                    str자료 = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(row, CInt(items(idx))).Text, "D")))
                                End If
                                size = e.Graphics.MeasureString(str자료, font자료)
                                nn_a = base_x + mm2unit(spaces(idx)) - size.Width
                                x_end = base_x + mm2unit(spaces(idx))
                                e.Graphics.DrawString(str자료, font자료, brush, nn_a, nn_b)
                            End If
                        End If
NextColumn:
                        ' y keeps the lowest line reached by any column, so the next row starts
                        ' below the tallest wrapped cell.
                        If nn_b > y Then y = nn_b

                    Next

                    ' The split row is not counted or advanced, so current_row still points at it
                    ' and the next page resumes the same row.
                    If y_new_page Then Exit Do

                    ncnt = ncnt + 1
                    row = row + 1

                    ' The next row starts one step below the lowest line of this one; with
                    ' single-line cells that is just one data_step.
                    nn_b = y

                    nn_b = nn_b + data_step

                    If ncnt Mod 5 = 0 Then nn_b = nn_b + data_step '5건마다 한라인씩 띄어준다.
                    If nn_b >= end_y Then Exit Do '만약에 페이지의 끝을 넘으면 출력을 종료한다.
                Loop

                ' Saving row in current_row is how the next PrintPage call knows where to
                ' continue.
                current_row = row
            End If

            ' Printing stops when every row is done or, for a page range, once ToPage has been
            ' laid out.
            If row >= .RowCount Then
                e.HasMorePages = False
            ElseIf (print_option = 2 And (page_no >= to_page)) Then
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If

            ' page_no advances for every page laid out, including pages before the range that
            ' were not drawn, so later pages keep their true numbers.
            page_no = page_no + 1
        End With

        ' Worked through for FromPage 3: page 1 is laid out clipped, page_no becomes 2 and the
        ' jump repeats. Page 2 is likewise clipped and page_no becomes 3, which still repeats.
        ' Page 3 is drawn, page_no becomes 4, and the call returns with page 3 as its visible
        ' output.
        If print_option = 2 And page_no <= from_page And e.HasMorePages Then GoTo NextPage

    End Sub

    ''' <summary>
    ''' Runs only when the 인쇄 toolbar tool is enabled. It names the document after ScreenId, selects
    ''' the configured printer only if cls인쇄.valid프린터명 accepts it, and sets portrait with color
    ''' matching the printer's support. Without preview, the print dialog allows page ranges, which
    ''' feeds the SomePages path in pd1_PrintPage, and printing starts only on OK. With preview, the
    ''' maximized preview dialog renders the same document. Any exception is reported through
    ''' disErrMsg.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)

        Try

            If ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then Exit Sub

            Dim need_print As Boolean = False

            With UltraPrintDocument1
                .DocumentName = ScreenId

                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    .Color = .PrinterSettings.SupportsColor
                End With

            End With

            If Not b미리보기 Then
                With PrintDialog1
                    .AllowSomePages = True
                    .Document = UltraPrintDocument1

                    If .ShowDialog() = DialogResult.OK Then
                        need_print = True
                    End If

                End With

            End If


            If need_print Then
                UltraPrintDocument1.Print()
            End If

            If b미리보기 Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized

                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    Private Sub process닫기()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Records the current time in 화면보호기_시작시간, then reloads the spreadsheet through
    ''' displaySpread직원마스터.
    ''' </summary>
    Private Sub process검색()
        Dim b_return As Boolean = True

        g_작업환경.화면보호기_시작시간 = Date.Now

        b_return = displaySpread직원마스터()

    End Sub

    ''' <summary>
    ''' Maps each column position to its field name in strFieldArray and creates the data objects.
    ''' It also builds the pen, brushes and millimetre-based fonts the print handlers use. str행자료
    ''' gets upper bound COL_등록일자 - 1 here and is cleared for each run in pd1_BeginPrint.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        m_strCallerID = ""
        m_b오류발생 = False

        strFieldArray = New String(COL_COUNT - 1) {}
        strFieldArray(0) = "사용자아이디"
        strFieldArray(1) = "사용자암호"
        strFieldArray(2) = "직원번호"
        strFieldArray(3) = "직원명"
        strFieldArray(4) = "직원직급"
        strFieldArray(5) = "직원직책"
        strFieldArray(6) = "직원부서"
        strFieldArray(7) = "직원입사일자"
        strFieldArray(8) = "직원재직여부"
        strFieldArray(9) = "직원퇴사일자"
        strFieldArray(COL_직원사용권한) = "직원사용권한"
        strFieldArray(COL_직원주민번호) = "직원주민번호"
        strFieldArray(COL_직원생일) = "직원생일"
        strFieldArray(COL_직원전화번호) = "직원전화번호"
        strFieldArray(COL_직원긴급연락처) = "직원긴급연락처"
        strFieldArray(COL_직원우편번호) = "직원우편번호"
        strFieldArray(COL_직원주소) = "직원주소"
        strFieldArray(COL_직원전자우편) = "직원전자우편"
        strFieldArray(COL_직원급여통장) = "직원급여통장"
        strFieldArray(COL_직원비고) = "직원비고"
        strFieldArray(20) = "폐기여부"
        strFieldArray(COL_등록일자) = "등록일자"
        strFieldArray(COL_등록자) = "등록자"
        strFieldArray(COL_최종수정일자) = "최종수정일자"
        strFieldArray(COL_최종수정자) = "최종수정자"
        strFieldArray(COL_ID) = "ID"

        m_직원마스터 = New cls직원마스터()
        m_사용권한 = New cls사용권한("")

        m_bDoEvents = False ''일단 False로 한다.

        ''일반 보고서 인쇄 관련
        FSIZE_자료 = 3.2

        base_x = 0
        base_y = 0
        current_row = 0
        page_no = 0

        _pen = New System.Drawing.Pen(Color.Black)
        font1 = New System.Drawing.Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)

        font제목 = New System.Drawing.Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
        font거래처 = New System.Drawing.Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
        font자료타이틀 = New System.Drawing.Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
        font상호 = New System.Drawing.Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
        font페이지 = New System.Drawing.Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)

        fontDemo = New Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)
        brush = New SolidBrush(Color.Black)
        lgBrush = New SolidBrush(Color.LightGray)
        demoBrush = New SolidBrush(Color.LightPink)

        ReDim str행자료(COL_등록일자 - 1)
        m_bFirstRun = True

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When called with disposing set, releases the designer components container, then lets the
    ''' base form dispose itself.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
