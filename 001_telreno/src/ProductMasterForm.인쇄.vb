' Product master form code that saves the grid to an Excel file, prints or previews it as an A4
' portrait report, opens the category dialogs and runs the stock totalling routines, with toolbar
' keys and context-menu items routed to these operations. Printing is a state machine over form
' fields: pd1_BeginPrint resets the page counter, the next grid row and the carried-over cell
' text, then each pd1_PrintPage call draws one page from current_row onward, stores where it
' stopped and sets HasMorePages. Column overflow that does not fit on a page is held in str행자료 and
' finished at the top of the next page before new rows are read.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports Infragistics.Win.Printing
Imports Infragistics.Shared
Imports Infragistics.Win.ValueList
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class ProductMasterForm
    Inherits System.Windows.Forms.Form
    '====================================================
    '화면기능: 상품마스터
    '작성일자: 2008. 05. 11
    '변경이력:
    '       1)  2008. 5. 20
    '       수정내용: 상품별 기초재고를 수정금지:이전년도까지 판매건이 없는경우에만 수정가능하도록 함.
    '       사용권한 테이블에서 수정권한을 읽어 권한이 있는 경우에만 기초재고를 수정하도록 제한함.
    '====================================================

    '====================================================
    '화면 및 프로그램 전역변수 선언부
    '----------------------------------------------------
    '이화면을 호출한 화면
    Public m_strCallerID As String = "" '초기값 설정

    '====================================================
    '===================================================
    '프로그램에서 사용되는 변수 선언
    '---------------------------------------------------
    '<**변수설명**>
    Friend m_b오류발생 As Boolean = False 'True:insert,FALSE:UPDATE
    Dim m_str검색어 As String = ""
    ''' <summary>
    ''' Stays False until initForm succeeds in the Load handler, so CheckedChanged events raised
    ''' while the form is being set up do not call setColumnVisible.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False
    Dim m_cls상품 As cls상품마스터 = New cls상품마스터("")
    Dim m_사용권한 As cls사용권한 = New cls사용권한("")
    Dim m_b기초재고수정권한 As Boolean = False
    '이화면의 화면권한(조회,입력,수정,삭제,인쇄)
    '상품마스터에 대한 화면권한
    Dim m_b기초재고변경됨 As Boolean = False
    '초기화면실행과 동시에 이 화면을 호출한 상대화면에서 매개변수로
    '전달되는 값을 읽을 변수
    '===================================================

    '=================================================
    '상품마스터 입력 화면에서 사용되는 변수 정의
    '-------------------------------------------------
    Dim strFields As String
    Dim strArrayFields() As String = {"상품분류명", "상품코드", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "상품설명", _
                                      "매입가격세액포함", "매입가격", "매출가격세액포함", "상품도매출가격", "상품소매출가격", "매출가격3", "매출가격4", "매출가격5", _
                                      "기초매입가격", "기초재고", "상품현재고", "상품분류코드", "ID"}

    Dim strFieldsList As ArrayList = New ArrayList
    Dim strColumnList As ArrayList = New ArrayList
    '=================================================

    '***********************************************************
    '인쇄처리관련 변수 정의부
    '-----------------------------------------------------------
    '인쇄폰트 크기
    Dim FSIZE_자료 As Single = 3.2
    '인쇄시작시 기준좌표
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    ''' <summary>
    ''' Index of the next spread row to print; it persists between PrintPage calls so each page
    ''' continues where the previous one ended.
    ''' </summary>
    Private current_row As Integer = 0
    ''' <summary>
    ''' Page being laid out, starting at 1 in BeginPrint; it is compared with the dialog's FromPage
    ''' and ToPage.
    ''' </summary>
    Private page_no As Integer = 0
    '구분선을 그리는 펜
    Dim pen As New Pen(Color.Black)
    'PrintDocument내에서 사용되는 선언변수 정의
    Dim font1 As New Font("돋움", 2.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font제목 As New Font("굴림", 5.0, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Dim font거래처 As New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font자료타이틀 As New Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font상호 As New Font("돋움", 4.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font페이지 As New Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim fontDemo As New Font("굴림", 50.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim brush As New SolidBrush(Color.Black)
    Dim lgBrush As New SolidBrush(Color.LightGray)
    Dim demoBrush As New SolidBrush(Color.LightPink)
    Dim start_x As Integer
    Dim end_x As Integer
    Dim max_line As Integer
    ''' <summary>
    ''' Text per report column that did not fit on the previous page; a non-empty entry means the
    ''' current grid row is still being finished.
    ''' </summary>
    Dim str행자료(행자료_개수) As String '임시자료값
    '화면의 단종분류 재검색을 위한 변수
    Dim m_bFirstTime As Boolean = True
    Dim m_n상품분류StartIndex As Integer = 0
    Dim m_str상품분류검색어 As String = ""
    '한페이지 상단에서부터 출력시작좌표
    '한페이지에서 출력하능한 중단에서부터 출력최종좌표
    '자료행간격
    '한페이지당 출력할 수 있는 자료행개수
    '***********************************************************

    Private Sub process엑셀파일로저장()
        Dim fname As String
        Try

            ' A disabled toolbar item also blocks this routine when it is reached by other paths.
            If ToolbarsManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = False Then Exit Sub

            ' An invalid key raises an exception with a message chosen by whether a key is
            ' present; the Catch below shows it through disErrMsg, so nothing is saved.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                Dim msg As String
                If g_작업환경.인증키 = "" Then
                    msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = "잘못된 인증키입니다." & vbNewLine & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(msg)
            End If

            ' The date part is yyyy-MM-dd, so no culture puts a path separator in the name.
            ' Saving twice on the same day targets the same path.
            fname = cls작업환경.출력문서폴더 & "\" & Me.SCR_ID & "_" & Date.Now.ToString("yyyy-MM-dd") & ".xls"
            ' IncludeHeaders.BothCustomOnly writes the custom row and column headers along with
            ' the cell data.
            Me.spread상품마스터.SaveExcel(fname, FarPoint.Win.Spread.Model.IncludeHeaders.BothCustomOnly)
        Catch ex As Exception
            disErrMsg(Me.SCR_ID, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Converts millimetres to drawing units through cls작업환경 and rounds with CInt, which rounds
    ''' halves to the even integer, so small offsets such as 0.5 mm may shift by one unit.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        mm2unit = CInt(cls작업환경.mm2punit(mm))
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        unit2mm = CInt(cls작업환경.punit2mm(unit))
    End Function
    ''' <summary>
    ''' Reads the left and top margins from the working environment and rebuilds the data font from
    ''' the configured name and size, so a changed setting takes effect on the next print or
    ''' preview.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim cls As cls작업환경 = g_작업환경
        Me.base_x = mm2unit(cls.일반보고서_여백_왼쪽)
        Me.base_y = mm2unit(cls.일반보고서_여백_위쪽)
        cls = Nothing

        ' Clears carried text so a new job never starts by finishing a row left from an earlier,
        ' cancelled job.
        Dim ix As Integer
        For ix = 0 To 19
            Me.str행자료(ix) = ""
        Next

        Me.FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        ' Disposes the previous data font before replacing it, since a new one is created on every
        ' print start.
        If Me.font자료 IsNot Nothing Then Me.font자료.Dispose()
        Me.font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, Me.FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
        ' Resetting page_no and current_row is what makes a preview followed by a real print start
        ' again from the first row.
        Me.page_no = 1
        Me.current_row = 0
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub
    ''' <summary>
    ''' Draws one page: title, filter summary, print date, column header, data rows, bottom rule,
    ''' company line and footer. Rows are read from the active sheet starting at current_row; text
    ''' columns wrap character by character inside their width and numeric columns are right
    ''' aligned. When a page range is chosen, pages before FromPage are laid out with an empty clip
    ''' and the handler calls itself until the first requested page is reached.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '--------------------------------------------------------------------------------------------------------------------
        'MS Sans Serif, Regular, Point = 8.25
        'Scaling: Pixel = 1, Twip = 15, inch = 1440, Point = 20, mm = 56.7
        '--------------------------------------------------------------------------------------------------------------------
        Dim f As Integer
        Dim icx As Integer
        Dim x1 As Single
        Dim y1 As Single
        Dim txt As String
        Dim sz As SizeF
        Dim words As String()
        Dim x2 As Single
        Dim y2 As Single
        Dim width As Double 'mm단위
        Dim height As Double 'mm단위
        Dim xpos() As Double 'X 좌표값 배열(왼쪽 기준)
        Dim xpos_r() As Double 'X 좌표값 배열(오른쪽 기준)
        Dim aligns() As String
        Dim types() As String
        Dim r As Integer
        Dim l As Integer
        Dim row_bottom As Integer
        Dim b_page_print As Boolean
        Dim b_break As Boolean
        Dim ArrayColWidth() As Single
        Dim strAlignType As String
        Dim str_remain As String
        Dim i1 As Integer
        Dim i2 As Integer

        '-----------------------------------------------------------
        Dim n_print_mode As Integer = e.PageSettings.PrinterSettings.PrintRange
        ' n_print_mode holds the PrinterSettings.PrintRange value: 0 is all pages and 2 is a
        ' chosen page range; the row block below only runs for these two values.
        Dim n_from_page As Integer = e.PageSettings.PrinterSettings.FromPage
        Dim n_to_page As Integer = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page the watermark brush is replaced with light gray; this runs on every
        ' page, disposing the brush made for the previous one.
        If e.PageSettings.Color = False Then
            demoBrush.Dispose()
            demoBrush = New SolidBrush(Color.LightGray)
        End If
        e.Graphics.Clear(Color.White)
        ' Pages before FromPage are laid out with nothing drawn, so the rows still advance.
        If (n_print_mode = 2) And (Me.page_no < n_from_page) Then e.Graphics.SetClip(Rectangle.Empty)


        Dim n_상품마스터의User_row As Integer = Me.current_row
        ' n_상품마스터의User_row is a local copy of the resume position; it is written back to
        ' current_row only after the row loop ends.
        Dim spd As SheetView = Me.spread상품마스터.ActiveSheet
        '출력영역에 따라서 출력하는 경우
        If (((n_print_mode = 0) Or ((n_print_mode = 2) And (Me.page_no <= n_to_page))) And _
                     (n_상품마스터의User_row < spd.RowCount)) Then

            '----------------------------------------------------------------------------------
            '- 인쇄영역지정
            '- 문서의 틀은 실제출력물의 영역과 여백을 포함한 영역임.
            '- 실제영역은 모든출력물영역의 넓이에서 좌우의 여백을 제외한 출력물영역을 의미한다.
            '- 최대허용사이즈는 레이블프린터에 따라 허용되는 물리적사이즈에 따라 달라진다.
            '- 레이블사이즈는 최대허용사이즈안에 들어가는 경우에만 허용된다.
            '----------------------------------------------------------------------------------
            'A4세로방향으로 출력

            width = 195 '210 - 왼쪽여백 - 오른쪽여백
            '실제영역의 높이
            height = 263 '297 - 위쪽여백 - 아래쪽여백

            ' The title is centred by measuring the screen ID in the title font and shifting left
            ' by half its width from the middle of the 195 mm printable width.
            x1 = Me.base_x + mm2unit(width / 2.0)
            y1 = Me.base_y + mm2unit(1)
            x2 = x1
            y2 = y1
            sz = e.Graphics.MeasureString(SCR_ID, Me.font제목)
            x2 = x1 - sz.Width / 2.0
            e.Graphics.DrawString(SCR_ID, Me.font제목, Me.brush, x2, y2)

            x1 = Me.base_x + mm2unit(1)
            y1 = Me.base_y + mm2unit(10)
            x2 = x1
            y2 = y1

            ' Builds the filter summary: category name or 전체, the trimmed search word when
            ' present, then the row count taken from the ed자료개수 text box.
            txt = "상품분류: "
            If Me.m_cls상품.조건_분류코드 = "" Then
                txt = txt & "전체"
            Else
                txt = txt & Me.m_cls상품.조건_분류명
            End If
            If Trim(Me.ed검색어.Text) <> "" Then
                If txt <> "" Then
                    txt = txt & ", "
                End If
                txt = txt & "검색어: " & Trim(Me.ed검색어.Text)
            End If

            If txt <> "" Then
                txt = txt & ", "
            End If
            txt = txt & "자료개수: " & Me.ed자료개수.Text & "개"
            e.Graphics.DrawString(txt, Me.font거래처, Me.brush, x2, y2)

            ' The print date is right aligned to the printable width by subtracting its measured
            ' width.
            txt = "출력일: " & Date.Now.ToShortDateString
            sz = e.Graphics.MeasureString(txt, Me.font거래처)
            x2 = Me.base_x + mm2unit(width) - sz.Width
            e.Graphics.DrawString(txt, Me.font거래처, Me.brush, x2, y2)

            ' Moves down one 3.3 mm text line plus a 0.5 mm gap before the separator rule.
            y2 = y2 + mm2unit(3.3)
            y2 = y2 + mm2unit(0.5)
            x1 = Me.base_x
            x2 = x1 + mm2unit(width)
            y1 = y2
            e.Graphics.DrawLine(Me.pen, x1, y2, x2, y1)

            'HEADING 출력
            y2 = y2 + mm2unit(1)
            '해더타이틀
            aligns = {"분류코드", "분류명", "제조사/모델명/품명/규격/단위/품번", "기초재고"}
            types = {"C", "C", "C", "D"} 'C:문자열, N:정수, D:실수
            words = {CStr(COL_LIST.상품분류코드), CStr(COL_LIST.상품분류명), CStr(COL_LIST.상품명), CStr(COL_LIST.상품기초재고)}
            ' Widths in mm; xpos holds each column's left edge and xpos_r its right edge, so
            ' column 2 spans 48 to 181 mm. The header text and data for text columns start at
            ' xpos, numeric ones end at xpos_r.
            ArrayColWidth = {20.0F, 27.0F, 133.0F, 13.0F}
            xpos_r = {(21.0), (48.0), (181.0), (194.0)}
            xpos = {(1.0), (21.0), (48.0), (181.0)}

            ' f is the index of the last column. Option index 0 prints opening stock, any other
            ' index prints current stock, and a disabled option leaves the header blank but still
            ' prints current stock.
            f = UBound(xpos_r)
            If Me.opt인쇄포함.Enabled = True Then
                If Me.opt인쇄포함.CheckedIndex = 0 Then
                    aligns(f) = "기초재고"
                    words(f) = CStr(COL_LIST.상품기초재고)
                Else
                    aligns(f) = "현재고"
                    words(f) = CStr(COL_LIST.상품현재고)
                End If
            Else
                aligns(f) = ""
                words(f) = CStr(COL_LIST.상품현재고)
            End If

            ' Text headers are left aligned at xpos; the numeric header is measured and right
            ' aligned to xpos_r, matching how the data below it is drawn.
            For f = 0 To UBound(xpos_r)
                txt = aligns(f)
                If types(f) = "C" Then
                    x1 = Me.base_x + mm2unit(xpos(f))
                Else
                    sz = e.Graphics.MeasureString(txt, Me.font자료타이틀)
                    x1 = Me.base_x + mm2unit(xpos_r(f)) - sz.Width
                End If
                e.Graphics.DrawString(txt, Me.font자료타이틀, Me.brush, x1, y2)
            Next

            y2 = y2 + mm2unit(3.3)
            y2 = y2 + mm2unit(1)
            y1 = y2
            x1 = Me.base_x
            e.Graphics.DrawLine(Me.pen, x1, y2, x2, y1)

            y2 = y2 + mm2unit(0.5)

            'START DATA AREA 설정(STX: 1, STY: 11)
            Me.start_y = CInt(y2)
            ' The data area runs from just below the header rule down to base_y plus 263 mm, with
            ' one line step equal to the data font size plus 0.5 mm.
            Me.end_y = Me.base_y + mm2unit(height)
            Me.data_step = mm2unit(Me.FSIZE_자료 + 0.5)
            ' CInt rounds the line count to the nearest integer (halves to even), and end_y is
            ' snapped to a whole number of steps so the bottom rule lines up with the row grid.
            r = CInt((Me.end_y - Me.start_y) / Me.data_step)
            '자료라인수에 맞추어 마지막 좌표를 설정한다.
            Me.end_y = Me.start_y + r * Me.data_step

            x1 = Me.base_x
            y2 = Me.end_y
            x2 = Me.base_x + mm2unit(width)
            y1 = y2
            e.Graphics.DrawLine(Me.pen, x1, y2, x2, y1)
            y2 = y2 + mm2unit(0.5)

            x1 = Me.base_x + mm2unit(1)
            txt = g_작업환경.회사정보.상호
            ' When the key check fails or the first three characters of the business number equal
            ' cls환경설정.getZero3, the text from getDCN is drawn twice in the large light brush at
            ' fixed offsets and also replaces the company name printed below.
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3 Then
                txt = cls환경설정.getDCN
                e.Graphics.DrawString(txt, Me.fontDemo, Me.demoBrush, CSng(Me.base_x), CSng(Me.base_y + 292.25))
                e.Graphics.DrawString(txt, Me.fontDemo, Me.demoBrush, CSng(Me.base_x), CSng(Me.base_y + 876.75))
            End If
            e.Graphics.DrawString(txt, Me.font상호, Me.brush, x1, y2)

            x1 = Me.base_x + mm2unit(width)
            ' Footer: application name and version, the current time in the sortable "u" format
            ' with the trailing Z removed, and the page number, right aligned to the printable
            ' width.
            txt = Application.ProductName & "(" & Application.ProductVersion & ")" & "  " & Date.Now.ToString("u").Replace("Z", "") & "  Page: " & Format(Me.page_no, "#,##0")
            sz = e.Graphics.MeasureString(txt, Me.font페이지)
            x1 = x1 - sz.Width
            e.Graphics.DrawString(txt, Me.font페이지, Me.brush, x1, y2)

            'Grid 영역으로부터 표를 작성할 영역만큼만 1 row 씩 읽어서 출력물을 만들어낸다.
            '------------------------------------------------------------------------------
            x1 = Me.base_x + mm2unit(1)
            y1 = Me.start_y
            l = 0
            ' Same line count as above, recomputed from the snapped end_y; the loop prints at most
            ' this many grid rows per page.
            r = CInt((Me.end_y - Me.start_y) / Me.data_step)
            y2 = y1
            Do While (l < r)
                ' Stops as soon as the grid is exhausted, leaving the rest of the data area empty.
                If n_상품마스터의User_row >= spd.RowCount Then
                    Exit Do
                End If

                y1 = y2
                row_bottom = CInt(y2)
                b_page_print = False
                b_break = False
                '한페이지에서 출력을 완료하였는지 판단(False:완료, TRUE:계속)
                For icx = 0 To UBound(xpos_r)
                    If str행자료(icx) <> "" Then
                        b_break = True
                        Exit For
                    End If
                Next

                For icx = 0 To UBound(xpos_r)
                    y2 = y1 '행변경시 첫번째 열에서의 y좌표로 되돌린다.
                    If types(icx) = "C" Then
                        x1 = Me.base_x + mm2unit(xpos(icx))
                        ' xpos(icx + 1) is valid only because every "C" column is followed by
                        ' another column; the last column is "D" and never takes this branch.
                        x2 = Me.base_x + mm2unit(xpos(icx + 1))
                        If str행자료(icx) <> "" Then
                            txt = str행자료(icx)
                        Else
                            txt = ""
                            If b_break = False Then
                                strAlignType = words(icx)
                                Select Case strAlignType
                                    Case CStr(COL_LIST.상품명)
                                        ' The name column joins spread columns 2, 3, 4, 5, 6 and
                                        ' 1; cells holding A to F give "B/C/[ D ]E/F/ A".
                                        txt = Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 2).Text, "S")) & "/"
                                        txt = txt & Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 3).Text, "S")) & "/"
                                        txt = txt & "[ " & Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 4).Text, "S")) & " ]"
                                        txt = txt & Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 5).Text, "S")) & "/"
                                        txt = txt & Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 6).Text, "S")) & "/ "
                                        txt = txt & Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, 1).Text, "S"))
                                    Case Else
                                        txt = Trim(cls공통.checknull(spd.Cells(n_상품마스터의User_row, CInt(words(icx))).Text, "S"))
                                End Select
                            End If
                        End If
