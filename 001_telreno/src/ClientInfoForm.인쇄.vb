' Lays out the rows of the partner spread sheet as printed pages, in either a partner-info or a
' business-info column set, and wires the form's toolbar, menu and button events to the work
' routines. process거래처정보인쇄 and process사업자정보인쇄 set 인쇄종류 and call process인쇄, which sets up the print
' document and shows the preview; the document then raises pd1_PrintPage once per page. Paging
' state lives in form fields: current_row and page_no carry from page to page, and str행자료/b행자료존재
' hold cell text that wrapped past the bottom of one page so the next page can finish it.
Imports System.Drawing.Printing

Partial Public Class ClientInfoForm
    Inherits System.Windows.Forms.Form

#Region  "공통 변수 및 Method Import"

	''' <summary>
	''' Positions in this list line up with the column indexes used by the iFieldItem arrays below,
	''' e.g. 9 is 전화, 10 is 긴급전화 and 14 is 주소.
	''' </summary>
	Dim strFieldArray() As String = {"사용자아이디", "거래처코드", "거래처명", _
									 "사업자번호", "상호", "대표자명", "대표자긴급전화", _
									 "담당자명", "담당자긴급전화", "전화", "긴급전화", "팩스", "상가명_동", "외상잔액", _
									 "주소", "사업장우편번호", "사업장주소", "업태", "업종", "ID"}

    Friend m_strCallerID As String = ""                    'Caller ID
	Friend m_b오류발생 As Boolean = False          'Flag 변수.
	''' <summary>
	''' Starts as 조회 (inquiry) mode.
	''' </summary>
	Private m_str작업종류 As String = DbManager.cls작업종류.조회     '현재 작업이 어떤 상황인지 가리킴 - 처음은 조회
    Private m_str거래처구분 As String = ""          '거래처구분
    Private m_str거래처구분명 As String = ""        '거래처구분명
    Private m_str거래처명 As String = ""            '거래처명
    Private m_사용권한 As New cls사용권한("")
	Private m_거래처마스터 As New cls거래처마스터("")
	Private m_거래처여신한도 As New cls거래처여신한도(ScreenId)
	Private m_bDoEvents As Boolean = False
    Private m_dlgStatus As New ProgressDialog

#End Region

#Region  "인쇄부분"

#Region  "변수/상수선언"
	''' <summary>
	''' Height of one data line in mm; the line step used in printing adds 0.5 mm to this.
	''' </summary>
	Dim FSIZE_자료 As Single = 3.0
	Dim base_x As Integer = 0
	Dim base_y As Integer = 0
    ''' <summary>
    ''' Index of the next spread row to print, kept between PrintPage calls so each page resumes
    ''' where the last one stopped.
    ''' </summary>
    Dim current_row As Integer = 0
    ''' <summary>
    ''' Incremented after every page and compared with the dialog's FromPage/ToPage to decide which
    ''' pages are drawn.
    ''' </summary>
    Dim page_no As Integer = 0

	'폰트, 브러쉬 설정
	Dim pen As New System.Drawing.Pen(System.Drawing.Color.Black)
	Dim font1 As New System.Drawing.Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim font제목 As New System.Drawing.Font("굴림", 5, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
	Dim font거래처 As New System.Drawing.Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim font자료타이틀 As New System.Drawing.Font("굴림", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim font상호 As New System.Drawing.Font("돋움", 4, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim font페이지 As New System.Drawing.Font("돋움", 3.3, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim fontDemo As New System.Drawing.Font("굴림", 50, FontStyle.Regular, GraphicsUnit.Millimeter)
	Dim brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
	Dim lgBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
	Dim demoBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightPink)

	'인쇄종류 나타내는 상수
    Dim 인쇄종류 As enum인쇄종류 = enum인쇄종류.거래처정보
    Enum enum인쇄종류
        거래처정보
		사업자정보
	End Enum

	''' <summary>
	''' Sized 0..10, which covers the eight columns of the widest layout; each slot belongs to one
	''' printed column.
	''' </summary>
	Dim str행자료() As String = New String(10) {}                 '컬럼의 값이 길어서 다음행에 인쇄될 값
	Dim b행자료존재() As Boolean = New Boolean(10) {}             '다음행에 인쇄될 값을 가졌는지의 여부
	Dim bFirstTime As Boolean = True          '첫번째 페이지인지의 여부

#End Region

	''' <summary>
	''' Draws one page: the title, column headings, a company name and footer line, then as many
	''' rows as fit from current_row on. Text wider than its column wraps character by character
	''' onto following lines; text that would run past the bottom is stored per column for the next
	''' page. Pages before FromPage are still laid out with drawing clipped away, and the method
	''' calls itself so the skipped page does not reach the output.
	''' </summary>
	Private Sub pd1_PrintPage(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		Dim i, fromPageNum, toPageNum As Integer
		Dim a, b As Single
		Dim str As String
		Dim nPos As Single
		Dim t As SizeF
		Dim xx, yy, w As Single
		Dim yy2, yyRow As Single
		Dim c As Integer
		Dim h As Double
		Dim ii As Integer
		Dim sXX, sNewString As String
		Dim iFieldItem() As Integer             '인쇄자료 배열인덱스에 대한 가져올 필드의 인덱스
		Dim aFieldname() As String
		Dim aPos() As Double
		Dim aInfoPos() As Double                    '인쇄정보출력위치 x좌표

		'인쇄범위에 대한 정보 가져온다.
		Dim iPrintRange As Integer
		iPrintRange = e.PageSettings.PrinterSettings.PrintRange
		fromPageNum = e.PageSettings.PrinterSettings.FromPage
		toPageNum = e.PageSettings.PrinterSettings.ToPage
		' Pages before FromPage are laid out with nothing drawn so the rows still advance.
		Dim bSkipPage As Boolean = (iPrintRange = PrintRange.SomePages And page_no < fromPageNum)
		' An empty clip rectangle makes all drawing below on this page invisible while the row
		' counting still runs.
		If bSkipPage Then e.Graphics.SetClip(New Rectangle(0, 0, 0, 0))

		'흑백인쇄일 경우
		If Not e.PageSettings.Color Then demoBrush.Dispose() : demoBrush = New System.Drawing.SolidBrush(Color.LightGray)

		'------------------------------------------------------------------------------------
		'첫번째 페이지 그리기
		'------------------------------------------------------------------------------------
		e.Graphics.Clear(Color.White)
		Dim ii_대상row As Integer = current_row
		Dim spd대상 As FarPoint.Win.Spread.SheetView
		spd대상 = spread거래처마스터.ActiveSheet

		'출력할 데이터가 존재하면
		If ((iPrintRange = PrintRange.AllPages) Or (iPrintRange = PrintRange.SomePages And page_no <= toPageNum)) _
			And ii_대상row < spd대상.RowCount Then

			w = 195									'전체 넓이
			h = 263
			' Centre of the 195 mm printable width, used to centre the title.
			a = base_x + mm2unit(w / 2)             'x 좌표 : 중앙
			b = base_y + mm2unit(1)                   'y 좌표 : 제일 위
			xx = a : yy = b

			Dim sze As SizeF

			If 인쇄종류 = enum인쇄종류.거래처정보 Then
				str = cls공통.getScrId(ScreenId) + "-" + "거래처정보"
			Else
				str = cls공통.getScrId(ScreenId) + "-" + "사업자정보"
			End If
			sze = e.Graphics.MeasureString(str, font제목)
			xx = a - sze.Width / 2 : e.Graphics.DrawString(str, font제목, brush, xx, yy)

			'여백
			a = base_x + mm2unit(1)
			b = base_y + mm2unit(10)
			xx = a : yy = b


			'1.거래처타이틀존에 대한 선 긋기
			yy += mm2unit(3.3) : xx = base_x : nPos = xx + mm2unit(w) : yy2 = yy : e.Graphics.DrawLine(pen, xx, yy, nPos, yy2)

			'2.인쇄할 필드에 대한 데이터 설정
			'------------------------------------------------------------------------

			Dim astr거래처FieldName() As String
			Dim astr사업자FieldName() As String

			aFieldname = New String() {"아이디", "거래처코드", "거래처명", _
									   "전화/긴급전화", "주소"}
			iFieldItem = New Integer() {0, 1, 2, 9, 14}
			aPos = New Double() {9, 35, 59, 97, 128}
			' Holds one more entry than there are columns, so aInfoPos(c + 1) gives each column's
			' right edge; here column 0 spans 1 to 21 mm.
			aInfoPos = New Double() {1, 21, 48, 79, 123, 194}

			astr거래처FieldName = aFieldname
			astr사업자FieldName = New String() {"사업자번호", "상호", "대표자", _
												"전화", "우편번호", "사업장주소", "업태", "종목"}

			' Column indexes read from the spread for the business layout; their positions match
			' astr사업자FieldName entry by entry.
			Dim iFieldItem사업자() As Integer = New Integer() {3, 4, 5, 9, 15, 16, 17, 18}
			Dim aPos사업자() As Double = New Double() {14, 27, 57, 71, 99, 116, 164, 180}
			Dim aInfoPos사업자() As Double = New Double() {1, 21, 49, 65, 88, 102, 159, 175, 194}


			Select Case 인쇄종류
				Case enum인쇄종류.거래처정보

					aFieldname = astr거래처FieldName
					iFieldItem = iFieldItem
					aPos = aPos
					aInfoPos = aInfoPos

				Case enum인쇄종류.사업자정보

					aFieldname = astr사업자FieldName
					iFieldItem = iFieldItem사업자
					aPos = aPos사업자
					aInfoPos = aInfoPos사업자

			End Select


			'2.데이터 타이틀 그리기
			'------------------------------------------------------------------------

			'각 자료 타이틀 인쇄
			'--------------------------------------------------------------------------
			yy += mm2unit(0.5)
			' Headings are placed at the column left edges from aInfoPos, not at aPos.
			For i = 0 To UBound(aPos)
				str = aFieldname(i)
				xx = base_x + mm2unit(aInfoPos(i))

				e.Graphics.DrawString(str, font자료타이틀, brush, xx, yy)
			Next

			'타이틀 아래 선 긋기
			yy += mm2unit(3.8) : xx = base_x : nPos = xx + mm2unit(w) : yy2 = yy : e.Graphics.DrawLine(pen, xx, yy, nPos, yy2)
			yy += mm2unit(0.5)

			'3.거래처 자료 인쇄
			'------------------------------------------------------------------------

			start_y = CInt(yy)
			end_y = base_y + mm2unit(h)
			data_step = mm2unit(FSIZE_자료 + 0.5)

			Dim iii As Integer
			Dim count As Integer                            '출력한 row갯수
            Dim iLastDataPos_y As Integer
			Dim bNextFlag As Boolean                        '겹줄 그었는지의 여부

			'row단위 출력 루틴
			'------------------------------------------------------------------------
			iii = (end_y - start_y) / data_step
			end_y = start_y + iii * data_step

			'아래선 긋기
			'--------------------------------------------------------------------------
			xx = base_x : yy = end_y : nPos = base_x + mm2unit(w) : yy2 = yy : e.Graphics.DrawLine(pen, xx, yy, nPos, yy2)
			yy += mm2unit(0.5)

			' 타이틀 3 - 회사명 출력
			'---------------------------------------------------------------------
			xx = base_x + mm2unit(1)
			str = g_작업환경.회사정보.상호
			' When the key check fails or the business number's first three characters equal
			' getZero3's value, the name is replaced by getDCN's text, drawn twice in 50 mm type
			' and again as the header name.
			If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or Mid$(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
				str = cls환경설정.getDCN()
                e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + 292.25)
                e.Graphics.DrawString(str, fontDemo, demoBrush, base_x, base_y + (292.25 * 3))
			End If

			e.Graphics.DrawString(str, font상호, brush, xx, yy)

			'인쇄날짜 출력
			'------------------------------------------------------------------------------
			xx = base_x + mm2unit(w)
            ' Footer at the right: product name and version, the current time in sortable format
            ' without the trailing Z, and the page number.
            str = Application.ProductName + "(" + Application.ProductVersion + ")" + "  " + Now.ToString("u").Replace("Z", "") + "  " + "Page: " + Format(page_no, "#,##0")
			t = e.Graphics.MeasureString(str, font페이지)
			xx -= t.Width : e.Graphics.DrawString(str, font페이지, brush, xx, yy)

			'자료 인쇄
			'------------------------------------------------------------------------------
			a = base_x + mm2unit(1)
			b = start_y
			count = 0
			iii = (end_y - start_y) / data_step
			yy = b
			' count only grows for printed rows, so rows skipped in the business layout do not use
			' up page lines.
			Do While count < iii
				'지정한 범위 끝에 도달하면 종료
				If ii_대상row >= spd대상.RowCount Then Exit Do
				Dim bNoPrint As Boolean = False

				'사업자 정보 인쇄시 거래처구분이 공란인 거래처는 인쇄하지 않는다
				If (인쇄종류 = enum인쇄종류.사업자정보) Then
					' Column 3 of the row being blank makes the row skipped, and the row index
					' moves on without drawing.
					If (Trim(cls공통.checknull(spd대상.Cells(ii_대상row, 3).Text, "S")) = "") Then
						ii_대상row = ii_대상row + 1
						bNoPrint = True
					End If
				End If

				If Not bNoPrint Then            '인쇄하는 경우

                    yyRow = yy : iLastDataPos_y = yy : bNextFlag = False
					For c = 0 To UBound(aPos)
						' w is reused here as the right edge of the current column, so w - xx is
						' the column width.
						yy = yyRow : xx = base_x + mm2unit(aInfoPos(c)) : w = base_x + mm2unit(aInfoPos(c + 1))
						' A column carrying text over from the previous page prints that remainder
						' instead of reading the cell again.
						If b행자료존재(c) And str행자료(c) <> "" Then        '다음행 인쇄했거나 이전 루프에서 인쇄할 다음행 존재시

							str = str행자료(c)
						Else

							str = Trim(cls공통.checknull(spd대상.Cells(ii_대상row, iFieldItem(c)).Text, "S"))

							' In the partner layout the phone column shows phone and emergency
							' phone joined as "phone/emergency".
							If (인쇄종류 = enum인쇄종류.거래처정보) And (iFieldItem(c) = 9) Then
								str = str + "/" + Trim(cls공통.checknull(spd대상.Cells(ii_대상row, 10).Text, "S"))
							End If

						End If

nextline:               'Column의 폭의 길이에 맞게 문자열을 출력한다.

						t = e.Graphics.MeasureString(str, font자료)
                        sXX = "" : sNewString = ""
						' Grows a prefix one character at a time until it no longer fits; the
						' characters before that point are drawn and the rest goes on the next
						' line. With 20 mm of width and text 26 mm wide, the cut falls at the
						' first character that overflows.
						If t.Width > (w - xx) Then              '문자열길이가 콜럼폭보다 크면
							For ii = 1 To Len(str)
								sXX = sXX + Mid(str, ii, 1) : t = e.Graphics.MeasureString(sXX, font자료)
								If t.Width > (w - xx) Then
									sNewString = Mid(str, ii)
									str = Mid(str, 1, ii - 1)
									Exit For
								End If
							Next
						End If

                        e.Graphics.DrawString(str, font자료, brush, xx, yy)

                        If sNewString = "" Then
                            str행자료(c) = "" : b행자료존재(c) = False
                        Else
                            yy = yy + data_step
                            ' If the next line would reach the page bottom, the rest is saved for
                            ' this column and the page ends after the current row's columns are
                            ' done.
                            If yy >= end_y Then
                                b행자료존재(c) = True : str행자료(c) = sNewString : bNextFlag = True : GoTo endOfLine
                            Else
                                str = sNewString : GoTo nextline
                            End If
                        End If
endOfLine:
                        ' Tracks the lowest line any column of this row reached, so the next row
                        ' starts below the tallest wrapped cell.
                        If yy > iLastDataPos_y Then iLastDataPos_y = yy
                    Next
                    ' The row index is not advanced, so the next page prints the same row again
                    ' with the carried-over columns.
                    If bNextFlag Then Exit Do
                    count = count + 1 : ii_대상row = ii_대상row + 1
                    ' After every fifth printed row an extra blank line is added to group the rows
                    ' visually.
                    yy = iLastDataPos_y : yy += data_step : If (count Mod 5) = 0 Then yy += data_step
					If (yy >= end_y) Then Exit Do
				End If
			Loop

			' Saved before the end-of-document test so the next PrintPage call starts from here.
			current_row = ii_대상row

		End If

		If ii_대상row >= spd대상.RowCount Then
			e.HasMorePages = False
		Else
			' In a page range, output stops once the page just laid out is ToPage.
			If iPrintRange = PrintRange.SomePages And page_no >= toPageNum Then
				e.HasMorePages = False
			Else
				e.HasMorePages = True
			End If
		End If

		page_no = page_no + 1

		spd대상 = Nothing

		If bSkipPage And e.HasMorePages Then
			e.Graphics.ResetClip()
			' The skipped page is replaced by laying out the next page on the same event args,
			' after clearing the clip so that page can draw.
			pd1_PrintPage(Sender, e)
		End If

	End Sub

	''' <summary>
	''' Points the print document at the configured report printer if that name is valid, sets
	''' portrait and colour to match the printer, then shows the print dialog with page ranges
	''' allowed. Only on OK does the maximized preview open, and printing from the preview raises
	''' pd1_PrintPage; any exception is shown through disErrMsg.
	''' </summary>
	Private Sub process인쇄()
		Dim bDo As Boolean
		Try
			bDo = False
			'Printer Document 설정
			With UltraPrintDocument1
				.DocumentName = ScreenId
				If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
					.PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
				End If

				'출력방식(프린터기준)
				With .DefaultPageSettings
					.Landscape = False
					.Color = .PrinterSettings.SupportsColor
				End With
			End With

			With PrintDialog1
				.AllowSomePages = True
				.Document = UltraPrintDocument1
				If .ShowDialog() = DialogResult.OK Then bDo = True
			End With

			If bDo Then
				With PrintPreviewDialog1
					.WindowState = System.Windows.Forms.FormWindowState.Maximized
					.Document = UltraPrintDocument1
					.ShowDialog()
				End With
			End If

		Catch e As Exception
			disErrMsg(ScreenId, "오류가 발생되었습니다.", e, 0)
		End Try
	End Sub

#End Region


#Region "거래처정보인쇄"

	Private Sub process거래처정보인쇄()
        ' A disabled toolbar tool blocks the print even when reached by another route.
        If Not ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled Then Exit Sub

		인쇄종류 = enum인쇄종류.거래처정보
		process인쇄()

	End Sub

#End Region

#Region "사업자정보인쇄"

	Private Sub process사업자정보인쇄()
        If Not ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled Then Exit Sub

		인쇄종류 = enum인쇄종류.사업자정보
		process인쇄()

	End Sub

#End Region


#Region "종료"

    Private Sub process종료()

        Me.Close()

    End Sub

#End Region

#Region "get다음신규거래처코드()"

	''' <summary>
	''' Fills in the next new partner code and clears the created/modified user and time fields.
	''' </summary>
	Private Sub get다음신규거래처코드()
		ed거래처코드.Text = cls거래처마스터.get신규거래처코드()
		ed등록자.Text = ""
		ed등록일시.Text = ""
		ed수정자.Text = ""
		ed수정일시.Text = ""
	End Sub

#End Region

#Region "Events"

    Private Sub frm5100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            initForms()
            ' Set only after initForms succeeds; on an error the flag is raised and the form
            ' closes.
            m_bDoEvents = True
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Dispatches on the toolbar tool's key; unknown keys do nothing.
        Select Case e.Tool.Key
            Case "추가" : process추가(e.Tool)
            Case "수정" : process수정(e.Tool)
            Case "조회" : process조회(e.Tool)
            Case "폐기" : process폐기()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "엑셀가져오기" : process엑셀가져오기()
            Case "거래처정보인쇄" : process거래처정보인쇄()
            Case "사업자정보인쇄" : process사업자정보인쇄()
            Case "닫기" : process종료()
        End Select
    End Sub

    ' The menu items 추가/수정/조회 switch the mode as the toolbar state buttons of the same key do.
    Private Sub pm작업종류_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm추가.Click, pm수정.Click, pm조회.Click
        ' The menu item's text is used as the toolbar tool key, so the two must stay identical.
        Dim sbt As Infragistics.Win.UltraWinToolbars.StateButtonTool = ToolbarsManager.Tools(CType(sender, MenuItem).Text)
        ' The state button is set opposite to the menu item's check before the toolbar handler
        ' runs.
        sbt.Checked = Not CType(sender, MenuItem).Checked
        ToolbarsManager_ToolClick(sender, New Infragistics.Win.UltraWinToolbars.ToolClickEventArgs(sbt))
    End Sub

    Private Sub pm폐기_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm폐기.Click
        process폐기()
    End Sub

    Private Sub pm영구삭제_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm영구삭제.Click
        process영구삭제()
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        process검색()
    End Sub

    Private Sub btnAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAppend.Click, btnWrite.Click
        process기록()
    End Sub

    ' The partner of the row moved to is shown in the dialog, but for a new partner being typed.
    Private Sub spread거래처마스터_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처마스터.LeaveCell
        ' While btnAppend is enabled the row change does not refresh the dialog fields.
        If btnAppend.Enabled Then Exit Sub
        getValueSpread거래처마스터(e.NewRow)
        setValueDialogItems(m_거래처마스터, m_거래처여신한도)
    End Sub

#End Region

#Region "Windows 폼 디자이너에서 생성한 코드 "

	Public Sub New()
		MyBase.New()

		'이 호출은 Windows 폼 디자이너에 필요합니다.
		InitializeComponent()

	End Sub

	'폼이 구성 요소 목록을 지우도록 Dispose를 재정의합니다.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Designer components are released only on an explicit dispose, before the base form
		' cleans up.
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows 폼 디자이너에 필요합니다.

#End Region

End Class
