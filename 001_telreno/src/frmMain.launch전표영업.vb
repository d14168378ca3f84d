' Opens the program's child screens from frmMain, one routine per screen number. Most routines
' follow the same path: Dialog.EnsureDialogNNNN is called first, the caller id from
' cls공통.getScrId(ScreenId) goes into the screen's m_strCallerID, the screen is shown only if it is
' hidden, and it gets focus unless its m_b오류발생 flag is True. The plugin screens first check a key
' through one of the g_작업환경.환경설정.valid인증키 methods; some stop when the check fails and others only
' warn and open anyway. Errors are reported through disErrMsg, in most routines after the screen
' has been disposed.
Partial Public Class frmMain : Inherits System.Windows.Forms.Form

    'DB Setting Error Check

#Region "주문입력"

    Private Sub launch2810() '신상품등록(디어몰)
        Dim b어쏘리티 As Boolean = False
        ' The key check passes the company's 사업자번호 and 상호 together with the stored 플러그인_디어몰인증키.
        ' Only a True result skips the warning below.
        If g_작업환경.환경설정.valid인증키5(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_디어몰인증키) Then
            b어쏘리티 = True
        End If
        ' With no valid key the message is shown, but the method does not return, so frm2810 still
        ' opens. The limits named in the message are not applied in this method.
        If b어쏘리티 = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & _
            "인증키가 없으면 자료 개수가 5개로 제한되며, " & _
            "검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        ' A new frm2810 instance is created and shown modeless on each call, so repeated calls
        ' open more windows instead of reusing one.
        Dim frm2810신상품등록 As New frm2810
        frm2810신상품등록.Show()
    End Sub
    Private Sub launch2910() '신상품등록(지마켓)
        Dim b어쏘리티 As Boolean = False
        ' This check uses valid인증키1 with the G마켓 key field. Each plugin screen pairs its own
        ' valid인증키 variant with its own key field, so the two must be changed together.
        If g_작업환경.환경설정.valid인증키1(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_G마켓인증키) Then
            b어쏘리티 = True
        End If
        ' Unlike launch2810, a failed check ends the method here, so frm2910 is never created
        ' without a valid key.
        If b어쏘리티 = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다.", MsgBoxStyle.Information)
            Return
        End If

        ' As with frm2810, a fresh modeless instance is made on each call.
        Dim frm2910신상품등록 As New frm2910
        frm2910신상품등록.Show()
    End Sub

    Private Sub launch2919()

    End Sub

    Private Sub launch2920() '상품리스트
        Dim b어쏘리티 As Boolean = False
        ' The list screen is gated on valid인증키2 and the 다나와 key, but like launch2810 it only
        ' warns. frm2920 opens either way.
        If g_작업환경.환경설정.valid인증키2(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_다나와인증키) Then
            b어쏘리티 = True
        End If
        If b어쏘리티 = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & _
            "인증키가 없으면 자료 개수가 5개로 제한되며, " & _
            "검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If

        Dim frm2920신상품리스트 As New frm2920
        frm2920신상품리스트.Show()
    End Sub
    Private Sub launch2929()

    End Sub

    Private Sub launch2930() '신상품등록(에누리)
        Dim b어쏘리티 As Boolean = False
        ' A failed valid인증키3 check on the 에누리 key returns before any form is created.
        If g_작업환경.환경설정.valid인증키3(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_에누리인증키) Then
            b어쏘리티 = True
        End If
        If b어쏘리티 = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다.", MsgBoxStyle.Information)
            Return
        End If

        ' The form built here is a DiscountSalesForm, not a frm2930. ShowDialog makes it modal, so
        ' this call blocks until the user closes the window.
        Dim frm2930신상품등록 As New DiscountSalesForm
        frm2930신상품등록.ShowDialog()
        ' A form shown with ShowDialog is hidden rather than disposed when it closes. The explicit
        ' Dispose therefore releases it once the modal loop returns.
        frm2930신상품등록.Dispose()
    End Sub
    Private Sub launch2939()

    End Sub
    '----------------------------------------------------------------------

    Private Sub launch1100() '공지사항
        ' EnsureDialog1100 is called before any member of Dialog1100 is read. m_strCallerID is
        ' assigned before Show, so the value is already set when the screen first appears.
        Try
            Dialog.EnsureDialog1100()
            Dialog1100.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Show runs only while the screen is hidden. A second call therefore reuses the open
            ' window and only brings it forward.
            If Dialog1100.Visible = False Then
                Dialog1100.Show()
            End If
            ' Focus is skipped while the screen's m_b오류발생 flag is True.
            If Dialog1100.m_b오류발생 = False Then
                Dialog1100.Focus()
            End If
        Catch err As Exception
            ' "Dialog1100 Is Nothing = False" evaluates as (Dialog1100 Is Nothing) = False, which
            ' is a not-Nothing test. The inner Try swallows any failure from Dispose, so the
            ' original exception, not a secondary one, reaches disErrMsg.
            Try
                If Dialog1100 Is Nothing = False Then
                    Dialog1100.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch1200() '영업일지
        ' Same pattern as launch1100, applied to Dialog1200: ensure, set the caller id, show if
        ' hidden, focus unless flagged, then dispose and report on error.
        Try
            Dialog.EnsureDialog1200()
            Dialog1200.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog1200.Visible = False Then
                Dialog1200.Show()
            End If
            If Dialog1200.m_b오류발생 = False Then
                Dialog1200.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog1200 Is Nothing = False Then
                    Dialog1200.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2100() '자금일보
        ' Same launch pattern, applied to Dialog2100.
        Try
            Dialog.EnsureDialog2100()
            Dialog2100.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog2100.Visible = False Then
                Dialog2100.Show()
            End If
            If Dialog2100.m_b오류발생 = False Then
                Dialog2100.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog2100 Is Nothing = False Then
                    Dialog2100.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2200() 'AS관리
        Dim b어쏘리티 As Boolean = False
        ' The AS관리 key check only warns. Execution falls through to the Try below, so Dialog2200
        ' opens whether the key is valid or not.
        If g_작업환경.환경설정.valid인증키7(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_AS관리인증키) Then
            b어쏘리티 = True
        End If
        If b어쏘리티 = False Then
            MsgBox("플러그인 인증키가 필요한 기능입니다." & vbCrLf & vbCrLf & _
            "인증키가 없으면 자료 개수가 5개로 제한되며, " & _
            "검색조건 일부를 사용할 수 없습니다.", MsgBoxStyle.Information)
        End If
        ' From here on the method follows the launch1100 pattern for Dialog2200.
        Try
            Dialog.EnsureDialog2200()
            Dialog2200.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog2200.Visible = False Then
                Dialog2200.Show()
            End If
            If Dialog2200.m_b오류발생 = False Then
                Dialog2200.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog2200 Is Nothing = False Then
                    Dialog2200.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2300()

    End Sub

    Private Sub launch2310() '입금
        ' Same launch pattern, applied to Dialog2310.
        Try
            Dialog.EnsureDialog2310()
            Dialog2310.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog2310.Visible = False Then
                Dialog2310.Show()
            End If
            If Dialog2310.m_b오류발생 = False Then
                Dialog2310.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog2310 Is Nothing = False Then
                    Dialog2310.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2320()

    End Sub

    Private Sub launch2330() '출금
        ' Same launch pattern, applied to Dialog2330.
        Try
            Dialog.EnsureDialog2330()
            Dialog2330.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog2330.Visible = False Then
                Dialog2330.Show()
            End If
            If Dialog2330.m_b오류발생 = False Then
                Dialog2330.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog2330 Is Nothing = False Then
                    Dialog2330.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2400()

    End Sub

