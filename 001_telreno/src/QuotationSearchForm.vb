''' <summary>
''' Searches quotations by date range, salesperson, keyword and status checkboxes, lists them in
''' spread견적서, and shows the items of whichever row the user moves to in spread견적서품목. Load runs
''' initFirst, which checks permissions first, so a refusal throws before any grid or field is set
''' up; a failed load sets m_b오류발생 and closes the form. The first Activated event runs the initial
''' search, and LeaveCell reloads items through display품목, which copies the row's quotation key into
''' m_견적서 before handing it to m_견적서품목. m_bDoEvents keeps user events idle until loading finishes,
''' and the column-visibility checkbox states persist between sessions through loadConfig and
''' saveConfig.
''' </summary>
Public Class QuotationSearchForm

#Region "화면정보를 정의한다."
    '********************************************************************************
    '화면ID, 기본쿼리 및 기본 utility 개체를 정의한다.
    '********************************************************************************
    Public Const SCR_ID As String = "1100-견적관리"
#End Region

#Region "개별적 환경설정 변수정의"
    ''' <summary>
    ''' Config keys for the three column-visibility checkboxes; loadConfig and saveConfig both pair
    ''' them with the screen id, so changing a value stops previously saved settings from being
    ''' found.
    ''' </summary>
    Private Class cls개별변수명
        Public Const 거래처코드 As String = "열명_거래처코드"
        Public Const 주소 As String = "열명_주소"
        Public Const 기타 As String = "열명_기타"
    End Class
#End Region

#Region "인수 정의: 외부 폼에서 인수 전달시 사용된다."
    ''' <summary>
    ''' Not read anywhere in this form's code; this form sets the same field on the dialogs it
    ''' opens, as process신규 and process견적유형 do.
    ''' </summary>
    Public m_strCallerID As String = ""                     '호출유무 및 화면ID
#End Region

#Region " 변수 정의 "
    ''' <summary>
    ''' Set to True only when Load fails, just before the form closes, so a caller can tell the form
    ''' aborted.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    Private m_사용권한 As New cls사용권한("")
    ''' <summary>
    ''' Stays False until Load finishes without error, and every gated handler exits while it is
    ''' False, so CheckedChanged raised when loadConfig sets the checkboxes during initialisation
    ''' does nothing.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Holds the search conditions, the result count and the key of the currently selected
    ''' quotation; it is created in initVars, so any search or row display must come after
    ''' initFirst.
    ''' </summary>
    Private m_견적서 As cls견적서                       '견적서
    ''' <summary>
    ''' Loads the items grid for one quotation, identified by the date and number copied from m_견적서.
    ''' </summary>
    Private m_견적서품목 As cls견적서품목                       '견적서품목

#End Region

