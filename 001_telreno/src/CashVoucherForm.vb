''' <summary>
''' Cash voucher screen (2110, 입금/출금). The callers set the voucher key, kind and action before
''' showing it. 추가 enters a new voucher, 수정 replaces the voucher with a new one linked to it
''' (as 2120 does), 조회 only shows it. Saving writes cls전표 and its postings in one transaction.
''' The amount is split into bank (with its account) and cash, the cash being the rest.
''' </summary>
Public Class CashVoucherForm
    Inherits System.Windows.Forms.Form

    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_str전표종류 As String
    Public m_str작업종류 As String
    Public m_strCallerID As String
    ''' <summary>
    ''' Set True on load when initForms fails; the form still opens, so the caller checks this flag.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' The voucher being edited. initForms fills it from the key fields, and getDialogItems
    ''' overwrites it from the controls before saving.
    ''' </summary>
    Private m_전표 As New cls전표("")
    ''' <summary>
    ''' Copy of the voucher as it was read, taken before any edits. 수정 sets this copy aside and
    ''' links the new voucher to it.
    ''' </summary>
    Private m_이전전표 As New cls전표("")

    Private dt거래일자 As New DateTimePicker
    Private ed전표번호 As New TextBox
    Private ed전표종류 As New TextBox
    Private WithEvents cb거래처코드 As New ComboBox
    Private cb계정과목 As New ComboBox
    Private ed적요 As New TextBox
    ''' <summary>
    ''' WithEvents on both amount boxes lets one TextChanged handler recompute the cash amount
    ''' whenever either box changes.
    ''' </summary>
    Private WithEvents ed금액 As New TextBox
    Private WithEvents ed은행금액 As New TextBox
    Private cb계좌번호 As New ComboBox
    Private ed현금금액 As New TextBox
    Private WithEvents btn저장 As New Button
    Private WithEvents btn닫기 As New Button

    Public Sub New()
        Me.Text = "2110-입출금전표"
        Me.ClientSize = New Size(400, 348)
        항목("거래일자", dt거래일자, "dt거래일자")
        항목("전표번호", ed전표번호, "ed전표번호")
        항목("전표종류", ed전표종류, "ed전표종류")
        항목("거래처", cb거래처코드, "cb거래처코드")
        항목("계정과목", cb계정과목, "cb계정과목")
        항목("적요", ed적요, "ed적요")
        항목("금액", ed금액, "ed금액")
        항목("은행금액", ed은행금액, "ed은행금액")
        항목("은행계좌", cb계좌번호, "cb계좌번호")
        항목("현금금액", ed현금금액, "ed현금금액")
        ' Cash is always derived from the amount and the bank amount, so it cannot be typed.
        ed전표번호.ReadOnly = True : ed전표종류.ReadOnly = True : ed현금금액.ReadOnly = True
        ' With DropDownList, SelectedItem only takes a string equal to an existing item. Any other
        ' string leaves the combo empty.
        cb계정과목.DropDownStyle = ComboBoxStyle.DropDownList
        cb계좌번호.DropDownStyle = ComboBoxStyle.DropDownList
        btn저장.Name = "btn저장" : btn저장.Text = "저장" : btn저장.Location = New Point(200, 308)
        btn닫기.Name = "btn닫기" : btn닫기.Text = "닫기" : btn닫기.Location = New Point(300, 308)
        Me.Controls.AddRange(New Control() {btn저장, btn닫기})
    End Sub

    ' One labelled row per control, 28 pixels apart.
    Private Sub 항목(ByVal 제목 As String, ByVal c As Control, ByVal 이름 As String)
        ' Each call adds a label and a control, so Count \ 2 is the number of rows already placed.
        ' For example, the third call sees 4 controls: y = 12 + 2 * 28 = 68. The tenth row lands
        ' at 264, which is above the buttons at 308.
        Dim y As Integer = 12 + (Me.Controls.Count \ 2) * 28
        Me.Controls.Add(New Label With {.Text = 제목, .Location = New Point(12, y + 3), .AutoSize = True})
        c.Name = 이름 : c.Location = New Point(100, y) : c.Width = 285
        Me.Controls.Add(c)
    End Sub

    Private Sub CashVoucherForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not initForms() Then m_b오류발생 = True
    End Sub

    Public Function initForms() As Boolean
        Try
            ' Clearing first keeps a repeated initForms call from listing the accounts twice.
            cb계정과목.Items.Clear()
            cls계정과목.load계정과목(m_strCallerID, cb계정과목)
            g_작업환경.load계좌리스트(cb계좌번호)
            ' Resets the voucher before setting its date and kind. For 추가 no number is set here.
            m_전표.initAll()
            m_전표.거래일자 = m_거래일자
            m_전표.전표종류 = m_str전표종류
            m_전표.전표종류명 = cls전표.get전표종류명(m_str전표종류)
            If m_str작업종류 <> DbManager.cls작업종류.추가 Then
                m_전표.전표번호 = m_전표번호
                ' A voucher that cannot be read fails initialisation without a message from this
                ' method.
                If Not m_전표.read레코드() Then Return False
                m_전표.copyTo(m_이전전표)
            End If
            With m_전표
                dt거래일자.Value = .거래일자
                ed전표번호.Text = .전표번호
                ed전표종류.Text = .전표종류명
                ' Shows "name=code", the form that the Enter lookup writes and getDialogItems
                ' splits again.
                cb거래처코드.Text = IIf(.거래처코드 = "", "", .거래처명 & "=" & .거래처코드)
                cb계정과목.SelectedItem = .계정명 & "=" & .계정코드
                ed적요.Text = .적요
                ed금액.Text = cls작업환경.format_internal(.합계금액)
                ed은행금액.Text = cls작업환경.format_internal(.은행금액)
                ' Account items are "number=name=bank"; getDialogItems reads them back as parts 0,
                ' 1 and 2.
                cb계좌번호.SelectedItem = .계좌번호 & "=" & .계좌명 & "=" & .은행명
            End With
            ' 조회 shows the voucher read-only: only 닫기 stays usable.
            For Each c As Control In Me.Controls
                ' This loop also disables the labels, because it covers every control placed
                ' directly on the form.
                If c IsNot btn닫기 Then c.Enabled = (m_str작업종류 <> DbManager.cls작업종류.조회)
            Next
            Return True
        Catch ex As Exception
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    ' Cash is what the bank amount leaves of the amount.
    Private Sub ed금액_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ed금액.TextChanged, ed은행금액.TextChanged
        Try
            ' Example: amount 100,000 and bank 30,000 give cash 70,000. This also runs while
            ' initForms fills the boxes one at a time.
            ed현금금액.Text = cls작업환경.format_internal(CDbl(cls공통.checknull(ed금액.Text, "D")) - CDbl(cls공통.checknull(ed은행금액.Text, "D")))
        Catch ex As Exception
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ' Enter looks the typed name up in 5120 and puts "name=code" in the box.
    Private Sub cb거래처코드_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cb거래처코드.KeyDown
        If e.KeyCode <> Keys.Enter OrElse Trim(cb거래처코드.Text) = "" Then Exit Sub
        Dim dlg As New frm5120("")
        dlg.m_strCallerID = m_strCallerID
        dlg.m_str전표종류 = m_str전표종류
        ' Only the part before "=" is searched, so pressing Enter again on "name=code" searches by
        ' the name.
        dlg.m_str거래처명 = cls공통.getsplitvalue(Trim(cb거래처코드.Text), 0)
        dlg.ShowDialog()
        ' If 5120 closes without a selection, the typed text stays as it was.
        If dlg.m_bSelected Then cb거래처코드.Text = dlg.m_str거래처명 & "=" & dlg.m_str거래처코드
        dlg.Dispose()
    End Sub

    Private Sub getDialogItems()
        With m_전표
            ' The time of day is dropped, leaving only the voucher date.
            .거래일자 = dt거래일자.Value.Date
            .전표보조종류 = "1"
            .거래처명 = cls공통.getsplitvalue(Trim(cb거래처코드.Text), 0)
            .거래처코드 = cls공통.getsplitvalue(Trim(cb거래처코드.Text), 1)
            .계정명 = cls공통.getsplitvalue(cb계정과목.Text, 0)
            .계정코드 = cls공통.getsplitvalue(cb계정과목.Text, 1)
            .적요 = Trim(ed적요.Text)
            .합계금액 = cls공통.checknull(ed금액.Text, "D")
            ' The supply value equals the total, so no tax is split off on this screen.
            .공급가액 = .합계금액
            .은행금액 = cls공통.checknull(ed은행금액.Text, "D")
            ' Cash is recomputed from the parsed amounts rather than read from the cash box.
            .현금금액 = .합계금액 - .은행금액
            .계좌번호 = cls공통.getsplitvalue(cb계좌번호.Text, 0)
            .계좌명 = cls공통.getsplitvalue(cb계좌번호.Text, 1)
            .은행명 = cls공통.getsplitvalue(cb계좌번호.Text, 2)
            .폐기여부 = "N"
        End With
    End Sub

    Private Sub btn저장_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn저장.Click
        ' The form closes only after a successful save; on failure it stays open with the input
        ' kept.
        If process저장() Then Me.Close()
    End Sub

    Private Sub btn닫기_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn닫기.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the voucher, its account postings and its customer ledger row in one transaction;
    ''' 수정 first sets the old voucher aside (delete전표2) and links the new one to it. 2100 then
    ''' searches again, so its list shows the saved voucher.
    ''' </summary>
    Private Function process저장() As Boolean
        Dim o자동분개 As New cls자동분개
        Dim b_tran As Boolean = False
        Try
            getDialogItems()
            ' Both checks run before the transaction begins, so nothing is written when either
            ' fails.
            If m_전표.계정코드 = "" Then
                MsgBox("계정과목이 지정되지 않았습니다.", MsgBoxStyle.Information)
                Return False
            End If
            If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
                MsgBox("은행계좌가 지정되지 않았습니다.", MsgBoxStyle.Information)
                Return False
            End If
            DbManager.beginTrans()
            ' b_tran records that a transaction is open, so the Catch rolls back only when one was
            ' begun.
            b_tran = True
            If m_str작업종류 = DbManager.cls작업종류.수정 Then
                ' The old voucher is set aside inside the same transaction, so a later failure
                ' rolls this back too.
                If Not m_이전전표.delete전표3() Then Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                With m_전표
                    ' When the date has moved, the number is reset to 0 rather than carrying the
                    ' old date's number. With the same date, the old number is kept.
                    If .거래일자 <> m_이전전표.거래일자 Then .전표번호 = 0
                    .이전거래일자 = m_이전전표.거래일자
                    .이전전표번호 = m_이전전표.전표번호
                    .이전전표종류 = m_이전전표.전표종류
                    .최종수정일자 = Date.Now
                    .최종수정자 = g_작업환경.작업자아이디
                End With
            End If
            ' AndAlso stops at the first step that returns False, and commit comes last. Any
            ' failure, including a failed commit, rolls back every write made so far.
            If m_전표.write전표레코드(m_strCallerID, m_전표, DbManager.cls기록종류.추가) AndAlso _
               o자동분개.전표관련자료기록(m_strCallerID, m_전표, True) AndAlso _
               o자동분개.거래처관련자료기록(m_strCallerID, m_전표) AndAlso _
               DbManager.commitTrans() Then
                ' Cleared after commit, so an exception raised by the refresh below cannot roll
                ' back work already committed.
                b_tran = False
            Else
                DbManager.rollbackTrans()
                Return False
            End If
            ' The 2100 list is refreshed only when it opened this screen and is still open.
            If m_strCallerID = "2100" AndAlso Dialog.Dialog2100 IsNot Nothing Then Dialog.Dialog2100.btn검색.PerformClick()
            Return True
        Catch ex As Exception
            If b_tran Then DbManager.rollbackTrans()
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function
End Class
