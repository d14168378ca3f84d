' Handles events on the main form for the in-house board tab, its login and update links, and the
' decimal-place settings. Most handlers return at once while the shared m_bDoEvents flag is False;
' the login handlers clear it while they run. Discarding a post loads the active spread row into
' m_게시판, checks ownership, asks for confirmation, fills the discard fields and calls update폐기. The
' grid row is removed only when that update succeeds. The decimal-place handlers write directly
' into the shared g_작업환경 settings.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Web.Mail
Imports Microsoft.Win32

Imports FarPoint.Win.Spread
Imports FarPoint.CalcEngine
Imports FarPoint.Win

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Excel

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabbedMdi
Imports ICSharpCode.SharpZipLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------
    '화면 컨트롤
    '-----------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------
    '-------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    '사내게시판 관련 전역 선언
    '-----------------------------------------------------------------------------

    '-----------------------------------------------------------------------------
    '업데이트 확인 관련 전역변수
    '-----------------------------------------------------------------------------

#Region "사내게시판 관련"

    '-----------------------------------------------------------------------------
    '사내게시판에서 사내게시판을 폐기처리 한다.
    '-----------------------------------------------------------------------------
    Private Sub process사내게시판_폐기()
        ' bResult stays False unless update폐기 reports success; on False the method returns before
        ' the row is removed, so the grid and the stored record stay in step.
        Dim bResult As Boolean = False
        Try
            Dim objSheet As FarPoint.Win.Spread.SheetView
            objSheet = spread사내게시판.ActiveSheet
            ' An empty sheet has no row to discard, so the method returns here and no dialog
            ' appears.
            If objSheet.RowCount <= 0 Then Return

            ' Loads the active row into the shared m_게시판, which the With block below reads and
            ' changes, so this must run before the ownership check.
            getValueSpread사내게시판(objSheet.ActiveRowIndex)
            With m_게시판
                ' Ownership is compared by worker name, while the discarder field below is filled
                ' with the worker id.
                If .등록자 <> g_작업환경.작업자명 Then
                    MsgBox("다른 사람이 등록한 자료입니다.", MsgBoxStyle.Information)
                    Return
                End If
                ' Any answer other than Yes leaves the record and the grid untouched.
                If MsgBox("폐기 하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Return
                '---------------------------------------------------------
                .폐기자 = g_작업환경.작업자아이디
                ' The discard flag is stored as the string "1".
                .폐기여부 = "1"
                .폐기일시 = Date.Now
                bResult = .update폐기()
                If bResult = False Then
                    Return
                End If
                '---------------------------------------------------------
            End With
            ' The same active row that was loaded is removed, and only after the update has
            ' succeeded.
            objSheet.RemoveRows(objSheet.ActiveRowIndex, 1)
            objSheet = Nothing
        Catch ex As Exception
            ' An exception from loading or updating is reported through disErrMsg, and the row
            ' stays in the grid.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub pm사내게시판_폐기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm사내게시판_폐기.Click
        If m_bDoEvents = False Then Return
        process사내게시판_폐기()
    End Sub

    Private Sub process검색_사내게시판()
        ' The refresh menu and Enter in the search box both come here, so every search reloads
        ' through set사내게시판.
        set사내게시판()
        '----------------------------------------------------------
    End Sub

    Private Sub pm사내게시판_새로고침_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm사내게시판_새로고침.Click
        If m_bDoEvents = False Then Return
        process검색_사내게시판()
    End Sub

    Private Sub sed사내게시판_검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles sed사내게시판_검색어.KeyDown
        If m_bDoEvents = False Then Return
        ' Only Enter starts a search; any other key is ignored by this handler.
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Enter
                process검색_사내게시판()
        End Select
    End Sub

    Private Sub chk사내게시판_완료여부_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk사내게시판_완료여부.CheckedChanged
        If m_bDoEvents = False Then Return
        If chk사내게시판_완료여부.Checked = False Then
            ed사내게시판_완료일시.Text = ""
        Else
            ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting local time, so removing
            ' the Z leaves a plain "yyyy-MM-dd HH:mm:ss" text; unchecking clears the box.
            ed사내게시판_완료일시.Text = Date.Now.ToString("u").Replace("Z", "")
        End If
    End Sub

    Private Sub dt사내게시판_등록일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt사내게시판_등록일자.ValueChanged
        If m_bDoEvents = False Then Return
        ' Changing the registration date overwrites both the scheduled date-time and the
        ' registration time pickers with the same value.
        dt사내게시판_예정일시.Value = dt사내게시판_등록일자.Value
        dt사내게시판_등록시간.Value = dt사내게시판_등록일자.Value
    End Sub

    Private Sub btn사내게시판_추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn사내게시판_추가.Click
        If m_bDoEvents = False Then Return
        ' Adding a post passes the 추가 record kind to the shared save routine.
        process사내게시판저장(DbManager.cls기록종류.추가)
    End Sub

    Private Sub llb만상고객지원_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상고객지원.LinkClicked
        If m_bDoEvents = False Then Return
        openWebPage("http://www.vendor-site.example/Help/")
    End Sub

    Private Sub llb만상공지사항보기_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb만상공지사항보기.LinkClicked
        If m_bDoEvents = False Then Return
        openWebPage("http://www.vendor-site.example/Notice/List.asp")
    End Sub

    Private Sub chk사내게시판_폐기여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk사내게시판_폐기여부.CheckedChanged
        If m_bDoEvents = False Then Return
        If chk사내게시판_폐기여부.Checked = False Then
            ed사내게시판_폐기일시.Text = ""
            ed사내게시판_폐기자.Text = ""
        Else
            ' Uses the same timestamp text as the completion box and shows the worker name as
            ' discarder; unchecking clears both boxes.
            ed사내게시판_폐기일시.Text = Date.Now.ToString("u").Replace("Z", "")
            ed사내게시판_폐기자.Text = g_작업환경.작업자명
        End If
    End Sub

    Private Sub llb업데이트검사_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb업데이트검사.LinkClicked
        If m_bDoEvents = False Then Return
        Try
            ' The explicit-check flag is set before the update thread is created.
            m_bExplicitUpdateCheck = True
            createUpdateCheckThread()
        Catch ex As Exception
            ' Failures here show the full exception text instead of going through disErrMsg.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub llb다른ID로그인_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb다른ID로그인.LinkClicked
        If m_bDoEvents = False Then Return

        Try
            ' Clearing m_bDoEvents makes every guarded handler on the form ignore events while the
            ' login runs; disableThread is paired with enableThread below.
            m_bDoEvents = False
            disableThread()
            ' Passes False to processLogin, where the logout link passes True; the forms are
            ' reinitialised only when login returns True.
            If processLogin(False) = True Then initForms()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' These lines follow the Try block, so they also run after an exception; without them the
        ' guarded handlers would stay disabled.
        enableThread()
        m_bDoEvents = True
    End Sub

    Private Sub ed수량소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed수량소수점.ValueChanged
        If m_bDoEvents = False Then Return

        ' The converted text goes straight into the shared quantity decimal count, with no range
        ' check here.
        g_작업환경.n소수점자릿수_수량 = CInt(cls공통.checknull(ed수량소수점.Text, "N"))

    End Sub

    Private Sub ed단가소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed단가소수점.ValueChanged
        If m_bDoEvents = False Then Return

        g_작업환경.n소수점자릿수_단가 = CInt(cls공통.checknull(ed단가소수점.Text, "N"))

    End Sub

    Private Sub ed금액소수점_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ed금액소수점.ValueChanged
        If m_bDoEvents = False Then Return

        ' The amount setting uses n소수점자릿수, which has no suffix, unlike the quantity and unit-price
        ' settings.
        g_작업환경.n소수점자릿수 = CInt(cls공통.checknull(ed금액소수점.Text, "N"))

    End Sub

    Private Sub llb우편번호_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb우편번호.LinkClicked
        If m_bDoEvents = False Then Return

        Try
            Dim o_frm As New frm0088
            ' The dialog is modal and is disposed once it closes; no result from it is read.
            o_frm.ShowDialog()
            o_frm.Dispose()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb거래처_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb거래처.LinkClicked
        If m_bDoEvents = False Then Return

        Try
            Dim o_frm5120 As New frm5120(ScreenId)
            ' Both fields are set before ShowDialog, and nothing is read back from the dialog
            ' afterwards.
            o_frm5120.m_b자동선택 = False
            o_frm5120.m_str거래처명 = ""
            o_frm5120.ShowDialog()
            o_frm5120.Dispose()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub llb인증키요청_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb인증키요청.LinkClicked
        If m_bDoEvents = False Then Return

        openWebPage("http://www.vendor-site.example/MyPage/code_preinsert.asp")
    End Sub

#End Region


    Private Sub spread작업로그_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread작업로그.LeaveCell
        If m_bDoEvents = False Then Return
        '---------------------------------------------------------------------
        Dim objSheet As FarPoint.Win.Spread.SheetView
        objSheet = spread작업로그.ActiveSheet
        '---------------------------------------------------------------------
        ed작업내용_작업로그.Text = cls공통.checknull(objSheet.GetValue(e.NewRow, 5), "S")
        '---------------------------------------------------------------------
        objSheet = Nothing
        '---------------------------------------------------------------------
    End Sub

    Private Sub llb로그아웃_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llb로그아웃.LinkClicked
        If m_bDoEvents = False Then Return

        Try
            m_bDoEvents = False
            disableThread()
            ' Same sequence as the other-ID login, but passes True to processLogin.
            If processLogin(True) = True Then initForms()
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        enableThread()
        m_bDoEvents = True
    End Sub

End Class
