' Event handlers for the sales and purchase voucher form, driving three flows: closing with an
' unsaved-change check, keeping the amount fields consistent, and resolving the customer from the
' combo box. The shared flag m_bDoEvents gates almost every handler; code clears it before writing
' to controls so the resulting TextChanged or key events do nothing, then sets it again. m_전표
' holds the values currently on screen (refreshed by getDialogItems) and m_이전전표 holds the snapshot
' they are compared with. Picking a customer fills m_전표, adds a grid row if the grid is empty,
' moves focus to the grid and rebuilds the summary text through autoMake적요.
Imports System.Data.SqlClient
Imports System.Double
Imports FarPoint.Win.Spread.CellType

Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------
    '아래 두 변수는 외부에서 자동으로 저장한다.
    '----------------------------------------------------------------------------------------

    Private Function check수정된자료() As Boolean
        ' Calls getDialogItems first so m_전표 reflects the controls, then returns True if any
        ' listed header field differs from the m_이전전표 snapshot.
        Dim b수정된자료 As Boolean = False
        '-------------------------------------------------------
        getDialogItems()
        '신규추가의 경우 [전표종류], [거래일자]를 수정후에 확인한다.
        If m_str작업종류 = DbManager.cls작업종류.추가 Then
            ' In add mode the snapshot takes the current date and type, so a change to only those
            ' two fields never counts as a modification.
            With m_이전전표
                .거래일자 = m_전표.거래일자
                .전표종류 = m_전표.전표종류
            End With
        End If
        If m_이전전표.거래일자 <> m_전표.거래일자 Or _
           m_이전전표.전표종류 <> m_전표.전표종류 Or _
           m_이전전표.거래처코드 <> m_전표.거래처코드 Or _
           m_이전전표.공급가액 <> m_전표.공급가액 Or _
           m_이전전표.부가세 <> m_전표.부가세 Or _
           m_이전전표.합계금액 <> m_전표.합계금액 Or _
           m_이전전표.운반비 <> m_전표.운반비 Or _
           m_이전전표.외상금액 <> m_전표.외상금액 Or _
           m_이전전표.현금금액 <> m_전표.현금금액 Or _
           m_이전전표.은행금액 <> m_전표.은행금액 Or _
           m_이전전표.계좌번호 <> m_전표.계좌번호 Or _
           m_이전전표.카드금액 <> m_전표.카드금액 Or _
           m_이전전표.카드구분 <> m_전표.카드구분 Or _
           m_이전전표.카드번호 <> m_전표.카드번호 Or _
           m_이전전표.어음금액 <> m_전표.어음금액 Or _
           m_이전전표.어음번호 <> m_전표.어음번호 Or _
           m_이전전표.적요 <> m_전표.적요 Or _
           m_이전전표.비고 <> m_전표.비고 Or _
           m_이전전표.내부전달사항 <> m_전표.내부전달사항 Then
            b수정된자료 = True
        End If
        ' An empty summary overrides any detected difference, so a voucher without 적요 is reported
        ' as unmodified and closing does not prompt.
        If m_전표.적요 = "" Then b수정된자료 = False
        Return b수정된자료
    End Function
    Private Sub frm2120_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim b수정된자료 As Boolean

        Try
            ' Events stay off while the check and the message box run, and are turned back on in
            ' every exit path, including a cancelled close.
            m_bDoEvents = False
            '-------------------------------------------------------------------
            '작업종류가 [추가], [수정]인 경우: 자료변경 체크하기.
            '-------------------------------------------------------------------
            Select Case m_str작업종류
                Case DbManager.cls작업종류.추가, DbManager.cls작업종류.수정
                    b수정된자료 = check수정된자료()
                    ' The prompt appears only when the voucher was not saved and either a header
                    ' field or the item flag m_b품목수정됨 shows a change.
                    If Not m_b전표저장됨 And (b수정된자료 Or m_b품목수정됨) Then
                        If MsgBox("수정된 자료를 저장하지 않았습니다." + vbCrLf + vbCrLf + _
                                  "정말로 창을 닫으시겠습니까?", vbYesNo + vbExclamation) <> vbYes Then
                            ' Cancelling keeps the form open and skips the cleanup below, so the
                            ' config is not saved and the work status is left as it was.
                            e.Cancel = True
                            m_bDoEvents = True
                            Exit Sub
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
        ' This cleanup runs on every close that is not cancelled, including when the change check
        ' throws, because that exception is swallowed.
        m_bDoEvents = True
        saveConfig()
        cls작업상태.update작업상태(ScreenId, "")
        Dialog.dispose0093()
        ' The price dialog is closed only when that option is enabled and the dialog exists.
        If g_작업환경.매출단가선택화면_b사용여부 AndAlso (Not m_dlg단가 Is Nothing) Then m_dlg단가.Close()
        m_bClosing = True
    End Sub
    ''' <summary>
    ''' Moving the form repositions the price selection window through set단가윈도우위치 while that option
    ''' is on.
    ''' </summary>
    Private Sub frm2120_Move(sender As Object, e As System.EventArgs) Handles Me.Move
        If g_작업환경.매출단가선택화면_b사용여부 Then
            set단가윈도우위치()
        End If
    End Sub

    ''' <summary>
    ''' Resizing repositions the price window for the same reason as Move.
    ''' </summary>
    Private Sub frm2120_resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If g_작업환경.매출단가선택화면_b사용여부 Then
            set단가윈도우위치()
        End If
    End Sub
    ''' <summary>
    ''' When the form loses focus it is dimmed and its work status is cleared, and the price window
    ''' is dimmed with it.
    ''' </summary>
    Private Sub frm2120_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        Me.Opacity = 30
        Me.Refresh()
        cls작업상태.update작업상태(ScreenId, "")
        If g_작업환경.매출단가선택화면_b사용여부 Then
            If (Not m_dlg단가 Is Nothing) Then
                m_dlg단가.Opacity = 20
                m_dlg단가.Validate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mouse activity restarts the screen saver timer, as activation and total-amount edits also
    ''' do.
    ''' </summary>
    Private Sub frmMain_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        g_작업환경.화면보호기_시작시간 = Now()
    End Sub
    Private Sub frm2120_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        g_작업환경.화면보호기_시작시간 = Now()
        Try
            ' Focus placement runs only on the first activation. Later activations only restore
            ' opacity, work status and the price window.
            If m_bIsFirstTime Then
                Select Case m_str작업종류
                    Case DbManager.cls작업종류.수정
                        With spread매입매출장
                            .Focus()
                            .ActiveSheet.SetActiveCell(0, 10)
                            'Cell10번째 값을 더블클릭 했을때와 같은 효과를 줌.
                            Try
                                ' Starting and stopping an edit on row 0, column 10 with events
                                ' off fires the grid's edit handling without the form's handlers
                                ' reacting. Any failure there is ignored and the flag is still
                                ' restored.
                                m_bDoEvents = False
                                .StartCellEditing(Nothing, False)
                                .StopCellEditing()
                            Catch ex As Exception
                            End Try
                            m_bDoEvents = True
                        End With
                    Case DbManager.cls작업종류.조회
                        ed내부전달사항.Focus()
                    Case Else
                        ' In add mode the customer combo gets focus, with the IME set from the
                        ' Hangul setting, only when it is enabled and the grid has no rows.
                        ' Otherwise focus goes to the grid.
                        If cb거래처코드.Enabled Then
                            If spread매입매출장.ActiveSheet.RowCount > 0 Then
                                spread매입매출장.Focus()
                            Else
                                cb거래처코드.Focus()
                                If g_작업환경.b한글IME Then
                                    cb거래처코드.ImeMode = Windows.Forms.ImeMode.Hangul
                                Else
                                    cb거래처코드.ImeMode = Windows.Forms.ImeMode.Alpha
                                End If
                            End If
                        Else
                            spread매입매출장.Focus()
                        End If
                End Select
                m_bIsFirstTime = False
            End If
            Me.Opacity = 100
            cls작업상태.update작업상태(ScreenId, "")
            If g_작업환경.매출단가선택화면_b사용여부 Then
                m_dlg단가.Opacity = 100
                m_dlg단가.Validate()
                set단가윈도우위치()
            End If
        Catch ex As Exception
            ' Any error during activation sets m_b오류발생, shows the message and closes the form.
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
        ' dispose0093 runs after every activation, and Closing calls it too.
        Dialog.dispose0093()
    End Sub
    Private Sub frm2120_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not initForms() Then
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            ' With m_b자동저장 set, the voucher is saved and the form closed straight after loading,
            ' with no user input.
            If m_b자동저장 Then
                process저장후닫기(False)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        m_bDoEvents = True
    End Sub

    Private Sub btn저장후계속_Click(sender As System.Object, e As System.EventArgs) Handles btn저장후계속.Click
        ' Button clicks are ignored while events are suspended, for example during Load or while a
        ' handler is writing to the amount fields.
        If Not m_bDoEvents Then Exit Sub
        process저장후계속(False)
    End Sub

    Private Sub btn저장후닫기_Click(sender As System.Object, e As System.EventArgs) Handles btn저장후닫기.Click
        If Not m_bDoEvents Then Exit Sub
        process저장후닫기(False)
    End Sub

    Private Sub btn취소_Click(sender As System.Object, e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new supply amount recomputes VAT at 10% and the total. For example, 100000 gives a VAT of
    ''' 10000 and a total of 110000. Events are off while these are written so the VAT and total
    ''' handlers do not fire in turn.
    ''' </summary>
    Private Sub ed공급가액_TextChanged(sender As Object, e As System.EventArgs) Handles ed공급가액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub
            If Trim(ed공급가액.Text) = "" Then Exit Sub
            Dim n공급가액 As Double = CType(cls공통.checknull(ed공급가액.Text, "D"), Double)
            Dim n부가세 As Double = n공급가액 * 0.1
            Dim n합계금액 As Double = n공급가액 + n부가세
            m_bDoEvents = False
            ed부가세.Text = cls작업환경.format_internal(n부가세)
            ed합계금액.Text = cls작업환경.format_internal(n합계금액)
            calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' A manually edited VAT keeps the supply amount and only rewrites the total. For example,
    ''' 100000 plus 9000 gives 109000.
    ''' </summary>
    Private Sub ed부가세_TextChanged(sender As Object, e As System.EventArgs) Handles ed부가세.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub
            If Trim(ed공급가액.Text) = "" Or Trim(ed부가세.Text) = "" Then Exit Sub
            Dim n공급가액 As Double = CType(cls공통.checknull(ed공급가액.Text, "D"), Double)
            Dim n부가세 As Double = CType(cls공통.checknull(ed부가세.Text, "D"), Double)
            Dim n합계금액 As Double = n공급가액 + n부가세
            m_bDoEvents = False
            ed합계금액.Text = cls작업환경.format_internal(n합계금액)
            calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' A typed total becomes the supply amount (VAT is not recalculated, since the supply handler
    ''' is suppressed). One payment field then absorbs total plus freight minus the other payments.
    ''' </summary>
    Private Sub ed합계금액_TextChanged(sender As Object, e As System.EventArgs) Handles ed합계금액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub
            g_작업환경.화면보호기_시작시간 = Now()
            If Trim(ed합계금액.Text) = "" Then Exit Sub
            Dim n합계금액 As Double = CType(cls공통.checknull(ed합계금액.Text, "D"), Double)
            Dim n공급가액 As Double = n합계금액
            Dim n현금금액 As Double = CType(cls공통.checknull(ed현금금액.Text, "D"), Double)
            Dim n은행금액 As Double = CType(cls공통.checknull(ed은행금액.Text, "D"), Double)
            Dim n카드금액 As Double = CType(cls공통.checknull(ed카드금액.Text, "D"), Double)
            Dim n운반비 As Double
            ' A blank freight field leaves n운반비 at its Double default of 0.
            If Trim(ed운반비.Text) = "" Then
            Else
                n운반비 = CType(cls공통.checknull(ed운반비.Text, "D"), Double)
            End If
            m_bDoEvents = False
            ed공급가액.Text = cls작업환경.format_internal(n공급가액)
            ' Bank is chosen first, then card, then cash. Example: total 110000, freight 5000,
            ' cash 20000, bank 50000, card 0 gives bank 115000 - 20000 = 95000. If bank and card
            ' are both 0, cash becomes 115000.
            If n은행금액 <> 0 Then
                ed은행금액.Text = cls작업환경.format_internal(n합계금액 + n운반비 - (n현금금액 + n카드금액))
            ElseIf n카드금액 <> 0 Then
                ed카드금액.Text = cls작업환경.format_internal(n합계금액 + n운반비 - (n현금금액 + n은행금액))
            Else
                Dim n외상금액 As Double = n합계금액 + n운반비 - (n은행금액 + n카드금액)
                ed현금금액.Text = cls작업환경.format_internal(n합계금액 + n운반비)
            End If
            calc외상금액()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Selects each combo item in turn and splits its text on '=' to read the code in the second
    ''' part, stopping at the item whose code matches, which leaves it selected. Items with no '='
    ''' are skipped. The name and code are then stored in m_전표.
    ''' </summary>
    Private Sub updateCombo거래처코드(ByVal str거래처명 As String, ByVal str거래처코드 As String)

        Dim strMemberData As String()
        Dim idx As Integer
        Dim str거래처명코드 As String
        For idx = 0 To cb거래처코드.Items.Count - 1
            cb거래처코드.SelectedIndex = idx
            strMemberData = cb거래처코드.Text.Split(New Char() {"="})
            If UBound(strMemberData) < 1 Then
            Else
                If strMemberData(1) = str거래처코드 Then Exit For
            End If
        Next
        ' idx equals Count only when the loop ran without Exit For, and this includes an empty
        ' combo. A new "name=code" entry is then added and shown.
        If idx = cb거래처코드.Items.Count Then '못찾은경우
            str거래처명코드 = str거래처명 + "=" + str거래처코드
            cb거래처코드.Items.Add(str거래처명코드)
            cb거래처코드.Text = str거래처명코드
        End If
        m_전표.거래처코드 = str거래처코드
        m_전표.거래처명 = str거래처명
    End Sub

    ''' <summary>
    ''' The voucher type box shares the combo's shortcuts: Enter or PageDown moves to the customer
    ''' combo, Alt+1/Alt+2 open the history screens, F5 to F7 fill payment fields, F11/F12 save, and
    ''' Escape closes.
    ''' </summary>
    Private Sub ucb전표종류_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ucb전표종류.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter, Keys.PageDown
                    cb거래처코드.Focus()
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F5
                    process현금금액()
                Case Keys.F6
                    process은행금액()
                Case Keys.F7
                    process카드금액()
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the frm5120 customer search with the typed name. The customer category filter is set
    ''' from the voucher type: purchase and consignment-in types use 매입처, sales and consignment-out
    ''' types use 매출처, and any other type sends an empty filter.
    ''' </summary>
    Private Sub select거래처(ByRef str거래처명 As String, ByRef str거래처코드 As String)
        ' Cleared first so the caller sees an empty code when the dialog is closed without a
        ' selection.
        str거래처코드 = ""
        Dim dlg As New frm5120("")
        dlg.m_strCallerID = cls공통.getScrId(ScreenId)
        dlg.m_str전표종류 = m_str전표종류
        dlg.m_str거래처명 = str거래처명
        dlg.m_str거래처코드 = ""
        dlg.m_str거래처구분 = ""
        Select Case cls공통.checknull(ucb전표종류.Value, "S")
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                dlg.m_str거래처구분 = cls거래처구분.매입처
            Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                dlg.m_str거래처구분 = cls거래처구분.매출처
        End Select
        dlg.ShowDialog()
        If dlg.m_bSelected Then
            str거래처코드 = dlg.m_str거래처코드
            str거래처명 = dlg.m_str거래처명
            Dim o거래처마스터 As New cls거래처마스터(ScreenId)
            With o거래처마스터
                .거래처코드 = str거래처코드
                ' The master record supplies the manager, name and phones. If it cannot be read,
                ' the selected code and name are still returned, but m_전표 is not updated here.
                If .read레코드() Then
                    m_str고객담당자 = .고객담당자
                    cb영업담당자.Text = .고객담당자
                    m_전표.거래처코드 = .거래처코드
                    m_전표.거래처명 = .거래처명
                    m_전표.전화 = .전화
                    m_전표.긴급전화 = .긴급전화
                    set제목()
                    '-----------------------------------------------------------------------------------
                    '신규추가의 경우에만 부가세계산 옵션을 체크한다.
                    '-----------------------------------------------------------------------------------
                    If m_str작업종류 = DbManager.cls작업종류.추가 Then
                        ' Only in add mode the VAT option is set from the customer, and it is
                        ' forced on when the customer's invoice issuing flag is "Y".
                        set부가세계산여부()
                        If (Not chk부가세계산.Checked) AndAlso _
                            (.여신한도.계산서발행여부 = "Y") Then
                            chk부가세계산.Checked = True
                        End If
                    End If
                End If
            End With
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Enter saves the combo's colours in m_old배경 and m_old전경 before applying the cursor colours,
    ''' so that Leave can restore them.
    ''' </summary>
    Private Sub cb거래처코드_Enter(sender As Object, e As System.EventArgs) Handles cb거래처코드.Enter
        m_old배경 = cb거래처코드.BackColor
        m_old전경 = cb거래처코드.ForeColor
        cb거래처코드.BackColor = g_작업환경.커서_배경색상
        cb거래처코드.ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub cb거래처코드_leave(sender As Object, e As System.EventArgs) Handles cb거래처코드.Leave
        cb거래처코드.BackColor = m_old배경
        cb거래처코드.ForeColor = m_old전경
    End Sub

    Private Sub cb거래처코드_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cb거래처코드.KeyDown
        Dim str검색어 As String
        Dim str거래처코드 As String
        Dim age As Integer
        Try
            If Not m_bDoEvents Then Exit Sub
            Select Case e.KeyValue
                Case Keys.Enter
                    ' On Enter the text is resolved in order: a blank text is rejected unless the
                    ' type is 매출; then text containing "자체" becomes the in-house trade customer;
                    ' then "자소", or a blank text on a 매출 voucher, becomes the in-house consumption
                    ' customer. Anything else goes to the search dialog.
                    str검색어 = Trim(cb거래처코드.Text)
                    If str검색어 = "" And ucb전표종류.Value <> cls전표종류.매출 Then
                        '-----------------------------------------------------------------------------------------------------------
                        MsgBox("검색할 문자가 필요합니다." & vbCrLf & _
                            "찾고자 하는 거래처 정보 중 일부 단어만 입력하여 찾을 수 있습니다.", vbInformation)
                        Exit Sub
                    ElseIf InStr(str검색어, "자체") <> 0 Then
                        str거래처코드 = cls작업환경.자체거래_거래처코드
                        str검색어 = cls작업환경.자체거래_거래처명
                    ElseIf (InStr(str검색어, "자소") <> 0) Or (ucb전표종류.Value = cls전표종류.매출 And str검색어 = "") Then
                        '-----------------------------------------------------------------------------------------------------------
                        str거래처코드 = cls작업환경.자체소모_거래처코드
                        str검색어 = cls작업환경.자체소모_거래처명
                        '-----------------------------------------------------------------------------------------------------------
                        If ucb전표종류.Value <> cls전표종류.매출 Then
                            ' In-house consumption on a non-매출 voucher is allowed only after the
                            ' user confirms.
                            If MsgBox("전표종류가 '매출'인 경우에만 거래처에 '자체소모'를 사용할 수 있습니다." + vbCrLf + vbCrLf + _
                                   "'자체소모'를 사용하시겠습니까?", vbYesNo + vbExclamation) <> vbYes Then
                                Exit Sub
                            End If
                        End If
                        '-----------------------------------------------------------------------------------------------------------
                    Else
                        ' Only the part that getsplitvalue returns at index 0 is used as the
                        ' search term.
                        str검색어 = cls공통.getsplitvalue(str검색어, 0)
                        select거래처(str검색어, str거래처코드)
                        ' A cancelled search leaves the combo, m_전표 and the grid unchanged.
                        If str거래처코드 = "" Then Exit Sub
                    End If
                    '-----------------------------------------------------------------------------------
                    updateCombo거래처코드(str검색어, str거래처코드)
                    '-----------------------------------------------------------------------------------
                    setDialog외상잔액(str거래처코드)
                    ' The status label is cleared and then warns in red when the transaction date
                    ' is not today's date.
                    lb상태.Text = ""
                    lb상태.ForeColor = Control.DefaultForeColor
                    If dt거래일자.Value.Date <> Date.Now.Date Then
                        lb상태.Text = "거래일자와 시스템날짜가 상이합니다. 거래일자를 확인하여 주십시오."
                        lb상태.ForeColor = Color.Red
                    End If
                    '-----------------------------------------------------------------------------------------------------------
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                        spread매입매출장.ActiveSheet.Rows.Add(0, 1)
                        spread매입매출장.ActiveSheet.ActiveRowIndex = 0
                    End If
                    Me.SelectNextControl(spread매입매출장, True, False, True, False)
                    age = 0
                    With spread매입매출장
                        .Focus()
                        With .ActiveSheet
                            age = .ActiveRowIndex
                            .SetActiveCell(age, 5)
                            .Cells(age, 5).Border = New FarPoint.Win.LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                        End With
                        .ImeMode = Windows.Forms.ImeMode.Alpha
                    End With
                    '-----------------------------------------------------------------------------------------------------------
                    autoMake적요(True)
                Case Keys.D1
                    If e.Alt Then
                        process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        process거래처거래처원장조회()
                    End If
                Case Keys.F5
                    process현금금액()
                Case Keys.F6
                    process은행금액()
                Case Keys.F7
                    process카드금액()
                Case Keys.F11
                    process저장후계속(False)
                Case Keys.F12
                    process저장후닫기(False)
                Case Keys.Escape
                    process닫기()
            End Select
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the summary as a type label, the customer and the first item's name, with an "외 N개
    ''' 품목" suffix for extra items. Example: a 매출 voucher for customer A with three filled rows
    ''' whose first item is X gives "매출: A에 X 외 2개 품목". When b덮어쓰기 is False, existing non-blank text
    ''' is kept.
    ''' </summary>
    Private Sub autoMake적요(Optional ByVal b덮어쓰기 As Boolean = True)
        Dim n품목수 As Integer
        Dim idx As Integer
        Dim str적요 As String
        Dim str거래처명 As String
        Dim str품목명 As String
        Try
            If Not b덮어쓰기 And Trim(ed적요.Text) <> "" Then Exit Sub
            ' The row-count check comes before the view-mode check, so an empty grid clears the
            ' summary even in 조회 mode.
            If spread매입매출장.ActiveSheet.RowCount <= 0 Then
                ed적요.Text = ""
                Exit Sub
            End If
            If m_str작업종류 = DbManager.cls작업종류.조회 Then Exit Sub
            n품목수 = 0
            ' Items are counted by non-blank column 4, but the name always comes from row 0,
            ' column 5.
            For idx = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                If Trim(spread매입매출장.ActiveSheet.Cells(idx, 4).Text) <> "" Then
                    n품목수 = n품목수 + 1
                End If
            Next
            str품목명 = spread매입매출장.ActiveSheet.Cells(0, 5).Text
            getDialogItems()
            str적요 = ""
            str거래처명 = m_전표.거래처명
            ' When the customer name is empty, or the type has no case below, there is no prefix
            ' and the summary starts with a space before the item name.
            If str거래처명 <> "" Then
                Select Case m_전표.전표종류
                    Case cls전표종류.매입
                        str적요 = "매입: " + str거래처명 + "에서"
                    Case cls전표종류.데모수탁
                        str적요 = "데모입고/환출: " + str거래처명 + "에서"
                    Case cls전표종류.판매수탁
                        str적요 = "수탁입고/환출: " + str거래처명 + "에서"
                    Case cls전표종류.매출
                        str적요 = ""
                        If m_str전표종류2 = cls전표종류.AS교체 Then
                            str적요 += "A/S교체출고"
                        Else
                            str적요 += "매출"
                        End If
                        str적요 = str적요 + ": " + str거래처명 + "에"
                    Case cls전표종류.AS선출고
                        str적요 = "A/S선출고: " + str거래처명 + "에"
                    Case cls전표종류.데모위탁
                        str적요 = "데모출고/환입: " + str거래처명 + "에"
                    Case cls전표종류.판매위탁
                        str적요 = "위탁출고/환입: " + str거래처명 + "에"
                    Case cls전표종류.재고조정
                        str적요 = "재고조정:"
                End Select
            End If
            str적요 = str적요 + " " + str품목명
            If n품목수 > 1 Then
                str적요 = str적요 + " 외 " + CStr(n품목수 - 1) + "개 품목"
            Else
                str적요 += " 품목"
            End If
            ed적요.Text = str적요
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