#End Region

#Region "결산출력"

    Private Sub launch2510() '일결산
        ' Dialog2510 serves two entry points, this one and launch2520. This routine picks the
        ' variant with m_str작업종류 "1" and uses g_작업환경.작업일자 as m_dt기준일.
        Try
            Dialog.EnsureDialog2510()
            Dialog2510.m_strCallerID = cls공통.getScrId(ScreenId)
            ' These assignments run even when Dialog2510 is already open. Calling launch2520
            ' afterwards rewrites SCR_ID, 작업종류 and 기준일 on that same instance without calling Show
            ' again.
            Dialog2510.SCR_ID = "2510-일 결산보고서"
            Dialog2510.m_str작업종류 = "1"
            Dialog2510.m_dt기준일 = g_작업환경.작업일자
            If Dialog2510.Visible = False Then
                Dialog2510.Show()
            End If
            If Dialog2510.m_b오류발생 = False Then
                Dialog2510.Focus()
            End If
        Catch err As Exception
            ' This handler only reports the error. Dialog2510 is not disposed here, unlike most
            ' launch routines in this class.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch2520() '월결산
        Try
            ' This is the same screen as launch2510. Only the SCR_ID text and m_str작업종류 "2"
            ' differ, and the working date is again used as 기준일.
            Dialog.EnsureDialog2510()
            Dialog2510.m_strCallerID = cls공통.getScrId(ScreenId)
            Dialog2510.SCR_ID = "2510-월 결산보고서"
            Dialog2510.m_str작업종류 = "2"
            Dialog2510.m_dt기준일 = g_작업환경.작업일자
            If Dialog2510.Visible = False Then
                Dialog2510.Show()
            End If
            If Dialog2510.m_b오류발생 = False Then
                Dialog2510.Focus()
            End If
        Catch err As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

