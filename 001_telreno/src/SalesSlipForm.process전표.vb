' Code for the slip list screen: it restores and saves the window's position, size and option
' checkboxes, applies the shared colour scheme, and copies the current slip into the detail
' controls. It also sends add, edit and view requests to one of two voucher dialogs, chosen by
' slip kind. The shared state is m_전표, the slip loaded from the active list row by
' getValuespread전표리스트. Edit, view, discard and property display all act on that slip, so each must
' run after a row has been loaded. Searches reload the list, pick a row, load its slip, and then
' refill the detail controls and the product list.
Imports DbManager
Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the saved window bounds and tooltip flag from keys prefixed "2100-". Each bound is
    ''' passed through cls공통.checknull with "N" before being stored in an Integer, then clamped to a
    ''' usable range.
    ''' </summary>
    Private Sub getConfig()
        Dim f_Left As Integer
        Dim f_Top As Integer
        Dim f_Width As Integer
        Dim f_Height As Integer
        Dim str설정값 As String

        f_Left = cls공통.checknull(cls환경설정.getConfigString만상폴더("2100-Left", ""), "N")
        f_Top = cls공통.checknull(cls환경설정.getConfigString만상폴더("2100-Top", ""), "N")
        f_Width = cls공통.checknull(cls환경설정.getConfigString만상폴더("2100-Width", ""), "N")
        f_Height = cls공통.checknull(cls환경설정.getConfigString만상폴더("2100-Height", ""), "N")

        ' Left values outside 0 to 1000 fall back to 0. For example, a saved Left of 1200 opens
        ' the form at 0. Top is limited in the same way, to 0 to 740.
        If f_Left < 0 Or f_Left > 1000 Then
            f_Left = 0
        End If

        If f_Top < 0 Or f_Top > 740 Then
            f_Top = 0
        End If

        ' If either dimension is under 200, both are replaced by 990 by 680. A saved 150 by 500
        ' therefore becomes 990 by 680, not 990 by 500.
        If f_Width < 200 Or f_Height < 200 Then
            f_Width = 990
            f_Height = 680
        End If

        Me.Left = f_Left
        Me.Top = f_Top
        Me.Width = f_Width
        Me.Height = f_Height

        str설정값 = cls환경설정.getConfigString만상폴더("2100-툴팁표시", "")
        ' With no stored value, the checkbox keeps its current state. The Boolean goes through a
        ' String and back by VB's implicit conversion.
        If str설정값 = "" Then str설정값 = chkToolTip.Checked
        chkToolTip.Checked = str설정값
    End Sub

    ''' <summary>
    ''' Bounds are saved only in the Normal state, so a maximized or minimized window's coordinates
    ''' never replace the last normal size.
    ''' </summary>
    Private Sub setConfig()
        If Me.WindowState = FormWindowState.Normal Then
            Call cls환경설정.setConfigString만상폴더("2100-Left", Me.Left, "")
            Call cls환경설정.setConfigString만상폴더("2100-Top", Me.Top, "")
            Call cls환경설정.setConfigString만상폴더("2100-Width", Me.Width, "")
            Call cls환경설정.setConfigString만상폴더("2100-Height", Me.Height, "")
        End If

        ' These three options use "2100" as the third argument instead of a "2100-" key prefix.
        ' getConfig does not read them back.
        Call cls환경설정.setConfigString만상폴더("세액표시", chk세액.Checked, "2100")
        Call cls환경설정.setConfigString만상폴더("운반비표시", chk운반비.Checked, "2100")
        Call cls환경설정.setConfigString만상폴더("매출손익표시", chk매출손익.Checked, "2100")
        Call cls환경설정.setConfigString만상폴더("2100-툴팁표시", chkToolTip.Checked, "")
    End Sub

    ''' <summary>
    ''' Applies the colours from g_작업환경 to the form, both search panels, and the headers and corner
    ''' of both spreads.
    ''' </summary>
    Private Sub set배경색상()
        Me.BackColor = g_작업환경.윈도우_배경색상
        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        pnl고급검색.BackColor = g_작업환경.검색조건_배경색상

        With Me.spread전표리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

        With Me.spread상품리스트.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = Color.White
        End With

    End Sub

    ''' <summary>
    ''' getConfig runs first so the saved bounds are in place before authority, tooltips and colours
    ''' are applied. The staff combo is cleared and given a blank first entry ahead of the names
    ''' added by load직원목록.
    ''' </summary>
    Private Sub initFirst()
        getConfig()

        Me.Text = SCR_ID
        Call setAuthority()
        Call setToolTips()
        Call set배경색상()
        Me.cb영업담당자.Items.Clear()
        Me.cb영업담당자.Items.Add("")
        Call cls직원마스터.load직원목록(SCR_ID, Me.cb영업담당자)
    End Sub

    ''' <summary>
    ''' Always returns True. An exception from any init step reaches the caller instead of producing
    ''' False.
    ''' </summary>
    Public Function initForms() As Boolean
        initForms = True
        Call initFirst()
        Call initspread전표리스트()
        Call initDialogItems()
    End Function

    ''' <summary>
    ''' Fills every detail control from the given slip. Customer, account and card text are built as
    ''' "="-joined parts, for example name=code. Amounts go through format_internal.
    ''' </summary>
    Public Sub setValueDialogItems(ByVal 전표 As cls전표)
        Me.ed전표번호.Text = 전표.전표번호
        Me.ucb전표종류.Text = 전표.전표종류명
        Me.ucb전표종류.Value = 전표.전표종류

        Me.cb거래처.Text = 전표.거래처명 & "=" & 전표.거래처코드
        Me.ed계정과목.Text = 전표.계정명
        Me.ed적요.Text = 전표.적요
        Me.ed비고.Text = 전표.비고
        Me.ed고객담당자.Text = 전표.고객담당자
        Me.ed공급가액.Text = cls작업환경.format_internal(전표.공급가액)
        Me.ed부가세.Text = cls작업환경.format_internal(전표.부가세)
        Me.ed부가세율.Text = cls작업환경.format_internal(전표.부가세율)
        Me.ed합계금액.Text = cls작업환경.format_internal(전표.합계금액)
        Me.ed운반비.Text = cls작업환경.format_internal(전표.운반비)

        Me.ed외상금액.Text = cls작업환경.format_internal(전표.외상금액)
        Me.ed현금금액.Text = cls작업환경.format_internal(전표.현금금액)
        Me.ed은행금액.Text = cls작업환경.format_internal(전표.은행금액)


        ' The account is shown only when there is both an account number and a nonzero bank
        ' amount. Otherwise the field is cleared, so a stale account never remains.
        If 전표.계좌번호 <> "" And 전표.은행금액 <> 0 Then
            Me.ed계좌번호.Text = 전표.계좌번호 & "=" & 전표.계좌명 & "=" & 전표.은행명
        Else
            Me.ed계좌번호.Text = ""
        End If

        Me.ed카드금액.Text = cls작업환경.format_internal(전표.카드금액)
        ' Both radio buttons are cleared first, so neither stays checked from the previously shown
        ' slip.
        Me.rb거래.Checked = False
        Me.rb입출.Checked = False

        ' For a 거래 card slip, the card shows only with a card number and a nonzero card amount.
        ' For 입출금, a card number alone is enough, even when the amount is zero. In every other
        ' case the card and fee fields are blanked.
        If (전표.카드거래종류 = cls카드거래종류.거래 And 전표.카드번호 <> "" And 전표.카드금액 <> 0) _
        Or (전표.카드거래종류 = cls카드거래종류.입출금 And 전표.카드번호 <> "") Then
            Me.ed카드번호.Text = 전표.카드구분 & "=" & 전표.카드번호 & "=" & 전표.카드명 & "=" & 전표.카드은행명

            If 전표.카드거래종류 = cls카드거래종류.거래 Then
                Me.rb거래.Checked = True
            Else
                Me.rb입출.Checked = True
            End If

            Me.ed카드수수료.Text = cls작업환경.format_internal(전표.카드수수료)
            Me.ed카드수수료율.Text = 전표.카드수수료율

        Else
            Me.ed카드번호.Text = ""
            Me.ed카드수수료.Text = ""
            Me.ed카드수수료율.Text = ""
        End If

        Me.ed어음금액.Text = cls작업환경.format_internal(전표.어음금액)
        Me.ed어음번호.Text = 전표.어음번호

        ' The before-edit slip command is disabled by default and enabled only when the slip has a
        ' nonzero 이전전표번호.
        pm수정전전표조회.Enabled = False
        ToolbarManager.Tools("수정전전표").SharedProps.Enabled = False
        If 전표.이전전표번호 <> 0 Then
            pm수정전전표조회.Enabled = True
            ToolbarManager.Tools("수정전전표").SharedProps.Enabled = True
        End If

        ' The popup discard item is always re-enabled, while the toolbar discard follows 폐기
        ' permission. A slip already discarded disables both, whatever the permission.
        pm전표폐기.Enabled = True
        If m_사용권한.have폐기권한 Then
            ToolbarManager.Tools("폐기").SharedProps.Enabled = True
        Else
            ToolbarManager.Tools("폐기").SharedProps.Enabled = False
        End If
        chk폐기여부.Checked = False
        If 전표.폐기여부 = "Y" Then
            pm전표폐기.Enabled = False
            ToolbarManager.Tools("폐기").SharedProps.Enabled = False
            chk폐기여부.Checked = True
        End If

        '2101이 visible이면 값을 설정해준다.
        If (Not Dialog.Dialog2101 Is Nothing) Then
            If Dialog.Dialog2101.Visible Then Call process속성조회()
        End If


        ' The branch tests the kind of m_전표, while the amounts come from the 전표 argument. For
        ' example, supply 100000 minus cost 80000 gives 20000, shown in red; a negative result is
        ' blue and zero uses the form colour.
        Select Case m_전표.전표종류
            Case cls전표종류.매출, cls전표종류.AS선출고
                Dim n매출손익 As Double
                n매출손익 = (전표.공급가액 - 전표.매출원가)
                Me.ed매출손익.Text = cls작업환경.format_internal(n매출손익)
                If n매출손익 > 0 Then
                    Me.ed매출손익.ForeColor = Color.Red
                ElseIf n매출손익 < 0 Then
                    Me.ed매출손익.ForeColor = Color.Blue
                Else
                    Me.ed매출손익.ForeColor = Me.ForeColor
                End If
                Me.ed매출손익2.Text = ""
                Me.ed매출손익3.Text = ""
            Case Else
                Me.ed매출손익.Text = ""
                Me.ed매출손익2.Text = ""
                Me.ed매출손익3.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Records the slip kind as the last one worked on and updates the work status, then opens a
    ''' new voucher dialog. Cash slips get the 2110 dialog, and purchase, sales, consignment, demo
    ''' and stock-adjustment slips get the 2120 dialog. Transfer and AS in/out/exchange kinds match
    ''' a case with no body, so nothing opens for them.
    ''' </summary>
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        Call cls환경설정.set최종작업전표종류(str전표종류)
        Call cls작업상태.update작업상태(SCR_ID, "[" & str전표종류 & "]전표 " & str작업종류)
        Select Case str전표종류
            '====> 입금전표, 출금전표
            Case cls전표종류.입금, cls전표종류.출금
                Dim dlg2110 As CashVoucherForm
                dlg2110 = New CashVoucherForm
                dlg2110.Text = "2110-입출금전표 " & str작업종류

                ' Add starts from the date picker's date with slip number 0. Edit and view pass
                ' the current slip's date and number.
                Select Case str작업종류
                    Case cls작업종류.추가
                        dlg2110.m_거래일자 = Me.dt거래일자.Value.Date
                        dlg2110.m_전표번호 = 0
                    Case Else
                        dlg2110.m_거래일자 = m_전표.거래일자
                        dlg2110.m_전표번호 = m_전표.전표번호
                End Select
                dlg2110.m_str전표종류 = str전표종류
                dlg2110.m_str작업종류 = str작업종류
                dlg2110.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg2110.Visible = False Then
                    dlg2110.Show()
                Else
                    dlg2110.BringToFront()
                    dlg2110.initForms()
                    dlg2110.Focus()
                End If
                dlg2110.Activate()
                ' The opened dialog is kept in m_dlg2110_last for later reference.
                m_dlg2110_last = dlg2110

                '====> 매입전표, 매출전표
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정
                Dim dlg2120 As SalesPurchaseVoucherForm
                dlg2120 = New SalesPurchaseVoucherForm
                With dlg2120
                    ' Centres the dialog horizontally on this form and puts its bottom edge level
                    ' with this form's bottom. For example, Top 100, Height 680 and a dialog
                    ' height of 500 give a dialog Top of 280.
                    .Left = Me.Left + (Me.Width - .Width) / 2
                    .Top = Me.Top + (Me.Height - .Height)
                End With

                dlg2120.Text = "2120-매입/매출전표 " & str작업종류

                Select Case str작업종류
                    Case cls작업종류.추가
                        dlg2120.m_거래일자 = Me.dt거래일자.Value.Date
                        dlg2120.m_전표번호 = 0
                    Case Else
                        dlg2120.m_거래일자 = m_전표.거래일자
                        dlg2120.m_전표번호 = m_전표.전표번호
                End Select
                dlg2120.m_str전표종류 = str전표종류
                dlg2120.m_str작업종류 = str작업종류
                dlg2120.m_strCallerID = cls공통.getScrId(SCR_ID)
                If dlg2120.Visible = False Then
                    dlg2120.Show()
                Else
                    dlg2120.BringToFront()
                    dlg2120.initForms()
                    dlg2120.Focus()
                End If
                dlg2120.Activate()
                m_dlg2120_last = dlg2120

                '====> 대체전표, AS입고전표, AS출고전표, AS교체거래
            Case cls전표종류.대체, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체
        End Select
    End Sub

    ''' <summary>
    ''' Edit is refused when the toolbar button is off, the list is empty or the slip is discarded.
    ''' A deposit slip created by card settlement (입금 with card kind 입출금) is refused too, with a
    ''' pointer to screen 2030.
    ''' </summary>
    Private Sub process수정()
        Try
            If ToolbarManager.Tools("수정").SharedProps.Enabled = False Then Exit Sub
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub
            If m_전표.폐기여부 = "Y" Then
                MsgBox("폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If m_전표.전표종류 = cls전표종류.입금 And m_전표.카드거래종류 = cls카드거래종류.입출금 Then
                MsgBox("카드매출대금 입금전표는 직접 수정이 불가합니다." & vbCrLf & vbCrLf & _
                    "이 전표를 수정하려면 [2030-카드매출일괄입금]을 사용하시기 바랍니다.", 48 + 0, "알림 메시지")
                Me.spread상품리스트.Focus()
                Exit Sub
            End If

            Call process전표(m_전표.전표종류, cls작업종류.수정)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the current slip in view mode through the same dialog routing as edit.
    ''' </summary>
    Private Sub process조회()
        Try
            If ToolbarManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            Call process전표(m_전표.전표종류, cls작업종류.조회)
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process옮김()
        MsgBox("지원되지 않는 기능입니다.")
    End Sub
    ''' <summary>
    ''' Deletes the invoice register rows for one slip in a separate transaction. A date with Year
    ''' 1, the Date default, or slip number 0 skips the work entirely.
    ''' </summary>
    Private Sub process세금계산서발행대장삭제(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer)
        Dim udtTrans As cls계산서발행대장 = New cls계산서발행대장
        Dim blnBeginTrans As Boolean = False
        Try
            If dt거래일자.Year = 1 Or n전표번호 = 0 Then Exit Try

            Call beginTrans()
            blnBeginTrans = True
            ' When the delete returns False, Exit Try leaves blnBeginTrans True, so the check
            ' after End Try rolls the transaction back. Commit happens only on success.
            If Not udtTrans.delete레코드BY전표번호(dt거래일자, n전표번호) Then
                Exit Try
            End If
            If blnBeginTrans Then commitTrans()
            blnBeginTrans = False
        Catch ex As Exception
            If blnBeginTrans Then rollbackTrans()
            blnBeginTrans = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex.ToString, 0)
        End Try
        If blnBeginTrans Then rollbackTrans()
        blnBeginTrans = False
    End Sub
    ''' <summary>
    ''' Reloads m_전표 from the active row first, so the discard check and delete act on the row the
    ''' user is on.
    ''' </summary>
    Private Sub process폐기()
        Try
            If ToolbarManager.Tools("폐기").SharedProps.Enabled = False Then Exit Sub
            If spread전표리스트.ActiveSheet.RowCount <= 0 Then Exit Sub

            Dim i As Integer = spread전표리스트.ActiveSheet.ActiveRowIndex
            getValuespread전표리스트(i)

            If m_전표.폐기여부 = "Y" Then
                MsgBox("이미 폐기된 자료입니다.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If MsgBox("전표를 폐기하면 폐기된 전표는 복원할 수 없습니다. 그러나 조회는 가능합니다." & vbCrLf & _
                    " 폐기하겠습니까?", 48 + 4) <> MsgBoxResult.Yes Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            ' Exit Try, not Exit Sub, is used after the wait cursor is set, so the line after End
            ' Try always restores the cursor.
            If Not m_전표.delete전표(SCR_ID) Then Exit Try

            Call spread전표리스트.ActiveSheet.RemoveRows(i, 1)

            ' Only purchase and sales slips also have their invoice register rows removed. That
            ' removal runs after the slip delete and in its own transaction.
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출
                    Call process세금계산서발행대장삭제(m_전표.거래일자, m_전표.전표번호)
            End Select
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Briefly points m_전표 at the before-edit slip's date, number and kind to open it in view mode.
    ''' It then copies the saved numbers back from udt전표, so the current slip is shown again
    ''' afterwards.
    ''' </summary>
    Private Sub process수정전전표조회()
        Dim udt전표 As cls전표 = New cls전표("")

        Try
            If ToolbarManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub

            '현재 전표번호를 임시저장
            Call m_전표.copy전표번호To(udt전표)

            '수정전 전표번호가 없으면 skip
            If m_전표.이전전표번호 = 0 Then Exit Sub

            '수정전 전표번호로 조회
            With m_전표
                .거래일자 = .이전거래일자
                .전표번호 = .이전전표번호
                .전표종류 = .이전전표종류
            End With
            Call process전표(m_전표.전표종류, cls작업종류.조회)

            '임시 전표번호
            Call udt전표.copy전표번호To(m_전표)

        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the property dialog if needed and copies the current slip's audit and link fields
    ''' into it. It shows the dialog only if it is hidden, then calls 속성표시 so the display reflects
    ''' the new values.
    ''' </summary>
    Private Sub process속성조회()
        Try
            If Dialog.EnsureDialog2101() = False Then Exit Sub
            With m_전표
                Dialog.Dialog2101.m_거래일자 = .거래일자
                Dialog.Dialog2101.m_전표번호 = .전표번호
                Dialog.Dialog2101.m_전표종류 = .전표종류
                Dialog.Dialog2101.m_거래처명 = .거래처명
                Dialog.Dialog2101.m_거래처코드 = .거래처코드
                Dialog.Dialog2101.m_등록일자 = .등록일자
                Dialog.Dialog2101.m_등록자 = .등록자
                Dialog.Dialog2101.m_수정일자 = .최종수정일자
                Dialog.Dialog2101.m_수정자 = .최종수정자
                Dialog.Dialog2101.m_이전거래일자 = .이전거래일자
                Dialog.Dialog2101.m_이전전표번호 = .이전전표번호
                Dialog.Dialog2101.m_이전전표종류 = .이전전표종류
                Dialog.Dialog2101.m_관련일자 = .관련일자
                Dialog.Dialog2101.m_관련전표번호 = .관련전표번호
                Dialog.Dialog2101.m_관련전표종류 = .관련전표종류
                Dialog.Dialog2101.m_폐기여부 = .폐기여부
                Dialog.Dialog2101.m_폐기일자 = .폐기일자
                Dialog.Dialog2101.m_폐기자 = .폐기자
                Dialog.Dialog2101.m_비고 = .비고
                Dialog.Dialog2101.m_적요 = .적요
                If Dialog.Dialog2101.Visible = False Then Dialog.Dialog2101.Show()
                Dialog.Dialog2101.속성표시()
            End With
        Catch ex As Exception
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub check검색어()
        Dim str검색어 As String

        str검색어 = Trim(Me.sed검색어.Text)

        If Not cls공통.한글문자포함(str검색어) Then
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when an exception occurs. It resets the screen-saver start time so a
    ''' search counts as activity.
    ''' </summary>
    Private Function process검색() As Boolean
        process검색 = True

        Dim f_n현재행 As Integer

        '-- 작업전 정보 저장
        f_n현재행 = Me.spread전표리스트.ActiveSheet.ActiveRowIndex

        '-- 작업시작
        Try
            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor

            '-- 검색어 체크
            Call check검색어()

            '-- 전표리스트 스프레드에 표시
            Call displaySpread전표리스트()


            With Me.spread전표리스트.ActiveSheet

                '-- 스프레드에 포커스 셋팅
                If .RowCount > 0 Then
                    Me.spread전표리스트.Focus()
                    ' The row selected before the search is kept only if it still exists after
                    ' reloading; otherwise the first row is chosen. That row's slip is loaded.
                    If f_n현재행 >= 0 And f_n현재행 < .RowCount Then
                        .ActiveRowIndex = f_n현재행
                    Else
                        .ActiveRowIndex = 0
                    End If
                    If getValuespread전표리스트(.ActiveRowIndex) Then setValueDialogItems(m_전표) : displaySpread상품리스트()
                End If

            End With
        Catch ex As Exception
            process검색 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default

    End Function

    Private Function process합계금액불일치검색() As Boolean
        process합계금액불일치검색 = True


        '-- 작업시작
        Try
            ' m_bDoEvents stays False for the whole load and is set back to True at the end, even
            ' after an error.
            m_bDoEvents = False

            Me.Cursor = Cursors.WaitCursor

            '-- 검색조건 얻기
            Call get검색조건()

            Me.lb전표개수.Text = ""

            '-- 전표리스트 스프레드에 표시
            process합계금액불일치검색 = m_전표.loadSpread합계금액불일치전표리스트(Me.spread전표리스트, _
                                                strFieldArray, 25, _
                                                m_검색조건, Me.schk폐기여부.Checked)

            ' The loader's result becomes the function result. The count label and row selection
            ' are updated only on success. The last row, not the previous one, becomes active, and
            ' its slip is shown.
            If process합계금액불일치검색 Then
                Me.lb전표개수.Text = m_검색조건.n전표개수
                If Me.spread전표리스트.ActiveSheet.RowCount > 0 Then
                    Dim f_n현재행 As Integer = Me.spread전표리스트.ActiveSheet.RowCount - 1
                    Me.spread전표리스트.ActiveSheet.ActiveRowIndex = f_n현재행

                    Call getValuespread전표리스트(f_n현재행)
                    Call setValueDialogItems(m_전표)

                    Call displaySpread상품리스트()
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            process합계금액불일치검색 = False
            Call disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        Me.Cursor = Cursors.Default

        m_bDoEvents = True
    End Function

    ''' <summary>
    ''' Returns True only when the product list has rows and column 7 is zero or less in every row.
    ''' An empty list gives False. For example, values -3 and 0 give True, while -3 and 2 give False
    ''' at the second row.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        With Me.spread상품리스트.ActiveSheet
            If .RowCount <= 0 Then Return False

            Dim i As Integer
            For i = 0 To .RowCount - 1

                If CDbl(cls공통.checknull(.Cells(i, 7).Text, "D")) > 0 Then Return False

            Next
        End With
        Return True
    End Function
End Class
