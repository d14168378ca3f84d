Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    Enum COL_LIST As Integer
        ID
        상품분류명
        상품제조사
        상품모델명
        상품코드
        상품명
        상품규격
        상품단위
        현재고
        이전매입단가
        수량
        단가
        손익금액
        공급가
        부가세
        합계금액
        비고
        이전매입단가세액포함여부
        수정전매입단가
        수정전매입단가세액포함여부
        수정전품번
        수정여부
        ''' <summary>
        ''' Keep COUNT last: members number from 0, so COUNT equals the column count, 22 here.
        ''' </summary>
        COUNT
    End Enum

    Private Sub ed어음금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음금액.Leave
        ed어음금액.BackColor = m_old배경
        ed어음금액.ForeColor = m_old전경
    End Sub

    Private Sub ed적요_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ed적요.TextChanged
        g_작업환경.화면보호기_시작시간 = Now '키입력 발생시마다 초기화
    End Sub

    Private Sub chk툴팁표시_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk툴팁표시.CheckedChanged
        ' While m_bDoEvents is False, toggling the box leaves both tooltip settings unchanged.
        If m_bDoEvents = False Then Return

        ' Form and toolbar tooltips both follow the box so they stay in step.
        ToolTip1.Active = chk툴팁표시.Checked
        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked

    End Sub
End Class