#End Region

#Region "영업"
    Private Sub launch3001() '고객관리
        ' Same launch pattern, applied to Dialog3001.
        Try
            Dialog.EnsureDialog3001()
            Dialog3001.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3001.Visible = False Then
                Dialog3001.Show()
            End If
            If Dialog3001.m_b오류발생 = False Then
                Dialog3001.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3001 Is Nothing = False Then
                    Dialog3001.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3005() '방문처리
        ' Same launch pattern, applied to Dialog3005.
        Try
            Dialog.EnsureDialog3005()
            Dialog3005.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3005.Visible = False Then
                Dialog3005.Show()
            End If
            If Dialog3005.m_b오류발생 = False Then
                Dialog3005.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3005 Is Nothing = False Then
                    Dialog3005.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3006() '금주방문계획
        ' Same launch pattern, applied to Dialog3006.
        Try
            Dialog.EnsureDialog3006()
            Dialog3006.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3006.Visible = False Then
                Dialog3006.Show()
            End If
            If Dialog3006.m_b오류발생 = False Then
                Dialog3006.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3006 Is Nothing = False Then
                    Dialog3006.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3010() '매출관리
        ' Same launch pattern, applied to Dialog3010.
        Try
            Dialog.EnsureDialog3010()
            Dialog3010.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3010.Visible = False Then
                Dialog3010.Show()
            End If
            If Dialog3010.m_b오류발생 = False Then
                Dialog3010.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3010 Is Nothing = False Then
                    Dialog3010.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3020() '청구대사
        ' Same launch pattern, applied to Dialog3020.
        Try
            Dialog.EnsureDialog3020()
            Dialog3020.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3020.Visible = False Then
                Dialog3020.Show()
            End If
            If Dialog3020.m_b오류발생 = False Then
                Dialog3020.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3020 Is Nothing = False Then
                    Dialog3020.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3030() '반품대장
        ' Same launch pattern, applied to Dialog3030.
        Try
            Dialog.EnsureDialog3030()
            Dialog3030.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3030.Visible = False Then
                Dialog3030.Show()
            End If
            If Dialog3030.m_b오류발생 = False Then
                Dialog3030.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3030 Is Nothing = False Then
                    Dialog3030.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3160(scrid As String, str계정과목 As String) '지출대장
        ' One screen serves three ledgers. scrid picks the SCR_ID label, and str계정과목 is handed to
        ' the screen unchanged.
        Try
            Dialog.EnsureDialog3160()
            Dialog3160.m_strCallerID = cls공통.getScrId(ScreenId)
            ' m_str계정과목 is assigned before Show and before set계정과목 is called further down.
            Dialog3160.m_str계정과목 = str계정과목
            ' Each Case glues scrid to its label; for example, scrid "3170" gives SCR_ID
            ' "3170-대여금대장". A scrid other than 3160, 3170 or 3180 matches no Case and leaves
            ' SCR_ID as it was.
            Select Case scrid
                Case "3160"
                    Dialog3160.SCR_ID = scrid & "-차입금대장"
                Case "3170"
                    Dialog3160.SCR_ID = scrid & "-대여금대장"
                Case "3180"
                    Dialog3160.SCR_ID = scrid & "-소모품비대장"
            End Select
            If Dialog3160.Visible = False Then
                Dialog3160.Show()
            End If
            ' set계정과목 runs on every successful call, including when the screen was already open,
            ' but only while m_b오류발생 is False.
            If Dialog3160.m_b오류발생 = False Then
                Dialog3160.set계정과목()
                Dialog3160.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3160 Is Nothing = False Then
                    Dialog3160.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3070() '상품발주
        ' Same launch pattern, applied to Dialog3070.
        Try
            Dialog.EnsureDialog3070()
            Dialog3070.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3070.Visible = False Then
                Dialog3070.Show()
            End If
            If Dialog3070.m_b오류발생 = False Then
                Dialog3070.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3070 Is Nothing = False Then
                    Dialog3070.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub
