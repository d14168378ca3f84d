Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the colours held in g_작업환경 and resets the dialog items. It then attaches the pd1_
    ''' handlers, so that UltraPrintDocument1 runs BeginPrint once per job and PrintPage once per
    ''' page. initForms calls it before the grid is set up.
    ''' </summary>
    Private Sub initFirst1()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        '------------------------------------------------------------
        '대화상자 항목의 초기화(인쇄 다이얼로그)
        initFirstDialogItems()
        With UltraPrintDocument1
            ' BeginPrint resets page_no, current_row, the margins and the data font. PrintPage
            ' depends on these values for every page.
            AddHandler .BeginPrint, New PrintEventHandler(AddressOf pd1_BeginPrint)
            AddHandler .EndPrint, New PrintEventHandler(AddressOf pd1_EndPrint)
            AddHandler .PrintPage, New PrintPageEventHandler(AddressOf pd1_PrintPage)
            AddHandler .QueryPageSettings, New QueryPageSettingsEventHandler(AddressOf pd1_QueryPageSettings)
        End With
    End Sub


    ''' <summary>
    ''' Runs setup in a fixed order: permissions, print wiring, grid, dialog items, and last a
    ''' search that loads the rows. It always returns True because nothing here assigns False. An
    ''' exception in any step propagates to the caller.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True

        ' The caption is the screen ID, which the printout title and the Excel file name also use.
        Me.Text = ScreenId
        Call setAuthority()                         '개인보안설정인 경우 권한에 따라 컨트롤에 권한을 설정
        Call initFirst1()                           '사용자 대화상자 사용 항목의 초기화
        Call initSpread직원마스터()                   '그리드의 초기화
        Call initDialogItems()                      '대화상자 항목의 초기화
        ' The search runs last, so rows are loaded only after initSpread직원마스터 has prepared the
        ' grid.
        Call process검색()                          '초기자료 나타내기
    End Function


    ''' <summary>
    ''' Copies the form controls into the given object. Text fields pass through checknull with "S"
    ''' and Trim, while the password is only trimmed. record기록 and record추가 call this before they
    ''' validate anything.
    ''' </summary>
    Private Sub getValueDialogItems(ByVal 직원마스터 As cls직원마스터)
        직원마스터.사용자아이디 = Trim(checknull(ed사용자아이디.Text, "S"))
        직원마스터.사용자암호 = Trim(ed사용자암호.Text)
        직원마스터.직원번호 = Trim(checknull(ed직원번호.Text, "S"))
        직원마스터.직원명 = Trim(checknull(ed직원명.Text, "S"))
        직원마스터.직원직급 = Trim(checknull(ed직원직급.Text, "S"))
        직원마스터.직원직책 = Trim(checknull(ed직원직책.Text, "S"))
        직원마스터.직원부서 = Trim(checknull(ed직원부서.Text, "S"))
        직원마스터.직원입사일자 = dt직원입사일자.Value
        ' Checkbox state is stored as the string Y or N. setValueDialogItems and
        ' updateRowSpread직원마스터 compare it with ToUpper.
        If chk직원재직여부.Checked Then
            직원마스터.직원재직여부 = "Y"
        Else
            직원마스터.직원재직여부 = "N"
        End If
        직원마스터.직원퇴사일자 = dt직원퇴사일자.Value
        ' Combo items are read as label=code text, and the part after the first equals sign is
        ' stored. For example, "A=2" splits into {"A","2"} and keeps 2, and "A=2=3" also keeps 2.
        Dim strAuth As String = cb직원사용권한.Text
        Dim authParts() As String = strAuth.Split("="c)
        ' Text without an equals sign splits into one element, so UBound is 0 and the code 9 is
        ' stored instead.
        If UBound(authParts) >= 1 Then
            직원마스터.직원사용권한 = authParts(1)
        Else
            직원마스터.직원사용권한 = "9"
        End If

        직원마스터.직원주민번호 = Trim(checknull(ed직원주민번호.Text, "S"))
        직원마스터.직원생일 = dt직원생일.Value
        직원마스터.직원전화번호 = Trim(checknull(ed직원전화번호.Text, "S"))
        직원마스터.직원긴급연락처 = Trim(checknull(ed직원긴급연락처.Text, "S"))
        직원마스터.직원우편번호 = Trim(checknull(ed직원우편번호.Text, "S"))
        직원마스터.직원주소 = Trim(checknull(ed직원주소.Text, "S"))
        직원마스터.직원전자우편 = Trim(checknull(ed직원전자우편.Text, "S"))
        직원마스터.직원급여통장 = Trim(checknull(ed직원급여통장.Text, "S"))
        직원마스터.직원비고 = Trim(checknull(ed직원비고.Text, "S"))
        If chk폐기여부.Checked Then
            직원마스터.폐기여부 = "Y"
        Else
            직원마스터.폐기여부 = "N"
        End If

        ' The audit fields are read back from the form. record기록 later overwrites the modifier
        ' pair, and record추가 overwrites all four fields.
        With 직원마스터
            .등록일자 = dt등록일자.Value
            .등록자 = Trim(ed등록자.Text)
            .최종수정일자 = dt수정일자.Value
            .최종수정자 = Trim(ed수정자.Text)
        End With

    End Sub

    ''' <summary>
    ''' Fills the controls from the object and sets read-only and enabled states from whichever
    ''' toolbar mode (추가 or 수정) is currently checked. It runs before process수정 and process조회 change
    ''' the tool states, so it sees the mode that was active before them.
    ''' </summary>
    Private Sub setValueDialogItems(ByVal 직원마스터 As cls직원마스터)

        ed사용자아이디.Text = 직원마스터.사용자아이디
        ed사용자암호.Text = 직원마스터.사용자암호

        ' These flags start locked, and the buttons take their negation. In a mode that is neither
        ' add nor edit, btnAppend and btnWrite both end up disabled.
        Dim bReadOnly As Boolean = True
        Dim bAppendEnabled As Boolean = True
        Dim bUpdateEnabled As Boolean = True

        ' In add mode, the password becomes editable and btnAppend is enabled, while btnWrite
        ' stays disabled.
        If CType(ToolbarsManager.Tools("추가"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            bReadOnly = False
            bAppendEnabled = False
        ElseIf CType(ToolbarsManager.Tools("수정"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked Then
            ' In edit mode, the password and btnWrite unlock only for security level 1 or lower,
            ' for the employee's own account, or for the 관리자ID() operator. Otherwise both stay
            ' locked.
            If g_작업환경.작업자보안레벨 <= 1 Or g_작업환경.작업자아이디 = 직원마스터.사용자아이디 Or g_작업환경.작업자아이디 = 관리자ID() Then
                bReadOnly = False
                bUpdateEnabled = False
            End If
            ' 관리자ID는 데이터 수정 안됨
            If 직원마스터.사용자아이디 = 관리자ID() Then
                ' The 관리자ID() record keeps its user ID read-only in edit mode. Any other record's
                ' ID is editable.
                ed사용자아이디.ReadOnly = True
            Else
                ed사용자아이디.ReadOnly = False
            End If
        End If

        ed사용자암호.ReadOnly = bReadOnly
        btnAppend.Enabled = Not bAppendEnabled
        btnWrite.Enabled = Not bUpdateEnabled

        ed직원번호.Text = 직원마스터.직원번호
        ' The employee number is enabled only in add mode. In every other mode it is shown but
        ' cannot be typed in.
        ed직원번호.Enabled = False
        Dim btnAppendTool As Infragistics.Win.UltraWinToolbars.StateButtonTool = ToolbarsManager.Tools("추가")
        If btnAppendTool.Checked Then
            ed직원번호.Enabled = True
        End If
        ed직원명.Text = 직원마스터.직원명
        ed직원직급.Text = 직원마스터.직원직급
        ed직원직책.Text = 직원마스터.직원직책
        ed직원부서.Text = 직원마스터.직원부서
        dt직원입사일자.Enabled = False
        ' Year 1 is DateTime's default value, meaning no date was stored. The picker then shows
        ' today and stays disabled.
        If 직원마스터.직원입사일자.Year <> 1 Then
            dt직원입사일자.Value = 직원마스터.직원입사일자
            dt직원입사일자.Enabled = True
        Else
            dt직원입사일자.Value = Date.Now
        End If

        dt직원퇴사일자.Enabled = False
        ' For someone still employed, the leave-date picker shows today and stays disabled.
        ' Otherwise the stored leave date is shown and enabled, unless it is the default.
        If 직원마스터.직원재직여부.ToUpper = "Y" Then
            chk직원재직여부.Checked = True
            dt직원퇴사일자.Value = DateTime.Now
        Else
            chk직원재직여부.Checked = False
            If 직원마스터.직원퇴사일자.Year <> 1 Then
                dt직원퇴사일자.Value = 직원마스터.직원퇴사일자
                dt직원퇴사일자.Enabled = True
            Else
                dt직원퇴사일자.Value = Date.Now
            End If
        End If

        Dim j As Int32
        ' Selects each item in turn until the code after "=" equals the stored permission, so
        ' SelectedIndex ends on the match.
        For j = 0 To cb직원사용권한.Items.Count - 1
            cb직원사용권한.SelectedIndex = j
            Dim strAuth As String = cb직원사용권한.Text
            Dim authParts() As String = strAuth.Split("="c)
            If UBound(authParts) >= 1 Then
                If authParts(1) = 직원마스터.직원사용권한 Then
                    Exit For
                End If
            End If
        Next
        ' With no match, the loop leaves j at Items.Count and the first item is selected. For
        ' example, with 3 items and no match, j ends at 3.
        If j = cb직원사용권한.Items.Count Then
            cb직원사용권한.SelectedIndex = 0
        End If

        ed직원주민번호.Text = 직원마스터.직원주민번호
        dt직원생일.Enabled = False
        ' The birthday follows the same year-1 rule: an unset date shows today with the picker
        ' disabled.
        If 직원마스터.직원생일.Year <> 1 Then
            dt직원생일.Value = 직원마스터.직원생일
            dt직원생일.Enabled = True
        Else
            dt직원생일.Value = Date.Now
        End If
        ed직원전화번호.Text = 직원마스터.직원전화번호
        ed직원긴급연락처.Text = 직원마스터.직원긴급연락처
        ed직원우편번호.Text = 직원마스터.직원우편번호
        ed직원주소.Text = 직원마스터.직원주소
        ed직원전자우편.Text = 직원마스터.직원전자우편
        ed직원급여통장.Text = 직원마스터.직원급여통장
        ed직원비고.Text = 직원마스터.직원비고
        chk폐기여부.Enabled = False
        ' Only the 관리자ID() operator can change the discard checkbox.
        If g_작업환경.작업자아이디 = 관리자ID() Then
            chk폐기여부.Enabled = True
        End If
        If 직원마스터.폐기여부.ToUpper = "Y" Then
            chk폐기여부.Checked = True
        Else
            chk폐기여부.Checked = False
        End If
        With 직원마스터
            ed등록자.Text = .등록자
            ' An unset registration date displays as today. The modified date also shows today
            ' when there is no modifier name.
            If .등록일자.Year <> 1 Then
                dt등록일자.Value = .등록일자
            Else
                dt등록일자.Value = Date.Now
            End If
            ed수정자.Text = .최종수정자
            If .최종수정자 <> "" And .최종수정일자.Year <> 1 Then
                dt수정일자.Value = .최종수정일자
            Else
                dt수정일자.Value = Date.Now
            End If
        End With
    End Sub

    '스프레드시트 조작--------------------------------------------------------------------
    Private Sub appendRowSpread직원마스터(ByVal 직원마스터 As cls직원마스터)
        ' Appends a row after the last one and makes it active. updateRowSpread직원마스터 then fills
        ' it, because that method writes to the active row.
        Dim intRow As Integer
        intRow = spread직원마스터.ActiveSheet.RowCount
        spread직원마스터.ActiveSheet.Rows.Add(intRow, 1)
        spread직원마스터.ActiveSheet.ActiveRowIndex = intRow
        updateRowSpread직원마스터(직원마스터)
    End Sub

    ''' <summary>
    ''' Writes columns 0 through COL_ID of the active row from the object. The case numbers are
    ''' fixed column positions and must stay aligned with strFieldArray and the COL_ constants set
    ''' in New.
    ''' </summary>
    Private Sub updateRowSpread직원마스터(ByVal 직원마스터 As cls직원마스터)
        Dim j As Int32, strTemp As String
        Dim irow As Integer
        ' On an empty sheet, a first row is inserted and written. Otherwise the active row is
        ' overwritten in place.
        If spread직원마스터.ActiveSheet.RowCount <= 0 Then
            irow = 0
            spread직원마스터.ActiveSheet.Rows.Add(irow, 1)
        Else
            irow = spread직원마스터.ActiveSheet.ActiveRowIndex
        End If
        ' strTemp is not reset between columns, so a column number without a case would receive
        ' the previous column's text.
        For j = 0 To COL_ID
            Select Case j
                Case 0
                    strTemp = 직원마스터.사용자아이디
                Case 1
                    strTemp = 직원마스터.사용자암호
                Case 2
                    strTemp = 직원마스터.직원번호
                Case 3
                    strTemp = 직원마스터.직원명
                Case 4
                    strTemp = 직원마스터.직원직급
                Case 5
                    strTemp = 직원마스터.직원직책
                Case 6
                    strTemp = 직원마스터.직원부서
                Case 7
                    ' Format "u" gives yyyy-MM-dd HH:mm:ss followed by Z without converting the
                    ' time zone. Removing Z leaves local time in that pattern.
                    strTemp = 직원마스터.직원입사일자.ToString("u").Replace("Z", "")
                Case 8
                    strTemp = 직원마스터.직원재직여부
                Case 9
                    ' Employed staff get an empty leave-date cell instead of a default date.
                    If 직원마스터.직원재직여부.ToUpper = "Y" Then
                        strTemp = ""
                    Else
                        strTemp = 직원마스터.직원퇴사일자.ToString("u").Replace("Z", "")
                    End If
                Case 10
                    strTemp = 직원마스터.직원사용권한
                Case 11
                    strTemp = 직원마스터.직원주민번호
                Case 12
                    strTemp = 직원마스터.직원생일.ToString("u").Replace("Z", "")
                Case 13
                    strTemp = 직원마스터.직원전화번호
                Case 14
                    strTemp = 직원마스터.직원긴급연락처
                Case 15
                    strTemp = 직원마스터.직원우편번호
                Case 16
                    strTemp = 직원마스터.직원주소
                Case 17
                    strTemp = 직원마스터.직원전자우편
                Case 18
                    strTemp = 직원마스터.직원급여통장
                Case 19
                    strTemp = 직원마스터.직원비고
                Case 20
                    strTemp = 직원마스터.폐기여부
                Case 21
                    strTemp = 직원마스터.등록일자.ToString("u").Replace("Z", "") ' "yyyy-mm-dd hh:nn:ss"
                Case 22
                    strTemp = 직원마스터.등록자
                Case 23
                    strTemp = 직원마스터.최종수정일자.ToString("u").Replace("Z", "")
                Case 24
                    strTemp = 직원마스터.최종수정자
                Case 25
                    strTemp = CStr(직원마스터.ID)
            End Select
            spread직원마스터.ActiveSheet.Cells(irow, j).Text = strTemp
        Next
    End Sub

    ''' <summary>
    ''' Removes only the active row. Errors are shown through disErrMsg and not rethrown, so
    ''' process삭제 continues normally.
    ''' </summary>
    Private Sub deleteRowSpread직원마스터()
        Dim irow As Integer
        Try
            If spread직원마스터.ActiveSheet.RowCount <= 0 Then Exit Sub
            irow = spread직원마스터.ActiveSheet.ActiveRowIndex
            spread직원마스터.ActiveSheet.Rows.Remove(irow, 1)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Saves an edit. It reads the form into m_직원마스터, requires 직원번호 and 직원명, and stamps the
    ''' modifier. It then writes inside a transaction and refreshes the active grid row once the
    ''' write returns True.
    ''' </summary>
    Private Sub record기록()
        Dim bTransactionBegin As Boolean = False
        Dim bTransactionOk As Boolean = False

        Try
            getValueDialogItems(m_직원마스터)
            '데이터 검증
            If m_직원마스터.직원번호 = "" Then
                ' A missing number stops the save before any transaction starts, and focus returns
                ' to the field.
                MsgBox("직원번호가 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원번호.Focus()
                Exit Sub
            End If
            If m_직원마스터.직원명 = "" Then
                MsgBox("직원명이 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원명.Focus()
                Exit Sub
            End If

            ' The modifier date and name always become now and the current operator, replacing
            ' whatever the form held.
            With m_직원마스터
                .최종수정일자 = DateTime.Now
                .최종수정자 = g_작업환경.작업자아이디
            End With
            ' m_bDoEvents stays False during the database work and is set back to True after the
            ' Try, on both success and failure.
            m_bDoEvents = False
            beginTrans()
            bTransactionBegin = True
            ' If the write returns False, the commit is skipped and the check after the Try rolls
            ' back.
            If m_직원마스터.write직원마스터레코드(m_직원마스터, DbManager.cls기록종류.갱신) = True Then
                bTransactionOk = commitTrans()
                '스프레드 처리 추가
                updateRowSpread직원마스터(m_직원마스터)
            End If
        Catch ex As Exception
            ' bTransactionBegin is cleared after the rollback, so the check after the Try does not
            ' roll back a second time.
            If bTransactionBegin Then rollbackTrans()
            bTransactionBegin = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Covers the case with no exception where the write returned False or commitTrans returned
        ' False.
        If bTransactionBegin And Not bTransactionOk Then rollbackTrans()
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Adds a record. Like record기록, it validates and writes in a transaction, but it stamps the
    ''' creator and modifier with the same moment, passes "추가", appends a grid row, resets the form,
    ''' and proposes the next number.
    ''' </summary>
    Private Sub record추가()
        Dim bTransactionBegin As Boolean = False
        Dim bTransactionOk As Boolean = False

        Try
            getValueDialogItems(m_직원마스터)
            '데이터 검증
            If m_직원마스터.직원번호 = "" Then
                MsgBox("직원번호가 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원번호.Focus()
                Exit Sub
            End If
            If m_직원마스터.직원명 = "" Then
                MsgBox("직원명이 입력되지 않았습니다", MsgBoxStyle.Information)
                ed직원명.Focus()
                Exit Sub
            End If

            With m_직원마스터
                .등록일자 = DateTime.Now
                .등록자 = g_작업환경.작업자아이디
                ' On a new record, the modified pair starts equal to the registered pair.
                .최종수정일자 = .등록일자
                .최종수정자 = .등록자
            End With
            m_bDoEvents = False
            beginTrans()
            bTransactionBegin = True
            If m_직원마스터.write직원마스터레코드(m_직원마스터, "추가") = True Then
                bTransactionOk = commitTrans()
                '스프레드 처리 추가
                appendRowSpread직원마스터(m_직원마스터)
                '다이어로그 항목 초기화
                initDialogItems()
                ' After the reset, a new number is generated so the next entry can start at once.
                get다음신규직원번호()
                ed사용자아이디.Focus()
            End If
        Catch ex As Exception
            If bTransactionBegin Then rollbackTrans()
            bTransactionBegin = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bTransactionBegin And Not bTransactionOk Then rollbackTrans()
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Builds a number from a year letter, a month letter, and getMaxID직원마스터 formatted as "000".
    ''' For example, 29 years past 1995 gives (29 mod 26)+65 = 68, which is D, and month 7 gives G.
    ''' A value of 42 then yields DG042, while values above 999 simply give more digits.
    ''' </summary>
    Private Function get신규직원번호() As String
        Dim strNewID As String
        Dim strA As String
        Dim strB As String
        strNewID = Format(m_직원마스터.getMaxID직원마스터(), "000")
        ' The year letter repeats every 26 years counting from 1995.
        strA = Chr((DateTime.Now.Year - 1995) Mod 26 + 65)
        Dim d As DateTime = DateTime.Now
        ' Months 1 to 12 map to the letters A to L.
        strB = Chr(d.Month + 64)
        get신규직원번호 = strA & strB & strNewID
    End Function

    Private Sub get다음신규직원번호()
        ' Called after a successful add and whenever add mode starts.
        ed직원번호.Text = get신규직원번호()
    End Sub

    '메뉴및 툴바 처리------------------------------------------------------------------
    Private Sub process추가(ByVal bVal As Boolean)
        Try
            ' The mode switch is ignored while the 추가 tool is disabled.
            If ToolbarsManager.Tools("추가").SharedProps.Enabled = False Then Exit Sub
            '"추가"
            Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool
            btn = ToolbarsManager.Tools("추가")
            ' Only 추가 is checked in the toolbar and menu. btnAppend is enabled, so processF12 will
            ' call record추가.
            btn.Checked = bVal
            btn = ToolbarsManager.Tools("수정")
            btn.Checked = False
            btn = ToolbarsManager.Tools("조회")
            btn.Checked = False

            pm조회.Checked = False
            pm추가.Checked = bVal
            pm수정.Checked = False
            pnlInputItem.Visible = bVal
            btnAppend.Enabled = True
            btnWrite.Enabled = False
            ' User ID, password and employment flag are editable only while bVal is True.
            ed사용자아이디.Enabled = bVal
            ed사용자암호.Enabled = bVal
            chk직원재직여부.Enabled = bVal
            cb직원사용권한.Enabled = False
            ' Only operators at security level 1 or lower may choose a permission.
            If g_작업환경.작업자보안레벨 <= 1 Then
                cb직원사용권한.Enabled = True
            End If
            ' The dialog resets and a new number is proposed even when bVal is False.
            initDialogItems()
            get다음신규직원번호()
            ed사용자아이디.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the active grid row into m_직원마스터 and the form, and refuses the 관리자ID() record to any
    ''' other operator. It then checks 수정 and enables btnWrite, so processF12 calls record기록.
    ''' </summary>
    Private Sub process수정(ByVal bVal As Boolean)
        Dim irow As Integer
        Try
            If ToolbarsManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub
            '"수정"
            '선택된 자료가 없으면 리턴
            If spread직원마스터.ActiveSheet.RowCount <= 0 Then Exit Sub

            irow = spread직원마스터.ActiveSheet.ActiveRowIndex

            ' The row is shown before the 관리자ID() check, so the form already displays that record
            ' even when editing is then refused.
            getValueSpread직원마스터(irow)
            setValueDialogItems(m_직원마스터)

            ' 관리자ID는 데이터 수정 안됨
            If m_직원마스터.사용자아이디 <> "" Then
                ' Both IDs are lowercased before they are compared with 관리자ID().
                If m_직원마스터.사용자아이디.ToLower = 관리자ID() Then
                    If g_작업환경.작업자아이디.ToLower <> 관리자ID() Then
                        MsgBox("수정할 수 없습니다", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                End If
            End If

            Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool
            btn = ToolbarsManager.Tools("추가")
            btn.Checked = False
            btn = ToolbarsManager.Tools("수정")
            btn.Checked = bVal
            btn = ToolbarsManager.Tools("조회")
            btn.Checked = False

            pm조회.Checked = False
            pm추가.Checked = False
            pm수정.Checked = bVal
            pnlInputItem.Visible = bVal
            ' These button states override the ones setValueDialogItems just set.
            btnAppend.Enabled = False
            btnWrite.Enabled = True

            ed사용자아이디.Enabled = False
            ed사용자암호.Enabled = False

            ' Only the 관리자ID() operator may change the user ID and password in edit mode.
            If g_작업환경.작업자아이디 = 관리자ID() Then
                ed사용자아이디.Enabled = True
                ed사용자암호.Enabled = True
            End If

            cb직원사용권한.Enabled = False
            If g_작업환경.작업자보안레벨 <= 1 Then
                cb직원사용권한.Enabled = True
            End If

            ed직원명.Focus()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Switches to view mode. It shows the active row if there is one, checks only 조회, and disables
    ''' both save buttons, so processF12 reports that no mode is active.
    ''' </summary>
    Private Sub process조회(ByVal bVal As Boolean)
        Dim irow As Integer
        Try
            If ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub
            '"조회"
            If spread직원마스터.ActiveSheet.RowCount > 0 Then
                irow = spread직원마스터.ActiveSheet.ActiveRowIndex
                getValueSpread직원마스터(irow)
                setValueDialogItems(m_직원마스터)
            End If

            Dim btn As Infragistics.Win.UltraWinToolbars.StateButtonTool
            btn = ToolbarsManager.Tools("추가")
            btn.Checked = False
            btn = ToolbarsManager.Tools("수정")
            btn.Checked = False
            btn = ToolbarsManager.Tools("조회")
            btn.Checked = bVal
            pm조회.Checked = bVal
            pm추가.Checked = False
            pm수정.Checked = False
            pnlInputItem.Visible = bVal
            btnAppend.Enabled = False
            btnWrite.Enabled = False
            ed사용자아이디.Enabled = False
            ed사용자암호.Enabled = False
            cb직원사용권한.Enabled = False

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms with the user, then calls update직원마스터폐기 with the active row's number and True, and
    ''' finally removes that row from the grid.
    ''' </summary>
    Private Sub process삭제()
        Dim irow As Integer
        Dim strTemp As String
        Try
            If ToolbarsManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub
            If spread직원마스터.ActiveSheet.Rows.Count <= 0 Then Exit Sub
            ' The 관리자ID() check reads the record held in m_직원마스터, while the number passed on is
            ' taken from the active grid row below.
            If m_직원마스터.사용자아이디 <> "" Then
                If m_직원마스터.사용자아이디.ToLower = 관리자ID() Then
                    MsgBox("폐기할 수 없습니다", MsgBoxStyle.Information)
                    Exit Sub
                End If
            End If
            If MsgBox("정말로 폐기 하겠습니까?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            irow = spread직원마스터.ActiveSheet.ActiveRowIndex
            ' Column 2 holds 직원번호, matching case 2 in updateRowSpread직원마스터.
            strTemp = Trim(spread직원마스터.ActiveSheet.Cells(irow, 2).Text)
            '코드값이 없으면 리턴
            If strTemp = "" Then
                MsgBox("직원번호 값이 없습니다.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ' If this call throws, the Catch reports the error and the grid row stays in place.
            m_직원마스터.update직원마스터폐기(strTemp, True)
            deleteRowSpread직원마스터()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Picks the save path from the button states the mode methods set. An enabled btnAppend means
    ''' add, otherwise an enabled btnWrite means edit, and view mode has both disabled.
    ''' </summary>
    Private Sub processF12()
        Try
            If btnAppend.Enabled = True Then
                record추가()
            ElseIf btnWrite.Enabled = True Then
                record기록()
            Else
                MsgBox("추가 또는 수정모드가 아닙니다.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    '엑셀관련---------------------------------------------------------------------
    Private Sub process엑셀파일로저장()
        Try
            If ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If
            ' Without a valid licence key the method throws, and the Catch shows the message
            ' through disErrMsg. An empty key and a wrong key get different texts.
            If g_작업환경.환경설정.valid인증키(g_작업환경) <> True Then
                Dim strErrMsg As String
                If g_작업환경.인증키 = "" Then
                    strErrMsg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & _
                                          "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    strErrMsg = "잘못된 인증키입니다." & vbNewLine & _
                                "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(strErrMsg)
            End If

            Dim str파일명 As String
            ' The name combines the output folder, the screen ID, and today's date as yyyy-MM-dd,
            ' so exports made on the same day share one file name.
            str파일명 = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & DateTime.Now.ToString("yyyy-MM-dd") & ".xls"
            ' Only custom column headers are written along with the data.
            spread직원마스터.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)
        Catch ex As Exception
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

    ' <summary>
    ' 인쇄
    ' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        ' Converts millimetres to print units through cls작업환경.mm2punit. CInt rounds halves to the
        ' nearest even integer.
        mm2unit = CInt(cls작업환경.mm2punit(CSng(mm)))
    End Function

End Class