FLAG_BREAK_C:
                        ' Wrapping: characters are added one at a time and measured; at the first
                        ' one that overflows the column, the text before it is drawn and the rest
                        ' becomes str_remain. For example, with a column fitting 10 characters and
                        ' a 14-character name, characters 1 to 10 are drawn and 11 to 14 continue
                        ' on the next line.
                        sz = e.Graphics.MeasureString(txt, Me.font자료)
                        str_remain = ""
                        If sz.Width > (x2 - x1) Then
                            i1 = 1
                            i2 = Len(txt)
                            For f = i1 To i2
                                str_remain = str_remain & Mid(txt, f, 1)
                                sz = e.Graphics.MeasureString(str_remain, Me.font자료)
                                If sz.Width > (x2 - x1) Then
                                    str_remain = Mid(txt, f)
                                    txt = Mid(txt, 1, f - 1)
                                    Exit For
                                End If
                            Next f
                        End If

                        e.Graphics.DrawString(txt, Me.font자료, Me.brush, x1, y2)

                        If str_remain = "" Then '해당행에서 출력완료를 의미함.
                            str행자료(icx) = ""
                        Else ' CHAR 폭이 길어서 추가로 출력해야할 문자열이 있는경우
                            y2 = y2 + Me.data_step
                            ' If the next line would fall at or beyond end_y, the remainder is
                            ' kept for the next page and the loop ends after this row; otherwise
                            ' the GoTo wraps again on the next line.
                            If y2 >= Me.end_y Then
                                '출력한 자료의 영역 마지막 y좌표가 건너뛸 좌표를 초과한 경우
                                str행자료(icx) = str_remain
                                b_page_print = True
                            Else ' 건너뛸 좌표의 옆자리에 출력한다면...
                                txt = str_remain
                                GoTo FLAG_BREAK_C
                            End If
                        End If
                    Else 'TYPE = "N" 또는 "D"
                        ' Numeric cells go through checknull with "N" or "D" before conversion;
                        ' "D" values are formatted by cls작업환경.format_internal and right aligned to
                        ' xpos_r.
                        If b_break = False Then
                            str행자료(icx) = ""
                            If types(icx) = "N" Then
                                txt = Format(CInt(cls공통.checknull(spd.Cells(n_상품마스터의User_row, CInt(words(icx))).Text, "N")), "#,##0")
                            Else
                                txt = cls작업환경.format_internal(CDbl(cls공통.checknull(spd.Cells(n_상품마스터의User_row, CInt(words(icx))).Text, "D")))
                            End If
                            sz = e.Graphics.MeasureString(txt, Me.font자료)
                            x1 = Me.base_x + mm2unit(xpos_r(icx)) - sz.Width
                            x2 = Me.base_x + mm2unit(xpos_r(icx))
                            e.Graphics.DrawString(txt, Me.font자료, Me.brush, x1, y2)
                        End If
                    End If

                    ' row_bottom tracks the lowest line used by any column, so the next row starts
                    ' below the longest wrapped cell.
                    If y2 > row_bottom Then
                        row_bottom = CInt(y2)
                    End If
                Next

                If b_page_print = True Then
                    'DATA값을 입력중에 페이지가 넘어감.
                    Exit Do
                End If

                ' l counts finished rows on this page; a row cut off by a page break is not
                ' counted and current_row is not advanced, so it is read again only to finish its
                ' carried text.
                l = l + 1

                n_상품마스터의User_row = n_상품마스터의User_row + 1

                '후에 행출력가능여부 판단시 이용
                y2 = row_bottom
                'CHAR폭만큼 간격을 띄운다.
                y2 = y2 + Me.data_step
                '다음은 5단위로 행간격을 한줄 더 띄운다.
                If l Mod 5 = 0 Then
                    ' Every fifth row adds an extra blank step; after rows 5, 10, 15 the gap is
                    ' two steps instead of one.
                    y2 = y2 + Me.data_step
                End If

                If (y2 >= Me.end_y) Then
                    '이덩어리를 출력하려면 필요한 행수에 비해, 현재의 페이지에 남아있는 행개수가 작으면 건너뛴다.
                    Exit Do
                End If
            Loop

            ' Saves the resume row for the next PrintPage call.
            Me.current_row = n_상품마스터의User_row
        End If

        ' Printing ends when all rows are used or, in page-range mode, when the page just finished
        ' is ToPage or later.
        If n_상품마스터의User_row >= spd.RowCount Then
            '출력물이 완료되었다.
            e.HasMorePages = False
        Else ' 자료가 남아있는상태
            If ((n_print_mode = 2) And (Me.page_no >= n_to_page)) Then
                '출력범위에 명시된 마지막번호까지 출력물이 완료되었으면..
                e.HasMorePages = False
            Else
                e.HasMorePages = True
            End If
        End If
        '------------------------------------------------------------------------------

        Me.page_no = Me.page_no + 1
        ' page_no is already advanced here, so the check below compares against the next page
        ' number.
        spd = Nothing

        ' After a page before FromPage the next page is laid out on the same sheet.
        If (n_print_mode = 2) And (Me.page_no <= n_from_page) Then
            ' The clip is reset before the recursive call. With FromPage 3, page 1 and page 2 are
            ' laid out clipped, the recursion reaches page 3 on the same Graphics, and only page 3
            ' is drawn on the first sheet sent to the printer.
            e.Graphics.ResetClip()
            If e.HasMorePages Then
                pd1_PrintPage(Sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With b미리보기 False the print dialog must be confirmed with OK before Print runs; with True the
    ''' dialog is skipped and the maximized preview renders the same document, which raises the
    ''' print events again from the start.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim b As Boolean 'TRUE:출력버튼, FALSE:출력취소버튼

        Try
            If ToolbarsManager.Tools.Item("인쇄").SharedProps.Enabled = False Then Exit Sub

            b = False
            With Me.UltraPrintDocument1 '보고서출력실행
                .DocumentName = Me.SCR_ID

                '출력하고자 하는 프린터명을 설정해준다.
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) = True Then
                    ' The configured printer is used only when cls인쇄.valid프린터명 accepts its name;
                    ' otherwise the document keeps its current printer.
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False 'PDF출력시 적용안됨.
                    ' Colour output follows printer support, and PrintPage reads this flag to
                    ' choose the watermark brush.
                    .Color = .PrinterSettings.SupportsColor
                End With
            End With

            If b미리보기 = False Then
                With Me.PrintDialog1
                    ' Allowing a page range is what makes PrintRange 2 and the FromPage and ToPage
                    ' values used in PrintPage reachable.
                    .AllowSomePages = True
                    .Document = Me.UltraPrintDocument1 '보고서출력실행
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        b = True
                    End If
                End With
            End If
            If b Then
                Me.UltraPrintDocument1.Print()
            End If
            If b미리보기 = True Then
                With Me.PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = Me.UltraPrintDocument1 '보고서출력실행
                    .ShowDialog()
                End With
            End If
        Catch ex As System.Exception
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        '------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Opens the category form modally and disposes it; load상품분류 runs after the Try, so the
    ''' category list is reloaded even when the dialog raised an error.
    ''' </summary>
    Private Sub process분류()
        Try
            'ShowDialog ()으로 호출된 화면에서 OK버튼클릭시 this.DialogResult = DialogResult.Yes로 처리하는 경우에는
            'Cancel버튼에서도 this.DialogResult = DialogResult.No로 지정해준다.

            '같은화면을 재참조하지 않도록 한다.
            Dim objfrm상품분류 As CategoryForm = New CategoryForm
            With objfrm상품분류
                .m_bModified = False
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

        load상품분류()
    End Sub
    ''' <summary>
    ''' Opens the category step form modally; unlike process분류, nothing on this form is reloaded
    ''' afterwards.
    ''' </summary>
    Private Sub process분류단계()
        Try
            'ShowDialog ()으로 호출된 화면에서 OK버튼클릭시 this.DialogResult = DialogResult.Yes로 처리하는 경우에는
            'Cancel버튼에서도 this.DialogResult = DialogResult.No로 지정해준다.

            '같은화면을 재참조하지 않도록 한다.
            With New CategoryStepForm
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub


    '-----------------------------------------------------------------------------------------------------'
    '기초재고금액을 집계한다.
    'ket : 1) 기초재고금액은 사입이 아닌경우의 금액은 기초재고금액에 반영되어 있지 않다.
    '       2) 년월별상품집계테이블에 존재하는 이월금액과 당월출고금액 당월입고금액을 계산하여
    '          기초재고금액을 구한다.
    '       3) 해당년월에 년월상품집계테이블에 없는 경우 기초재고금액에서 금액을 구해야한다.
    '-----------------------------------------------------------------------------------------------------'
    Private Sub process기초재고집계()
        Dim cls As cls매입매출장
        Try
            ' Opening stock totalling runs in cls매입매출장 under a wait cursor; its Boolean result is
            ' not acted upon here.
            If ToolbarsManager.Tools.Item("기초재고집계").SharedProps.Enabled = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            cls = New cls매입매출장("")
            If cls.기초재고집계(SCR_ID, True) = True Then
            End If
        Catch ex As Exception
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Updates current stock per product through cls매입매출장; errors are shown by disErrMsg and the
    ''' cursor is restored in both paths.
    ''' </summary>
    Private Sub process현재고집계()
        Dim cls As cls매입매출장
        Try
            Me.Cursor = Cursors.WaitCursor
            cls = New cls매입매출장("")
            If cls.update현재고() = True Then

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    '=======================================================
    '기초재고 집계작업
    '-------------------------------------------------------
    Private Function process기초재고및현재고집계() As Boolean
        ' Runs opening stock totalling and then current stock totalling while a status form is
        ' shown. Both routines catch and report their own exceptions, so False is returned only
        ' when the status form cannot be created or shown.
        Dim bflag As Boolean = False
        Dim f0097 As StatusProgressForm = Nothing
        Try
            f0097 = New StatusProgressForm
            With f0097
                .set제목("작업상태")
                .lbMsg.Text = "기초재고 관련 항목이 수정되어 집계작업을 수행하고 있습니다." + vbNewLine + _
                              "잠시 기다려주십시오..."

                .Show()
                ' DoEvents lets the status form paint before the long-running totalling blocks the
                ' UI thread.
                System.Windows.Forms.Application.DoEvents()
            End With
            ' Order matters: opening stock totals are moved into the yearly and monthly figures
            ' before current stock is recalculated from them.
            Call process기초재고집계() '재고상태변동된 상품의 기초재고금액을 년월별재고금액이관 작업을 수행한다.
            Call process현재고집계() '상품년도별 현재고를 갱신한다.

            bflag = True
        Catch ex As Exception
            bflag = False
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' The status form is hidden and disposed whether or not the work succeeded.
        If Not f0097 Is Nothing Then
            f0097.Visible = False
            f0097.Dispose()
        End If

        Return bflag
    End Function

    '====================================================
    '이벤트
    '----------------------------------------------------
    Private Sub frm6100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A failed or throwing initForm sets m_b오류발생 and closes the form before it is shown.
            If initForm() = False Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            ' From here on, checkbox changes update column visibility.
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Toolbar keys map one-to-one to process routines; an unknown key does nothing.
        Select Case e.Tool.Key
            Case "추가" : process추가()
            Case "수정" : process수정()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "기초재고집계" : process기초재고집계()
            Case "현재고집계" : process현재고집계()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "엑셀가져오기" : process엑셀가져오기()
            Case "미리보기" : process인쇄(True)
            Case "인쇄" : process인쇄(False)
            Case "상품분류" : process분류()
            Case "분류단계" : process분류단계()
            Case "닫기" : process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Context-menu items go to the same routines as the toolbar, plus 단종 and 영구삭제, which are only
    ''' reachable from this menu.
    ''' </summary>
    Private Sub pm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm추가.Click, pm수정.Click, pm조회.Click, pm폐기.Click, pm단종.Click, pm영구삭제.Click, pm상품분류.Click, pm분류단계.Click
        If sender Is pm추가 Then
            process추가()
        ElseIf sender Is pm수정 Then
            process수정()
        ElseIf sender Is pm조회 Then
            process조회()
        ElseIf sender Is pm폐기 Then
            process폐기()
        ElseIf sender Is pm단종 Then
            process단종()
        ElseIf sender Is pm영구삭제 Then
            process영구삭제()
        ElseIf sender Is pm상품분류 Then
            process분류()
        Else
            ' Any sender not matched above, including pm분류단계, opens the category step form.
            process분류단계()
        End If
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        process검색()
    End Sub

    ' The product of the row moved to is shown with its sale prices.
    Private Sub spread상품마스터_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품마스터.LeaveCell
        ' Uses the text of spread column 1 in the row being entered (e.NewRow), trimmed, as the
        ' key passed to setDialogItems.
        setDialogItems(Trim(spread상품마스터.ActiveSheet.Cells(e.NewRow, 1).Text))
    End Sub

    Private Sub chk표시_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk분류.CheckedChanged, chk상품코드.CheckedChanged, chk모델명.CheckedChanged, chk상품규격.CheckedChanged, chk단위.CheckedChanged, chk상품설명.CheckedChanged
        ' Each checkbox toggles a group of grid columns; setColumnVisible is called only once
        ' loading has finished.
        If m_bDoEvents Then setColumnVisible()
    End Sub

    '====================================================
    '화면레이아웃(폼디자이너 코드)
    '====================================================
    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Disposes the designer components container when disposing is true, then lets the base form
    ''' release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.

End Class