#End Region

#Region "회계"
    Private Sub launch3210()
        ' Same launch pattern, applied to Dialog3210.
        Try
            Dialog.EnsureDialog3210()
            Dialog3210.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3210.Visible = False Then
                Dialog3210.Show()
            End If
            If Dialog3210.m_b오류발생 = False Then
                Dialog3210.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3210 Is Nothing = False Then
                    Dialog3210.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3220()
        ' Same launch pattern, applied to Dialog3220.
        Try
            Dialog.EnsureDialog3220()
            Dialog3220.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3220.Visible = False Then
                Dialog3220.Show()
            End If
            If Dialog3220.m_b오류발생 = False Then
                Dialog3220.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3220 Is Nothing = False Then
                    Dialog3220.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3230() '매입장별집계
        ' Same launch pattern, applied to Dialog3230.
        Try
            Dialog.EnsureDialog3230()
            Dialog3230.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3230.Visible = False Then
                Dialog3230.Show()
            End If
            If Dialog3230.m_b오류발생 = False Then
                Dialog3230.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3230 Is Nothing = False Then
                    Dialog3230.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch3240()
        ' Same launch pattern, applied to Dialog3240.
        Try
            Dialog.EnsureDialog3240()
            Dialog3240.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog3240.Visible = False Then
                Dialog3240.Show()
            End If
            If Dialog3240.m_b오류발생 = False Then
                Dialog3240.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog3240 Is Nothing = False Then
                    Dialog3240.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

#End Region

#Region "판매"

    Private Sub launch4100() '매출현황
        ' Same launch pattern, applied to Dialog4100.
        Try
            Dialog.EnsureDialog4100()
            Dialog4100.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog4100.Visible = False Then
                Dialog4100.Show()
            End If
            If Dialog4100.m_b오류발생 = False Then
                Dialog4100.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog4100 Is Nothing = False Then
                    Dialog4100.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

    Private Sub launch4110() '상품매출현황
        Try
            Dialog.EnsureDialog4110()
            Dialog4110.m_strCallerID = cls공통.getScrId(ScreenId)
            ' m_str상품코드 is cleared to "" only when the screen is hidden. An already open
            ' Dialog4110 keeps its current product code and just receives focus.
            If Dialog4110.Visible = False Then
                Dialog4110.m_str상품코드 = ""
                Dialog4110.Show()
            End If
            If Dialog4110.m_b오류발생 = False Then
                Dialog4110.Focus()
            End If
        Catch err As Exception
            ' As with Dialog2510, this handler reports the error without disposing Dialog4110.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub


#End Region

#Region "재고"

    Private Sub launch4200() '고객매출세액조회
        ' Same launch pattern, applied to Dialog4200, including dispose-then-report on error.
        Try
            Dialog.EnsureDialog4200()
            Dialog4200.m_strCallerID = cls공통.getScrId(ScreenId)
            If Dialog4200.Visible = False Then
                Dialog4200.Show()
            End If
            If Dialog4200.m_b오류발생 = False Then
                Dialog4200.Focus()
            End If
        Catch err As Exception
            Try
                If Dialog4200 Is Nothing = False Then
                    Dialog4200.Dispose()
                End If
            Catch err2 As Exception
            End Try
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Sub

#End Region

End Class
