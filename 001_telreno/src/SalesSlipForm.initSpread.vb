' Sets up the sales-slip form's two FarPoint Spread grids, resets its search and detail controls,
' and runs the slip search, the item load and the toolbar setup. A search runs in a fixed order:
' displaySpread전표리스트 calls get검색조건 to fill m_검색조건, then loads the slip grid through m_전표. It
' selects the last row, and getValuespread전표리스트 reads that row's date and number into m_전표.
' displaySpread상품리스트 then loads that slip's items and works out the profit fields. Column counts
' here (25 and 17) must match the counts passed to the loaders, and setAuthority builds toolbar
' enabling from an all-disabled start.
Imports FarPoint.Win
Imports System.Drawing.Color
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Excel
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi

Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

#Region "Spread Sheet Initialization"
    ''' <summary>
    ''' Formats the slip grid first and the item grid second. Every column in the loop range is
    ''' locked, auto-sortable and text by default; later assignments override the cell type of
    ''' chosen columns. Visibility comes from form checkboxes and from config values.
    ''' </summary>
    Private Sub initspread전표리스트()
        Dim strCFS As String = ""

        Try
            ' The same typeText instance is used for the item grid after WordWrap is set to False
            ' before that grid is formatted.
            Dim typeText As New FarPoint.Win.Spread.CellType.TextCellType()
            typeText.WordWrap = True
            Dim typeCheckBox As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
            Dim typeNum1 As New FarPoint.Win.Spread.CellType.NumberCellType()
            Dim typeNum0dec As New FarPoint.Win.Spread.CellType.NumberCellType()
            Dim typeNumDecQty As New FarPoint.Win.Spread.CellType.NumberCellType()
            Dim typeNumDecAmt As New FarPoint.Win.Spread.CellType.NumberCellType()

            ' Column 8 holds the slip number, which getValuespread전표리스트 reads back with CInt, so
            ' it is shown with no decimals.
            typeNum0dec.DecimalPlaces = 0
            ' Decimal formatting of the three other number types is left to the cls공통 helpers.
            cls공통.setNumCellValue(typeNum1, 0)
            cls공통.setNumCellValue_qty(typeNumDecQty, 0)
            cls공통.setNumCellValue_price(typeNumDecAmt, 0)


            With spread전표리스트
                .AllowEditOverflow = True

                With .ActiveSheet
                    Dim i As Integer
                    ' The loop covers 25 columns (0 to 24), matching the column count 25 passed to
                    ' loadSpread전표리스트.
                    For i = 0 To 24
                        .Columns(i).Locked = True
                        .Columns(i).CellType = typeText
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).SortIndicator = Spread.Model.SortIndicator.None
                        .Columns(i).VerticalAlignment = Spread.CellVerticalAlignment.Center
                    Next

                    .Columns(0).CellType = typeCheckBox
                    .Columns(1).CellType = typeCheckBox
                    .Columns(8).CellType = typeNum0dec
                    .Columns(12).CellType = typeNum1
                    .Columns(13).CellType = typeNum1
                    .Columns(14).CellType = typeNum1
                    .Columns(15).CellType = typeNum1
                    .Columns(16).CellType = typeNum1
                    .Columns(17).CellType = typeNum1
                    .Columns(18).CellType = typeNum1
                    .Columns(19).CellType = typeNum1
                    .Columns(20).CellType = typeNum1
                    .Columns(21).CellType = typeNum1
                    .Columns(24).CellType = typeNum0dec

                    ' The date columns show only when the search applies to that date, following
                    ' the same checkboxes that get검색조건 copies into m_검색조건.
                    .Columns(2).Visible = schk등록일자.Checked
                    .Columns(3).Visible = schk등록일자.Checked
                    .Columns(4).Visible = schk수정일자.Checked
                    .Columns(5).Visible = schk수정일자.Checked

                    ' Each flag starts False, and only an exact "true" turns it on after Trim and
                    ' ToLower, so " True " counts but an empty or missing value leaves the column
                    ' hidden.
                    chk세액.Checked = False
                    strCFS = Trim(cls환경설정.getConfigString만상폴더("세액표시", "2100")).ToLower
                    If (strCFS = "true") Then
                        chk세액.Checked = True
                    End If
                    .Columns(12).Visible = chk세액.Checked
                    .Columns(13).Visible = chk세액.Checked

                    chk운반비.Checked = False
                    strCFS = Trim(cls환경설정.getConfigString만상폴더("운반비표시", "2100")).ToLower
                    If (strCFS = "true") Then
                        chk운반비.Checked = True
                    End If
                    .Columns(15).Visible = chk운반비.Checked

                    chk매출손익.Checked = False
                    strCFS = Trim(cls환경설정.getConfigString만상폴더("매출손익표시", "2100")).ToLower
                    If (strCFS = "true") Then
                        chk매출손익.Checked = True
                    End If
                    .Columns(16).Visible = chk매출손익.Checked
                    ' The 매출손익 flag also shows or hides the three label and edit pairs that
                    ' displaySpread상품리스트 fills.
                    lb매출손익.Visible = chk매출손익.Checked
                    ed매출손익.Visible = chk매출손익.Checked
                    lb매출손익2.Visible = chk매출손익.Checked
                    ed매출손익2.Visible = chk매출손익.Checked
                    lb매출손익3.Visible = chk매출손익.Checked
                    ed매출손익3.Visible = chk매출손익.Checked

                    ' Columns 23 and 24 are loaded but always hidden.
                    .Columns(23).Visible = False
                    .Columns(24).Visible = False

                End With

                cls공통.spread키재정의(spread전표리스트, False)

            End With

            typeText.WordWrap = False
            With spread상품리스트
                .AllowEditOverflow = True

                With .ActiveSheet
                    Dim i As Integer
                    ' 17 columns (0 to 16), matching the count 17 passed to loadSpread매입매출장.
                    For i = 0 To 16
                        .Columns(i).Locked = True
                        .Columns(i).CellType = typeText
                        .Columns(i).AllowAutoSort = True
                        .Columns(i).SortIndicator = Spread.Model.SortIndicator.None
                    Next

                    ' Quantity and price columns use the qty and price formatting. Column 15 also
                    ' uses price formatting but is hidden below.
                    .Columns(7).CellType = typeNumDecQty
                    .Columns(8).CellType = typeNumDecAmt

                    .Columns(9).CellType = typeNum1
                    .Columns(10).CellType = typeNum1
                    .Columns(11).CellType = typeNum1
                    .Columns(12).CellType = typeNum1
                    .Columns(15).CellType = typeNumDecAmt
                    .Columns(0).CellType = typeNum0dec

                    .Columns(15).Visible = False
                    .Columns(16).Visible = False

                End With
                cls공통.spread키재정의(spread상품리스트, False) '--> .parent인 FarPoint.Win.Spread호출이므로 ByRef로 작성 

            End With
            With spread상품리스트.ActiveSheet
                ' Each optional item column is hidden first and shown only when its config value
                ' is exactly "true" after trimming and lowering case.
                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-분류명표시", "")).ToLower
                .Columns(1).Visible = False
                If (strCFS = "true") Then
                    .Columns(1).Visible = True
                End If

                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-제조사표시", "")).ToLower
                .Columns(2).Visible = False
                If (strCFS = "true") Then
                    .Columns(2).Visible = True
                End If

                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-모델명표시", "")).ToLower
                .Columns(3).Visible = False
                If (strCFS = "true") Then
                    .Columns(3).Visible = True
                End If

                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-품번표시", "")).ToLower
                .Columns(14).Visible = False
                If (strCFS = "true") Then
                    .Columns(14).Visible = True
                End If

                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-규격표시", "")).ToLower
                .Columns(5).Visible = False
                If (strCFS = "true") Then
                    .Columns(5).Visible = True
                End If

                strCFS = Trim(cls환경설정.getConfigString만상폴더("2120-단위표시", "")).ToLower
                .Columns(6).Visible = False
                If (strCFS = "true") Then
                    .Columns(6).Visible = True
                End If

                ' Item column 12 follows the same 매출손익 checkbox as slip column 16, so profit shows
                ' in both grids or in neither.
                .Columns(12).Visible = chk매출손익.Checked
            End With

            '만상 시스템이 분리된 경우에는 수동설정부분을 숨겨야 한다...
            If (g_작업환경.DB분리여부_상품마스터) Then
                ' An empty field name in m_cls상품마스터_필드정보 forces its column hidden even if config
                ' enabled it. This block only hides columns, and column 4 is hidden only here.
                With g_작업환경.m_cls상품마스터_필드정보
                    If (.상품분류코드 = "") Then spread상품리스트.ActiveSheet.Columns(1).Visible = False
                    If (.상품제조사 = "") Then spread상품리스트.ActiveSheet.Columns(2).Visible = False
                    If (.상품모델명 = "") Then spread상품리스트.ActiveSheet.Columns(3).Visible = False
                    If (.상품명 = "") Then spread상품리스트.ActiveSheet.Columns(4).Visible = False
                    If (.상품규격 = "") Then spread상품리스트.ActiveSheet.Columns(5).Visible = False
                    If (.상품단위 = "") Then spread상품리스트.ActiveSheet.Columns(6).Visible = False
                    If (.상품코드 = "") Then spread상품리스트.ActiveSheet.Columns(14).Visible = False
                End With
            End If

        Catch ex As Exception
            ' The error is reported and swallowed, so any formatting after the failing step is
            ' skipped without stopping the form.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

#Region "Dialog Items Manipulation"

    ''' <summary>
    ''' Puts every search and detail control back to its starting state and empties both grids.
    ''' </summary>
    Private Sub initDialogItems()
        Try
            schk세부내용.Checked = True
            schk상품.Checked = True
            pnlDisplayItems.Visible = schk세부내용.Checked
            ' All three dates start at the work date, so the first search range covers a single
            ' day.
            dt거래일자.Value = Common.g_작업환경.작업일자
            dt시작일자.Value = dt거래일자.Value
            dt종료일자.Value = dt거래일자.Value
            ' Index 0 of the slip-kind combo is the entry whose value "0" get검색조건 turns into an
            ' empty filter.
            uscb전표종류.SelectedIndex = 0
            Dim bChk As Boolean = False
            schk현금.Checked = bChk
            schk은행.Checked = bChk
            schk카드.Checked = bChk
            schk어음.Checked = bChk
            schk외상.Checked = bChk
            schk폐기여부.Checked = bChk

            sed검색어.Text = ""

            lb전표개수.Text = ""

            cb영업담당자.Text = ""

            ' Setting RowCount to 0 removes all rows from each grid before the refresh.
            spread전표리스트.ActiveSheet.RowCount = 0
            spread전표리스트.Refresh()

            spread상품리스트.ActiveSheet.RowCount = 0
            spread상품리스트.Refresh()

            lb상품명.Text = ""

            ed전표번호.Text = ""
            ucb전표종류.SelectedIndex = 0
            cb거래처.Text = ""
            ed계정과목.Text = ""
            ed적요.Text = ""
            ed비고.Text = ""
            ed고객담당자.Text = ""

            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed부가세율.Text = ""
            ed합계금액.Text = ""
            ed운반비.Text = ""
            ed외상금액.Text = ""
            ed현금금액.Text = ""
            ed은행금액.Text = ""
            ed계좌번호.Text = ""
            ' The bank-amount link is enabled unless a single bank account is configured. The card
            ' link below follows the same rule with 단일카드사용.
            bChk = True
            If (Common.g_작업환경.b단일계좌사용 = True) Then bChk = False
            llb은행금액.Enabled = bChk

            ed카드금액.Text = ""
            ed카드번호.Text = ""
            ed카드수수료.Text = ""
            ed카드수수료율.Text = ""
            bChk = True
            If (Common.g_작업환경.b단일카드사용 = True) Then bChk = False
            llb카드금액.Enabled = bChk

            ' The note-amount link is always disabled here.
            llb어음금액.Enabled = False
            ed어음금액.Text = ""
            ed어음번호.Text = ""

            ed매출손익.Text = ""
            ed매출손익2.Text = ""
            ed매출손익3.Text = ""
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current filter controls into m_검색조건. It has no error handling of its own, so any
    ''' exception goes to the caller.
    ''' </summary>
    Private Sub get검색조건()
        ' .Date drops the time part, so the range compares whole days.
        m_검색조건.거래일자 = dt시작일자.Value.Date
        m_검색조건.종료일자 = dt종료일자.Value.Date

        m_검색조건.전표종류 = Trim(uscb전표종류.Value)
        ' The value "0" means all slip kinds and is stored as an empty string.
        If (m_검색조건.전표종류 = "0") Then
            m_검색조건.전표종류 = ""
        End If

        m_검색조건.등록일자기준 = schk등록일자.Checked
        m_검색조건.수정일자기준 = schk수정일자.Checked
        m_검색조건.현금 = schk현금.Checked
        m_검색조건.은행 = schk은행.Checked
        m_검색조건.카드 = schk카드.Checked
        m_검색조건.어음 = schk어음.Checked
        m_검색조건.외상 = schk외상.Checked

        m_검색조건.str검색어 = Trim(sed검색어.Text)
        m_검색조건.검색어_공백분리 = chk검색어공백분리.Checked
        m_검색조건.검색어_AND = rb검색어AND.Checked
        m_검색조건.검색어_OR = rb검색어OR.Checked
        ' The word list is rebuilt only when splitting is on; otherwise m_검색조건 keeps its earlier
        ' list. Splitting on a single space gives empty entries for repeated spaces, for example
        ' "a  b" gives "a", "", "b".
        If (chk검색어공백분리.Checked = True) Then
            m_검색조건.strList검색어 = Trim(sed검색어.Text).Split(New Char() {" "c})
        End If

        m_검색조건.품목포함검색 = chk품목검색.Checked
        m_검색조건.str영업담당자 = Trim(cb영업담당자.Text)

    End Sub

    ''' <summary>
    ''' Runs the whole search and returns False when a load call fails or an exception is caught. On
    ''' success m_전표 holds the last listed slip, or a cleared slip when nothing is found.
    ''' </summary>
    Private Function displaySpread전표리스트() As Boolean
        Dim bRet As Boolean = True

        Dim pb As System.Windows.Forms.ProgressBar = Nothing
        Try
            ' Event handling stays blocked until FINISH_LINE sets the flag back to True, on every
            ' path out.
            m_bDoEvents = False '---> 진행바를 보여주는 동안은 마우스, 키이벤트 금지..
            Me.Cursor = Cursors.WaitCursor

            pb = cls공통.newProgressBar(BottomStatusBar)
            Call BottomStatusBar.Refresh()

            get검색조건()

            ' Both grids are emptied before loading, so an empty or failed search leaves no rows
            ' from the previous search.
            spread전표리스트.ActiveSheet.RowCount = 0
            spread상품리스트.ActiveSheet.RowCount = 0
            lb전표개수.Text = ""

            bRet = m_전표.loadSpread전표리스트(SCR_ID, pb, spread전표리스트, strFieldArray, 25, m_검색조건, schk폐기여부.Checked)
            If (bRet = False) Then GoTo FINISH_LINE

            ' When nothing matched and the keyword has no Hangul characters, the keyword is
            ' converted with CHangul and the search runs once more. Only if that retry finds rows
            ' are the textbox and IME mode switched to the converted keyword.
            If (spread전표리스트.ActiveSheet.RowCount <= 0 And cls공통.한글문자포함(m_검색조건.str검색어) = False) Then
                m_검색조건.str검색어 = cls공통.CHangul(m_검색조건.str검색어) '-> 한글로 변환
                bRet = m_전표.loadSpread전표리스트(SCR_ID, pb, spread전표리스트, strFieldArray, 25, m_검색조건, schk폐기여부.Checked)
                If (bRet = False) Then GoTo FINISH_LINE

                If (spread전표리스트.ActiveSheet.RowCount > 0) Then
                    sed검색어.Text = m_검색조건.str검색어
                    sed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
                End If
            End If

            ' The count shown comes from m_검색조건, which the load call receives, not from the grid's
            ' row count.
            lb전표개수.Text = m_검색조건.n전표개수
            If (spread전표리스트.ActiveSheet.RowCount > 0) Then
                ' The last row becomes active, for example index 11 when 12 rows were loaded. Its
                ' date and number load m_전표, and then that slip's items are shown.
                Dim idx As Integer = spread전표리스트.ActiveSheet.RowCount - 1
                spread전표리스트.ActiveSheet.ActiveRowIndex = idx
                getValuespread전표리스트(idx)
                displaySpread상품리스트()
            Else
                ' With no rows, m_전표 is cleared so setValueDialogItems shows an empty slip.
                Call m_전표.initAll()
            End If

            Call setValueDialogItems(m_전표)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bRet = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

