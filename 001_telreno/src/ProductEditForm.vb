''' <summary>
''' Product editor opened by the product screen (6100) to add, edit or view one product. 저장 writes
''' the product through cls상품마스터.write상품마스터레코드 in a transaction (a new product without a
''' code gets the category's next code) and refreshes the product screen with it.
''' </summary>
Public Class ProductEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form is shown, since the save writes into its grid and calls its
    ''' setDialogItems.
    ''' </summary>
    Public m_frm6100 As ProductMasterForm
    ''' <summary>
    ''' Compared with cls작업종류.추가, 수정 and 조회 to choose insert or update, the grid-row patch, and
    ''' view-only mode.
    ''' </summary>
    Public m_str작업종류 As String
    Public m_str상품분류코드 As String
    Public m_str상품분류명 As String
    Public m_str상품코드 As String
    Public m_strCallerID As String

    Private m_상품 As cls상품마스터
    Private cb상품분류 As New ComboBox
    ''' <summary>
    ''' Text boxes keyed by the field names in 항목, created in the constructor.
    ''' </summary>
    Private ed As New Hashtable
    Private btn저장 As New Button
    ''' <summary>
    ''' This order drives both the layout and the read-only loop used in view mode.
    ''' </summary>
    Private Shared ReadOnly 항목() As String = {"상품코드", "상품명", "상품제조사", "상품모델명", "상품규격", "상품단위", "상품도매출가격", "상품소매출가격", "상품설명"}

    Public Sub New()
        Dim btn닫기 As New Button, lb As Label, y As Integer = 12
        Me.Text = "상품정보"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(400, 340)
        lb = New Label : lb.Text = "상품분류" : lb.SetBounds(12, y + 3, 100, 20)
        cb상품분류.SetBounds(120, y, 265, 21)
        cb상품분류.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Controls.AddRange(New Control() {lb, cb상품분류})
        For Each str항목 As String In 항목
            ' Each field sits 28 pixels below the previous one: with nine fields the last is at
            ' y=264 and the buttons at y=300, inside the 340-pixel client height.
            y += 28
            lb = New Label : lb.Text = str항목 : lb.SetBounds(12, y + 3, 100, 20)
            ed(str항목) = New TextBox
            ed(str항목).SetBounds(120, y, 265, 21)
            Me.Controls.AddRange(New Control() {lb, ed(str항목)})
        Next
        btn저장.Text = "저장" : btn저장.SetBounds(229, y + 36, 75, 25)
        btn닫기.Text = "닫기" : btn닫기.SetBounds(310, y + 36, 75, 25)
        btn닫기.DialogResult = DialogResult.Cancel
        AddHandler btn저장.Click, AddressOf btn저장_Click
        Me.Controls.AddRange(New Control() {btn저장, btn닫기})
        Me.CancelButton = btn닫기
    End Sub

    Private Sub ProductEditForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Text = "상품정보 " & m_str작업종류
        ' Created on load, so it uses the m_strCallerID the opener set before showing the form.
        m_상품 = New cls상품마스터(m_strCallerID)
        cls상품분류.makeComboItems상품분류(cb상품분류)
        select분류(m_str상품분류코드)
        ' Adding stops here with every text box blank and only the passed category preselected.
        If m_str작업종류 = cls작업종류.추가 Then Exit Sub

        m_상품.상품코드 = m_str상품코드
        m_상품.get레코드()
        select분류(m_상품.상품분류코드)
        ed("상품코드").Text = m_상품.상품코드
        ed("상품명").Text = m_상품.상품명
        ed("상품제조사").Text = m_상품.상품제조사
        ed("상품모델명").Text = m_상품.상품모델명
        ed("상품규격").Text = m_상품.상품규격
        ed("상품단위").Text = m_상품.상품단위
        ed("상품도매출가격").Text = cls작업환경.format_internal_price(m_상품.상품도매출가격)
        ed("상품소매출가격").Text = cls작업환경.format_internal_price(m_상품.상품소매출가격)
        ed("상품설명").Text = m_상품.상품설명
        ' Locked in edit and view, so the save reads back the same code that was loaded.
        ed("상품코드").ReadOnly = True
        If m_str작업종류 = cls작업종류.조회 Then
            For Each str항목 As String In 항목
                ed(str항목).ReadOnly = True
            Next
            cb상품분류.Enabled = False
            btn저장.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Combo items are "name=code" with the name indented by level, so the item is found by its code.
    ''' </summary>
    Private Sub select분류(ByVal str분류코드 As String)
        For Each item As String In cb상품분류.Items
            ' The "=" prefix stops code 01 from matching an item ending in =101; with no match the
            ' current selection is kept.
            If item.EndsWith("=" & str분류코드) Then cb상품분류.SelectedItem = item
        Next
    End Sub

    ''' <summary>
    ''' The product screen's active row is the product edited: its cells take the saved values, as
    ''' the screen's search writes them.
    ''' </summary>
    Private Sub show수정행()
        With m_frm6100.spread상품마스터.ActiveSheet
            ' Assumes the active row is still the one the edit was opened from.
            Dim r As Integer = .ActiveRowIndex
            .Cells(r, ProductMasterForm.COL_LIST.상품분류명).Text = m_상품.상품분류명
            .Cells(r, ProductMasterForm.COL_LIST.상품제조사).Text = m_상품.상품제조사
            .Cells(r, ProductMasterForm.COL_LIST.상품모델명).Text = m_상품.상품모델명
            .Cells(r, ProductMasterForm.COL_LIST.상품명).Text = m_상품.상품명
            .Cells(r, ProductMasterForm.COL_LIST.상품규격).Text = m_상품.상품규격
            .Cells(r, ProductMasterForm.COL_LIST.상품단위).Text = m_상품.상품단위
            .Cells(r, ProductMasterForm.COL_LIST.상품설명).Text = m_상품.상품설명
            .Cells(r, ProductMasterForm.COL_LIST.상품도매출가격).Text = cls작업환경.format_internal_price(m_상품.상품도매출가격)
            .Cells(r, ProductMasterForm.COL_LIST.상품소매출가격).Text = cls작업환경.format_internal_price(m_상품.상품소매출가격)
            .Cells(r, ProductMasterForm.COL_LIST.상품분류코드).Text = m_상품.상품분류코드
        End With
    End Sub

    Private Sub btn저장_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Appending "=" guarantees s(1) exists: an empty selection splits to {"", ""} and fails
        ' the check below, while "name=A01" gives {"name", "A01", ""}.
        Dim s() As String = (cb상품분류.Text & "=").Split("="c)
        If Trim(s(1)) = "" OrElse Trim(ed("상품명").Text) = "" Then
            MsgBox("상품분류와 상품명을 입력하여 주십시오.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            With m_상품
                ' Trim removes the level indentation placed before the name in the combo item.
                .상품분류명 = Trim(s(0))
                .상품분류코드 = Trim(s(1))
                .상품코드 = Trim(ed("상품코드").Text)
                .상품명 = Trim(ed("상품명").Text)
                .상품제조사 = Trim(ed("상품제조사").Text)
                .상품모델명 = Trim(ed("상품모델명").Text)
                .상품규격 = Trim(ed("상품규격").Text)
                .상품단위 = Trim(ed("상품단위").Text)
                .상품도매출가격 = cls공통.checknull(ed("상품도매출가격").Text, "D")
                .상품소매출가격 = cls공통.checknull(ed("상품소매출가격").Text, "D")
                .상품설명 = Trim(ed("상품설명").Text)
            End With
            ' Only an add with a blank code gets a generated one; a code typed on add is kept as
            ' entered.
            If m_str작업종류 = cls작업종류.추가 AndAlso m_상품.상품코드 = "" Then
                m_상품.상품코드 = m_상품.get신규상품코드(m_상품.상품분류코드)
            End If
            ' The new code is fetched above, before the transaction begins.
            beginTrans()
            ' A False result rolls back and leaves the dialog open with no message from this
            ' method.
            If m_상품.write상품마스터레코드(m_상품, If(m_str작업종류 = cls작업종류.추가, cls기록종류.추가, cls기록종류.갱신)) Then
                commitTrans()
                ' Only edits patch the grid row; setDialogItems then shows the saved product by
                ' its code for adds and edits alike.
                If m_str작업종류 = cls작업종류.수정 Then show수정행()
                m_frm6100.setDialogItems(m_상품.상품코드)
                Me.Close()
            Else
                rollbackTrans()
            End If
        Catch ex As Exception
            ' Any exception rolls back, reports the error and keeps the dialog open.
            rollbackTrans()
            disErrMsg(m_strCallerID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
