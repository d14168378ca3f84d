Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides every sales-profit display together: the slip list profit column, the item
    ''' list profit column and the three label and box pairs. initspread전표리스트 sets the same controls
    ''' from config, so a new profit control must be added in both places.
    ''' </summary>
    Private Sub chk매출손익_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
        ' Changes made while m_bDoEvents is False are ignored, and visibility stays as it was.
        ' This includes the time while displaySpread전표리스트 reloads the list.
        If m_bDoEvents = False Then Exit Sub
        With spread전표리스트.ActiveSheet
            .Columns(COL_LIST.매출손익).Visible = chk매출손익.Checked
        End With
        With spread상품리스트.ActiveSheet
            .Columns(COL_LIST_상품리스트.손익금액).Visible = chk매출손익.Checked
        End With
        lb매출손익.Visible = chk매출손익.Checked
        ed매출손익.Visible = chk매출손익.Checked

        lb매출손익2.Visible = chk매출손익.Checked
        ed매출손익2.Visible = chk매출손익.Checked

        lb매출손익3.Visible = chk매출손익.Checked
        ed매출손익3.Visible = chk매출손익.Checked
    End Sub

    Private Sub chk세액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk세액.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' COL_LIST.공급가액 and COL_LIST.세액 are 12 and 13. These are the literal indexes
        ' initspread전표리스트 sets from the 세액표시 setting.
        spread전표리스트.ActiveSheet.Columns(COL_LIST.공급가액).Visible = chk세액.Checked
        spread전표리스트.ActiveSheet.Columns(COL_LIST.세액).Visible = chk세액.Checked
    End Sub

    Private Sub chk고급검색_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급검색.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Only the panel is toggled here, and no search is run.
        pnl고급검색.Visible = chk고급검색.Checked
    End Sub

    Private Sub schk등록일자_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk등록일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Unchecking the other box raises its own CheckedChanged. That handler also searches
        ' and hides the modification-date and modifier columns, so one click can search twice.
        ' Both boxes may end up unchecked.
        If schk등록일자.Checked = True Then schk수정일자.Checked = False
        ' The search runs before the registration columns are shown or hidden.
        process검색()
        spread전표리스트.ActiveSheet.Columns(COL_LIST.등록일자).Visible = schk등록일자.Checked
        spread전표리스트.ActiveSheet.Columns(COL_LIST.등록자).Visible = schk등록일자.Checked
    End Sub

    Private Sub schk수정일자_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles schk수정일자.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Same as the registration handler: unchecking the other box searches again and hides
        ' the registration-date and registrant columns.
        If schk수정일자.Checked = True Then schk등록일자.Checked = False
        process검색()
        spread전표리스트.ActiveSheet.Columns(COL_LIST.수정일자).Visible = schk수정일자.Checked
        spread전표리스트.ActiveSheet.Columns(COL_LIST.수정자).Visible = schk수정일자.Checked
    End Sub

    ''' <summary>
    ''' Members are used as column indexes on the slip list sheet. Inserting or reordering
    ''' members shifts every later column index.
    ''' </summary>
    Public Enum COL_LIST
        명세서출력여부
        계산서출력여부
        등록일자
        등록자
        수정일자
        수정자
        거래일자
        거래처코드
        전표번호
        전표종류
        계정과목
        적요
        공급가액
        세액
        합계금액
        운반비
        매출손익
        외상금액
        현금금액
        은행금액
        카드금액
        어음금액
        비고
        폐기여부
        ''' <summary>
        ''' ID is 24 and 폐기여부 is 23, the two columns initspread전표리스트 always hides. 거래일자 is 6 and
        ''' 전표번호 is 8, the cells getValuespread전표리스트 reads.
        ''' </summary>
        ID
        ''' <summary>
        ''' Kept last, so its value equals the number of columns before it.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Members are column indexes on the product list sheet. Order matters as in COL_LIST.
    ''' </summary>
    Public Enum COL_LIST_상품리스트
        ID
        분류명
        상품제조사
        모델명
        상품명
        상품규격
        단위
        수량
        단가
        공급가액
        세액
        합계금액
        손익금액
        비고
        상품코드
        매입가격
        매입가격세액포함여부
        ''' <summary>
        ''' Here COUNT comes to 17, the column count passed to loadSpread매입매출장. 상품명 is 4, the cell
        ''' display상품상세 shows.
        ''' </summary>
        COUNT
    End Enum

    Private Sub chkToolTip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolTip.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        setToolTips()
    End Sub

    ''' <summary>
    ''' Order matters. initForms runs before process검색 runs the first query, and m_bFirstRun is
    ''' cleared only afterwards. Because of that, the first query refreshes the main window's status
    ''' bar instead of this form's.
    ''' </summary>
    Private Sub frm2100_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call initForms()
            Call process검색()
            m_bFirstRun = False
        Catch ex As Exception
            ' Any exception from setup or from the first search is reported, marks the form as
            ' failed and closes it.
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
        End Try
    End Sub

    Private Sub frm2100_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' setConfig is skipped after a failed load, so the stored settings are left as they were.
        If m_b오류발생 = False Then Call setConfig()
    End Sub

    Private Sub ToolbarManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarManager.ToolClick
        If m_bDoEvents = False Then Exit Sub
        ' Keys must match the toolbar tool keys exactly, and a key not listed here does nothing.
        ' The new-slip keys all pass the add work kind and differ only in slip type. Some key
        ' names differ from their type names, such as 데모입출 opening a 데모수탁 slip.
        Select Case e.Tool.Key
            Case "입금전표" : process전표(cls전표종류.입금, DbManager.cls작업종류.추가)
            Case "출금전표" : process전표(cls전표종류.출금, DbManager.cls작업종류.추가)
            Case "매입전표" : process전표(cls전표종류.매입, DbManager.cls작업종류.추가)
            Case "매출전표" : process전표(cls전표종류.매출, DbManager.cls작업종류.추가)
            Case "AS선출고" : process전표(cls전표종류.AS선출고, DbManager.cls작업종류.추가)
            Case "재고조정" : process전표(cls전표종류.재고조정, DbManager.cls작업종류.추가)
            Case "데모입출" : process전표(cls전표종류.데모수탁, DbManager.cls작업종류.추가)
            Case "데모출입" : process전표(cls전표종류.데모위탁, DbManager.cls작업종류.추가)
            Case "수탁입출" : process전표(cls전표종류.판매수탁, DbManager.cls작업종류.추가)
            Case "위탁출입" : process전표(cls전표종류.판매위탁, DbManager.cls작업종류.추가)
            Case "수정" : process수정()
            Case "조회" : process조회()
            Case "폐기" : process폐기()
            Case "수정전전표" : process수정전전표조회()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "명세서" : process명세서()
            Case "계산서" : process계산서()
            Case "일마감" : process일마감()
            Case "닫기" : process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn검색.Click
        process검색()
    End Sub

    Private Sub sed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed검색어.KeyDown
        ' Enter or F5 runs the same search as the button, and like the button this path does not
        ' check m_bDoEvents.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.F5 Then process검색()
    End Sub

    Private Sub spread전표리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread전표리스트.LeaveCell
        ' Nothing is loaded when the active row does not change or when NewRow is negative. While
        ' the slip list reloads, m_bDoEvents is False, so the row moves made by that reload are
        ' ignored here.
        If m_bDoEvents = False Or e.NewRow = e.Row Or e.NewRow < 0 Then Exit Sub
        ' Both statements after Then belong to the If. A failed slip read therefore leaves the
        ' dialog and item list showing the previous slip.
        If getValuespread전표리스트(e.NewRow) Then setValueDialogItems(m_전표) : displaySpread상품리스트()
    End Sub

    Private Sub spread상품리스트_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread상품리스트.LeaveCell
        ' display상품상세 clears the product name itself when the item list is empty, so no row check
        ' is needed here.
        display상품상세(e.NewRow)
    End Sub

    Private Sub pm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pm속성.Click, pm전표수정.Click, pm전표조회.Click, pm전표폐기.Click, pm수정전전표조회.Click, pm분개장.Click, pm거래처원장.Click, pm현금출납장.Click, pm은행계좌잔액.Click, pm신용카드잔액.Click
        ' One handler serves ten context menu items. sender is compared by reference against each
        ' item, and the action of the clicked item runs.
        If sender Is pm속성 Then process속성조회()
        If sender Is pm전표수정 Then process수정()
        If sender Is pm전표조회 Then process조회()
        If sender Is pm전표폐기 Then process폐기()
        If sender Is pm수정전전표조회 Then process수정전전표조회()
        If sender Is pm분개장 Then process분개장()
        If sender Is pm거래처원장 Then process거래처원장()
        If sender Is pm현금출납장 Then process현금출납장()
        If sender Is pm은행계좌잔액 Then process은행계좌잔액()
        If sender Is pm신용카드잔액 Then process신용카드잔액()
    End Sub

End Class
