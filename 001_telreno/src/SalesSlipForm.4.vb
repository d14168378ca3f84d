Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    Private Sub chk매출손익_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk매출손익.CheckedChanged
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
        spread전표리스트.ActiveSheet.Columns(COL_LIST.공급가액).Visible = chk세액.Checked
        spread전표리스트.ActiveSheet.Columns(COL_LIST.세액).Visible = chk세액.Checked
    End Sub

    Private Sub chk고급검색_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급검색.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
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
        COUNT
    End Enum

    Private Sub chkToolTip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkToolTip.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        setToolTips()
    End Sub

End Class