' Reached by GoTo on load failure, after the Catch block, and after normal completion. It hides
' and disposes the progress bar and restores the cursor and event flag.
FINISH_LINE:
        pb.Visible = False
        pb.Dispose()
        Me.Cursor = Cursors.Default

        m_bDoEvents = True
        ' On the first run the main window's status bar is refreshed instead of this form's own
        ' bar.
        If (m_bFirstRun = True) Then
            Call dlgMain.MainStatusBar.Refresh()
        Else
            Call BottomStatusBar.Refresh()
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' Shows column 4 of the given item row in lb상품명, or clears the label when the grid is empty.
    ''' </summary>
    Private Sub display상품상세(ByVal row As Integer)
        Try
            If (spread상품리스트.ActiveSheet.RowCount <= 0) Then
                lb상품명.Text = ""
                Exit Sub
            End If
            lb상품명.Text = spread상품리스트.ActiveSheet.Cells(row, 4).Text
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Depends on m_전표 being filled first, normally by getValuespread전표리스트. It returns False only
    ''' when an exception is caught.
    ''' </summary>
    Public Function displaySpread상품리스트() As Boolean
        Dim bRet As Boolean = True

        Dim str전표종류Prev As String

        Dim amt매출 As Double : amt매출 = 0
        Dim amt매출손익2 As Double : amt매출손익2 = 0
        Dim amt매출손익3 As Double : amt매출손익3 = 0

        Try
            ' The second and third profit fields are cleared first, so slip kinds other than the
            ' two sale kinds leave them blank.
            ed매출손익2.Text = "" : ed매출손익3.Text = ""

            '입출금, 대체전표면 리스트뷰어 삭제
            str전표종류Prev = m_전표.전표종류
            ' These three slip kinds have no item lines, so the grid is emptied and the method
            ' returns True.
            If (str전표종류Prev = cls전표종류.입금 Or str전표종류Prev = cls전표종류.출금 Or str전표종류Prev = cls전표종류.대체) Then
                spread상품리스트.ActiveSheet.RowCount = 0
                GoTo FINISH_LINE
            End If

            ' amt매출 is passed to the loader and then used as the item total subtracted from the
            ' slip total. A failed load also jumps to FINISH_LINE with bRet still True.
            If (cls매입매출장.loadSpread매입매출장(spread상품리스트, str상품리스트FieldArray, 17, m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, amt매출, False) = False) Then GoTo FINISH_LINE

            Call display상품상세(spread상품리스트.ActiveSheet.ActiveRowIndex)

            ' Profit is worked out only for 매출 and AS선출고 slips.
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    ' Slip total minus item total, for example 110000 - 80000 = 30000, shown in
                    ' red. Negative results are blue, and zero uses the form's own ForeColor.
                    amt매출손익2 = (m_전표.합계금액 - amt매출)
                    ed매출손익2.Text = cls작업환경.format_internal(amt매출손익2)
                    If (amt매출손익2 > 0) Then
                        ed매출손익2.ForeColor = Red
                    ElseIf (amt매출손익2 < 0) Then
                        ed매출손익2.ForeColor = Blue
                    Else
                        ed매출손익2.ForeColor = ForeColor
                    End If

                    amt매출손익3 = amt매출손익2
                    If (m_전표.카드금액 <> 0) Then
                        ' The card fee comes off the second figure. For example, a card amount of
                        ' 55000 at rate 3 gives 1650, so 30000 becomes 28350. With no card amount,
                        ' the third figure equals the second.
                        amt매출손익3 = (amt매출손익3 - (m_전표.카드금액 * m_전표.카드수수료율 / 100))
                    End If
                    ed매출손익3.Text = cls작업환경.format_internal(amt매출손익3)
                    If (amt매출손익3 > 0) Then
                        ed매출손익3.ForeColor = Red
                    ElseIf (amt매출손익3 < 0) Then
                        ed매출손익3.ForeColor = Blue
                    Else
                        ed매출손익3.ForeColor = ForeColor
                    End If
            End Select

        Catch ex As Exception
            bRet = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
FINISH_LINE:
        Return bRet
    End Function

    ''' <summary>
    ''' Loads m_전표 from the date in column 6 and the number in column 8 of the given row. It has no
    ''' Try block, so an unparsable date or number throws to the caller.
    ''' </summary>
    Public Function getValuespread전표리스트(ByVal row As Integer) As Boolean
        Dim bRet As Boolean = True
        m_전표.거래일자 = DateTime.Parse(cls공통.checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 6).Text), "S"))
        m_전표.전표번호 = CInt(cls공통.checknull(Trim(spread전표리스트.ActiveSheet.Cells(row, 8).Text), "N"))

        ' m_전표 is passed to its own get전표레코드, which fills the rest of the record from the date and
        ' number set above.
        bRet = m_전표.get전표레코드(m_전표)
        If (bRet = True) Then
            ' For purchase slips the invoice flag is set True when an invoice record exists for
            ' the same date and slip number. Nothing here sets it back to False.
            If (m_전표.전표종류 = cls전표종류.매입) Then
                Dim cls계산서발행 As New cls계산서발행대장
                If (cls계산서발행.exist레코드BY전표번호(m_전표.거래일자, m_전표.전표번호)) Then
                    m_전표.매입계산서등록여부 = True
                End If
            End If

            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Display Something On Screen"
    ''' <summary>
    ''' Turns tooltips on or off for both the form controls and the toolbar according to chkToolTip,
    ''' then sets each tool's text by its key.
    ''' </summary>
    Private Sub setToolTips()
        ToolTip1.Active = chkToolTip.Checked
        ToolbarManager.ShowToolTips = chkToolTip.Checked

        ToolbarManager.Tools.Item("신규").SharedProps.ToolTipText = clsToolTip.MSG_전표추가
        ToolbarManager.Tools.Item("수정").SharedProps.ToolTipText = "선택한 전표를 수정합니다."
        ToolbarManager.Tools.Item("폐기").SharedProps.ToolTipText = "선택한 전표를 폐기합니다." & vbCrLf & "폐기된 전표를 복구할 수 없습니다."
        ToolbarManager.Tools.Item("조회").SharedProps.ToolTipText = "선택한 전표를 조회합니다."
        ToolbarManager.Tools.Item("명세서").SharedProps.ToolTipText = "거래명세서를 인쇄합니다."
        ToolbarManager.Tools.Item("계산서").SharedProps.ToolTipText = "세금계산서를 발행합니다."
        ToolbarManager.Tools.Item("일마감").SharedProps.ToolTipText = clsToolTip.MSG_일마감
        ToolbarManager.Tools.Item("엑셀파일로저장").SharedProps.ToolTipText = "전표리스트를 엑셀파일로 저장합니다."
        ToolbarManager.Tools.Item("수정전전표").SharedProps.ToolTipText = "전표를 수정하기 이전의 전표를 조회합니다."
        ToolbarManager.Tools.Item("닫기").SharedProps.ToolTipText = clsToolTip.MSG_닫기

        ToolTip1.SetToolTip(dt거래일자, "신규 전표 입력시 사용될 거래일자입니다." & vbCrLf & "거래일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" & vbCrLf & "전표를 신규로 입력하면 거래일자로 등록됩니다.")
        ToolTip1.SetToolTip(dt시작일자, clsToolTip.MSG_내역_시작일자)
        ToolTip1.SetToolTip(dt종료일자, clsToolTip.MSG_내역_종료일자)
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)

        ToolTip1.SetToolTip(spread전표리스트, "전표리스트입니다." & vbCrLf & "마우스 우측버튼을 클릭하면 팝업메뉴가 표시됩니다.")
        ToolTip1.SetToolTip(schk등록일자, "검색기간이 등록일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 등록된 전표를 검색합니다.")
        ToolTip1.SetToolTip(schk수정일자, "검색기간이 수정일자에 적용됩니다." & vbCrLf & "즉, 검색기간내에 수정된 전표를 검색합니다.")
    End Sub

    ''' <summary>
    ''' Sets the seven main tools to bVal. The transfer and AS tools are always disabled and hidden
    ''' whatever bVal is. The Excel-save, previous-slip and close tools are left as they are.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarManager
            .Tools.Item("신규").SharedProps.Enabled = bVal
            .Tools.Item("수정").SharedProps.Enabled = bVal
            .Tools.Item("폐기").SharedProps.Enabled = bVal
            .Tools.Item("조회").SharedProps.Enabled = bVal
            .Tools.Item("명세서").SharedProps.Enabled = bVal
            .Tools.Item("계산서").SharedProps.Enabled = bVal
            .Tools.Item("일마감").SharedProps.Enabled = bVal

            Dim bVisible As Boolean = False
            .Tools.Item("대체전표").SharedProps.Enabled = bVisible
            .Tools.Item("AS입고").SharedProps.Enabled = bVisible
            .Tools.Item("AS출고").SharedProps.Enabled = bVisible
            .Tools.Item("AS교체").SharedProps.Enabled = bVisible

            .Tools.Item("대체전표").SharedProps.Visible = bVisible
            .Tools.Item("AS입고").SharedProps.Visible = bVisible
            .Tools.Item("AS출고").SharedProps.Visible = bVisible
            .Tools.Item("AS교체").SharedProps.Visible = bVisible
        End With
    End Sub

    ''' <summary>
    ''' Starts from all main tools disabled and turns each on only for a granted permission. A
    ''' missing permission record or a deny permission throws, and the caller has to handle that
    ''' exception.
    ''' </summary>
    Private Sub setAuthority()
        enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(SCR_ID)
            .사용자아이디 = Common.g_작업환경.작업자아이디
            If (.read사용권한레코드() = True) Then

                If (.have거부권한() = True) Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If (.have추가권한() = True) Then
                    ToolbarManager.Tools.Item("신규").SharedProps.Enabled = True
                End If

                If (.have수정권한() = True) Then
                    ToolbarManager.Tools.Item("수정").SharedProps.Enabled = True
                End If

                If (.have폐기권한() = True) Then
                    ToolbarManager.Tools.Item("폐기").SharedProps.Enabled = True
                End If

                If (.have조회권한() = True) Then
                    ToolbarManager.Tools.Item("조회").SharedProps.Enabled = True
                End If

                If (.have인쇄권한() = True) Then
                    ' Print permission also enables saving the list to Excel, together with the
                    ' two print tools.
                    ToolbarManager.Tools.Item("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarManager.Tools.Item("명세서").SharedProps.Enabled = True
                    ToolbarManager.Tools.Item("계산서").SharedProps.Enabled = True
                End If

                If (.have마감작업() = True) Then
                    ToolbarManager.Tools.Item("일마감").SharedProps.Enabled = True
                End If

                ' 모든권한 turns all seven main tools back on, whatever the single permissions were.
                If (.have모든권한() = True) Then
                    enableAllButton(True)
                End If

            Else
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
#End Region

End Class
