' Declares grid column positions and wires form events: leaving a field restores saved colors,
' typing resets a shared idle timestamp, and toolbar or link clicks dispatch by key or sender to
' processing routines. The tooltip and toolbar handlers do nothing while m_bDoEvents is False.
Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members number from zero in declared order, so inserting one shifts every later index;
    ''' COUNT, kept last, equals the 22 columns before it.
    ''' </summary>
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
        COUNT
    End Enum

    Private Sub ed어음금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed어음금액.Leave
        ' Puts back whatever colors m_old배경 and m_old전경 hold.
        ed어음금액.BackColor = m_old배경
        ed어음금액.ForeColor = m_old전경
    End Sub

    Private Sub ed적요_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ed적요.TextChanged
        g_작업환경.화면보호기_시작시간 = Now '키입력 발생시마다 초기화
    End Sub

    Private Sub chk툴팁표시_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk툴팁표시.CheckedChanged
        ' Lets code change the checkbox while m_bDoEvents is False without touching tooltip state.
        If m_bDoEvents = False Then Return

        ToolTip1.Active = chk툴팁표시.Checked
        ToolbarsManager.ShowToolTips = chk툴팁표시.Checked

    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If m_bDoEvents = False Then Return
        ' Keys must match exactly; any other key does nothing.
        Select Case e.Tool.Key
            Case "수정전전표" : process수정전전표조회()
            Case "명세서" : process명세서()
            Case "계산서" : process계산서()
            Case "저장후명세서출력" : process저장후닫기(True)
            Case "닫기" : process닫기()
        End Select
    End Sub

    Private Sub llb_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llb거래처.LinkClicked, llb외상잔액.LinkClicked, llb은행금액.LinkClicked, llb카드금액.LinkClicked, llb어음금액.LinkClicked
        If sender Is llb거래처 Then process거래처최근거래내역조회()
        If sender Is llb외상잔액 Then process거래처거래처원장조회()
        If sender Is llb은행금액 Then process은행금액()
        If sender Is llb카드금액 Then process카드금액()
        If sender Is llb어음금액 Then process어음금액()
    End Sub
End Class