#Region " 공통함수 정의 "
    ''' <summary>
    ''' Column indexes are fixed positions in the quotation grid, and chk기타 alone controls ten of
    ''' them. This must run after initSpread has formatted the columns, and again whenever a
    ''' checkbox changes.
    ''' </summary>
    Private Sub setVisible견적서()
        With spread견적서.ActiveSheet
            .Columns(5).Visible = chk거래처코드.Checked
            .Columns(10).Visible = chk주소.Checked
            .Columns(11).Visible = chk기타.Checked
            .Columns(16).Visible = chk기타.Checked
            .Columns(17).Visible = chk기타.Checked
            .Columns(18).Visible = chk기타.Checked
            .Columns(19).Visible = chk기타.Checked
            .Columns(20).Visible = chk기타.Checked
            .Columns(21).Visible = chk기타.Checked
            .Columns(22).Visible = chk기타.Checked
            .Columns(23).Visible = chk기타.Checked
            .Columns(25).Visible = chk기타.Checked
        End With
    End Sub

    ''' <summary>
    ''' Formats both grids: every column first becomes a locked, sortable, vertically centred text
    ''' column, then selected columns are switched to checkbox or number cell types.
    ''' </summary>
    Private Sub initSpread()
        Dim strTitle As String = ""

        Try
            Dim celltext As New FarPoint.Win.Spread.CellType.TextCellType
            Dim cellcheck As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            Dim cellnum As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellnum_int As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellqty As New FarPoint.Win.Spread.CellType.NumberCellType
            Dim cellprice As New FarPoint.Win.Spread.CellType.NumberCellType

            With celltext
                .WordWrap = True
            End With
            With cellnum_int
                .DecimalPlaces = 0
            End With

            Call setNumCellValue(cellnum, 0)
            Call setNumCellValue_qty(cellqty, 0)
            Call setNumCellValue_price(cellprice, 0)

            With spread견적서
                .AllowEditOverflow = True

                'Sheet단위
                With .ActiveSheet
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    'column단위
                    Dim ii As Integer = 0
                    ' Columns 0 to 25 cover the quotation grid; after the loop, columns 0 and 1
                    ' become checkboxes, 12 to 14 take the setNumCellValue number format and 25
                    ' shows whole numbers.
                    For ii = 0 To 25
                        .Columns(ii).Locked = True
                        .Columns(ii).CellType = celltext
                        .Columns(ii).AllowAutoSort = True
                        .Columns(ii).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next
                    .Columns(0).CellType = cellcheck
                    .Columns(1).CellType = cellcheck
                    .Columns(12).CellType = cellnum
                    .Columns(13).CellType = cellnum
                    .Columns(14).CellType = cellnum
                    .Columns(25).CellType = cellnum_int

                    ' Applies visibility from the checkboxes as they stand now; initDialogItems
                    ' calls it again after loadConfig restores the saved states.
                    Call setVisible견적서()
                End With

            End With

            'spread Key 재정의
            Call spread키재정의(spread견적서, False)

            ' Wrapping is turned off before the text cell type is assigned to the items grid
            ' columns.
            celltext.WordWrap = False
            With spread견적서품목
                .AllowEditOverflow = True
                With .ActiveSheet
                    .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                    .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                    .GrayAreaBackColor = Color.White

                    'column단위
                    Dim ii As Integer = 0
                    For ii = 0 To 14
                        .Columns(ii).Locked = True
                        .Columns(ii).CellType = celltext
                        .Columns(ii).AllowAutoSort = True
                        .Columns(ii).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                        .Columns(ii).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                    Next

                    ' In the items grid, column 0 and the hidden column 14 hold whole numbers, 7
                    ' uses the quantity format, 8 the price format, and 9 to 11 the general number
                    ' format.
                    .Columns(0).CellType = cellnum_int
                    .Columns(7).CellType = cellqty
                    .Columns(8).CellType = cellprice
                    .Columns(9).CellType = cellnum
                    .Columns(10).CellType = cellnum
                    .Columns(11).CellType = cellnum
                    .Columns(14).CellType = cellnum_int

                    .Columns(14).Visible = False
                End With
            End With

            'spread Key 재정의
            Call spread키재정의(spread견적서품목, False)

        Catch ex As Exception
            ' The error is reported, not rethrown, so Load carries on even if grid setup fails.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The tool keys here must match those used in enableAllButton, setAuthority and
    ''' ToolbarsManager_ToolClick.
    ''' </summary>
    Private Sub setToolTips()
        ToolbarsManager.Tools("신규").SharedProps.ToolTipText = "신규 견적서를 작성합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 견적서를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 견적서를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 견적서를 폐기합니다." & vbNewLine _
                                                    & "폐기된 자료는 복구할 수 없습니다."
        ToolbarsManager.Tools("견적유형").SharedProps.ToolTipText = "견적서 유형을 관리합니다."
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        ToolbarsManager.Tools("견적서").SharedProps.ToolTipText = "견적서를 인쇄합니다."
        ToolbarsManager.Tools("닫기").SharedProps.ToolTipText = MSG_닫기

        ToolTip1.SetToolTip(dt거래일자, "신규 견적서 작성 시 사용될 거래일자입니다." & vbNewLine & vbNewLine _
                                      & "거래일자는 검색할 기간의 시작일자와 종료일자와는 관련이 없으며" & vbNewLine _
                                      & "견적서를 신규로 작성하면 거래일자로 등록됩니다.")
        ToolTip1.SetToolTip(dt시작일자, MSG_내역_시작일자)
        ToolTip1.SetToolTip(dt종료일자, MSG_내역_종료일자)
        ToolTip1.SetToolTip(sed검색어, MSG_검색어)
        ToolTip1.SetToolTip(btn검색, MSG_검색)

        ToolTip1.SetToolTip(schk전체, "출력여부 및 매출여부와 관계없이 모든 견적서를 검색합니다.")
        ToolTip1.SetToolTip(schk출력여부, "출력된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(schk매출여부, "매출된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(schk폐기여부, "폐기된 견적서를 검색합니다.")
        ToolTip1.SetToolTip(chk거래처코드, "거래처코드 열을 표시합니다.")
        ToolTip1.SetToolTip(chk주소, "주소 열을 표시합니다.")
        ToolTip1.SetToolTip(chk기타, "유형번호, 세액표시여부, 등록일자 등 기타 열을 표시합니다.")
    End Sub

    ''' <summary>
    ''' Switches the seven main tools together; 일마감 is not among them, so only setAuthority touches
    ''' it.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        With ToolbarsManager
            .Tools("신규").SharedProps.Enabled = bVal
            .Tools("수정").SharedProps.Enabled = bVal
            .Tools("조회").SharedProps.Enabled = bVal
            .Tools("폐기").SharedProps.Enabled = bVal
            .Tools("견적유형").SharedProps.Enabled = bVal

            .Tools("엑셀파일로저장").SharedProps.Enabled = bVal
            .Tools("견적서").SharedProps.Enabled = bVal
        End With
    End Sub
    ''' <summary>
    ''' Starts with every tool disabled, then enables each one only for a permission the user holds.
    ''' A refusal, or a failure to read the permission record, throws; because initFirst calls this
    ''' first, the exception reaches Load, which closes the form. Full permission re-enables all
    ''' seven main tools whatever the individual flags say.
    ''' </summary>
    Private Sub setAuthority()
        Call enableAllButton(False)

        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드 = True Then
                If .have거부권한 = True Then
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If
                If .have추가권한 = True Then
                    ToolbarsManager.Tools("신규").SharedProps.Enabled = True
                End If
                If .have수정권한 = True Then
                    ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                End If
                If .have폐기권한 = True Then
                    ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                End If
                If .have조회권한 = True Then
                    ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                End If
                If .have인쇄권한 = True Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("견적서").SharedProps.Enabled = True
                End If
                If .have마감작업 = True Then
                    ToolbarsManager.Tools("일마감").SharedProps.Enabled = True
                End If
                If .have모든권한 = True Then
                    Call enableAllButton(True)
                End If
            Else
                '사용권한 레코드 취득 실패.
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Any value other than the text true, compared case-insensitively, leaves the checkbox
    ''' unchecked, and that includes a missing value. For example, a saved True checks it and a
    ''' saved False or a blank does not.
    ''' </summary>
    Private Sub loadConfig()
        Dim strVal As String = checknull(getConfigString만상폴더(cls개별변수명.거래처코드, getScrId(SCR_ID)), "S")
        chk거래처코드.Checked = False
        If strVal.ToLower = "true" Then chk거래처코드.Checked = True

        strVal = checknull(getConfigString만상폴더(cls개별변수명.주소, getScrId(SCR_ID)), "S")
        chk주소.Checked = False
        If strVal.ToLower = "true" Then chk주소.Checked = True

        strVal = checknull(getConfigString만상폴더(cls개별변수명.기타, getScrId(SCR_ID)), "S")
        chk기타.Checked = False
        If strVal.ToLower = "true" Then chk기타.Checked = True
    End Sub

    ''' <summary>
    ''' CStr of a Boolean writes True or False, which loadConfig lowercases and compares with true;
    ''' this runs from the Closing handler.
    ''' </summary>
    Private Sub saveConfig()
        setConfigString만상폴더(cls개별변수명.거래처코드, Trim(CStr(chk거래처코드.Checked)), getScrId(SCR_ID))
        setConfigString만상폴더(cls개별변수명.주소, Trim(CStr(chk주소.Checked)), getScrId(SCR_ID))
        setConfigString만상폴더(cls개별변수명.기타, Trim(CStr(chk기타.Checked)), getScrId(SCR_ID))
    End Sub

    Private Sub init검색결과()
        lb전표개수.Text = ""
    End Sub

    ''' <summary>
    ''' Zero results leave the label blank rather than showing 0; for example, 1234 results appear
    ''' as 1,234.
    ''' </summary>
    Private Sub set검색결과()
        Call init검색결과()
        With m_견적서
            If .검색결과_n자료개수 <> 0 Then
                lb전표개수.Text = Format(.검색결과_n자료개수, "#,##0")
            End If
        End With
    End Sub

    ''' <summary>
    ''' loadConfig must come before setVisible견적서 so the restored checkbox states decide the
    ''' columns. All three dates default to the working date, so the first search covers only that
    ''' day.
    ''' </summary>
    Private Sub initDialogItems()
        Call loadConfig()
        Call setVisible견적서()

        dt거래일자.Value = g_작업환경.작업일자
        dt시작일자.Value = g_작업환경.작업일자
        dt종료일자.Value = g_작업환경.작업일자

        sed검색어.Text = ""

        ' The empty first entry lets the user choose no salesperson, which passes an empty
        ' 검색조건_고객담당자; load영업담당자 later clears and rebuilds the same list.
        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("")
        Call load직원목록(SCR_ID, cb영업담당자)
    End Sub

    ''' <summary>
    ''' Must run before any search or row display, since both use these objects.
    ''' </summary>
    Private Sub initVars()
        m_견적서 = New cls견적서(SCR_ID)
        m_견적서품목 = New cls견적서품목(SCR_ID)
    End Sub

    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
    End Sub

    Private Sub load영업담당자()
        cb영업담당자.Items.Clear()
        cb영업담당자.Items.Add("")
        Call load직원목록(SCR_ID, cb영업담당자)
    End Sub

    ''' <summary>
    ''' Order matters: setAuthority throws before anything else is set up when access is refused,
    ''' and the screen-wide initialisation finishes before Activated starts the first search.
    ''' </summary>
    Private Sub initFirst()
        Call setAuthority()
        Call setToolTips()
        Call initSpread()
        Call initDialogItems()
        Call initVars()
        Call set배경색상()
        Call load영업담당자()
    End Sub

    Private Sub initForms()
        Call initFirst()
    End Sub

    ''' <summary>
    ''' Copies every search control into m_견적서; process검색 calls this just before loading, so the
    ''' grid always reflects the current inputs.
    ''' </summary>
    Private Sub get검색조건()
        With m_견적서
            .검색조건_dt시작일자 = dt시작일자.Value
            .검색조건_dt종료일자 = dt종료일자.Value
            .검색조건_고객담당자 = cb영업담당자.Text
            .검색조건_str검색어 = checknull(sed검색어.Text, "S")
            .검색조건_b전체 = schk전체.Checked
            .검색조건_b출력 = schk출력여부.Checked
            .검색조건_b매출 = schk매출여부.Checked
            .검색조건_b폐기여부 = schk폐기여부.Checked
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the selected quotation's key from column 2 (date) and column 3 (number), then reads
    ''' its record into m_견적서. A blank date becomes 0001-01-01 so the parse still has a value. A row
    ''' past the end leaves m_견적서 unchanged.
    ''' </summary>
    Private Sub getRowValue견적서(ByVal row As Integer)
        Dim strDt As String
        With spread견적서.ActiveSheet
            If .RowCount <= row Then Exit Sub

            strDt = checknull(.GetValue(row, 2), "S")
            If strDt = "" Then strDt = "0001-01-01"
            m_견적서.견적일자 = DateTime.Parse(strDt)

            m_견적서.견적번호 = checknull(.GetValue(row, 3), "S")
            m_견적서.read레코드()

        End With
    End Sub

    ''' <summary>
    ''' An empty grid or an out-of-range row clears the items grid, so items from a previous
    ''' quotation are not left on screen. Otherwise the key read by getRowValue견적서 becomes the item
    ''' search condition.
    ''' </summary>
    Private Sub display품목(ByVal row As Integer)
        With spread견적서.ActiveSheet
            If .RowCount <= 0 Or .RowCount <= row Then
                spread견적서품목.ActiveSheet.RowCount = 0
                Exit Sub
            End If

            Call getRowValue견적서(row)

            With m_견적서품목
                .검색조건_dt견적일자 = m_견적서.견적일자
                .검색조건_str견적번호 = m_견적서.견적번호
                .loadSpread견적서품목(spread견적서품목)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Loads the quotation grid, makes row 0 active and shows its items; with no results,
    ''' display품목(0) clears the items grid. The cursor is reset after the Try, so it returns to
    ''' normal even when an error is reported.
    ''' </summary>
    Private Sub process검색()
        Try
            Me.Cursor = Cursors.WaitCursor

            Call get검색조건()
            Call m_견적서.loadSpread견적서(spread견적서)

            'row0을 active로 하고 품목spread load
            If spread견적서.ActiveSheet.RowCount > 0 Then
                spread견적서.ActiveSheet.ActiveRowIndex = 0
            End If
            Call display품목(0)

            Call set검색결과()

        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the entry form modelessly with this screen's id as its caller; this form's grid is not
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub process신규()
        Try
            Dim dlg1110 As New frm1110
            dlg1110.m_strCallerID = getScrId(SCR_ID)
            dlg1110.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process조회()
    End Sub

    Private Sub process수정()
    End Sub

    Private Sub process폐기()
    End Sub

    ''' <summary>
    ''' Opens the type management form modelessly, passing this screen's id as its caller.
    ''' </summary>
    Private Sub process견적유형()
        Try
            Dim dlg1120 As New EstimateTypeForm
            dlg1120.m_strCallerID = getScrId(SCR_ID)
            dlg1120.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process엑셀저장()
    End Sub

    ''' <summary>
    ''' Opens the print form modelessly without passing a caller id or the selected quotation.
    ''' </summary>
    Private Sub process견적서()
        Try
            Dim dlg1115 As New EstimatePrintForm
            dlg1115.Show()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Saves the column-visibility checkbox states so loadConfig can restore them next time.
    ''' </summary>
    Private Sub frm1100_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call saveConfig()
    End Sub

    Private Sub frm1100_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call update작업상태(SCR_ID, "")
    End Sub

    ''' <summary>
    ''' Resets the screen-saver start time on mouse movement, as Activated also does.
    ''' </summary>
    Private Sub frm1100_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' m_bFirstRun makes the initial search happen only once; m_bRunning keeps Activated from
    ''' running its body again while an earlier call is still in progress.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    Private m_bRunning As Boolean = False
    Private Sub frm1100_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim bCloseForm As Boolean = False
        g_작업환경.화면보호기_시작시간 = Date.Now
        If m_bRunning = True Then Exit Sub
        m_bRunning = True

        Try
            Call update작업상태(SCR_ID, "")

            ' With neither a local IP nor network use allowed, the message is shown and the form
            ' closes; bCloseForm makes the Catch close the form only in this case, not after a
            ' search error.
            If g_작업환경.m_b로컬IP = False And g_작업환경.m_b네트워크사용가능 = False Then
                bCloseForm = True
                Throw New Exception("네트워크 연결 사용기간이 만료되었습니다." & vbNewLine & vbNewLine _
                                 & "로컬 컴퓨터에만 연결이 가능합니다." & vbNewLine & vbNewLine _
                                 & "인증키를 발급받은 무료사용자의 경우 45일간 네트워크로 연결된 다른컴퓨터와" & vbNewLine _
                                 & "연결하여 사용할 수 있습니다." & vbNewLine)
            End If

            ' The first search runs here rather than in Load, so it happens once the form is
            ' active. m_bFirstRun is cleared before searching, so a failed search is not retried
            ' on later activations.
            If m_bFirstRun = True Then
                sed검색어.Focus()
                m_bFirstRun = False
                Call process검색()
            End If
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            If bCloseForm = True Then Me.Close()
        End Try
        m_bRunning = False
    End Sub

    ''' <summary>
    ''' Any exception from initForms, including a permission refusal, is reported, sets m_b오류발생 and
    ''' closes the form before user events are enabled.
    ''' </summary>
    Private Sub frm1100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bSuccess As Boolean = True
        m_bDoEvents = False

        Try
            Call initForms()
        Catch ex As Exception
            bSuccess = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bSuccess = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        '---->사용자 입력이 가능하도록 한다.
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Dispatches on the tool key; a key not listed, such as 일마감, does nothing.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Exit Sub

        Select Case e.Tool.Key
            Case "신규"
                Call process신규()
            Case "조회"
                Call process조회()
            Case "수정"
                Call process수정()
            Case "폐기"
                Call process폐기()
            Case "견적유형"
                Call process견적유형()
            Case "엑셀파일로저장"
                Call process엑셀저장()
            Case "견적서"
                Call process견적서()
            Case "닫기"
                Call process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Uses e.NewRow, the row being entered, so the items grid follows the active row as it moves.
    ''' </summary>
    Private Sub spread견적서_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread견적서.LeaveCell
        If m_bDoEvents = False Then Exit Sub
        Call display품목(e.NewRow)
    End Sub

    ''' <summary>
    ''' Each of the three checkbox handlers reapplies the visibility of every controlled column, not
    ''' just its own.
    ''' </summary>
    Private Sub chk거래처코드_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setVisible견적서()
    End Sub

    Private Sub chk주소_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk주소.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setVisible견적서()
    End Sub

    Private Sub chk기타_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk기타.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        Call setVisible견적서()
    End Sub

    ''' <summary>
    ''' Runs the same search that the first activation runs, using the current search inputs.
    ''' </summary>
    Private Sub btn검색_Click(sender As System.Object, e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents = False Then Exit Sub
        Call process검색()
    End Sub
End Class
