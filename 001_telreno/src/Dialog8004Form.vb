''' <summary>
''' Gathers the closing date, the next-year date and the balance categories to carry forward, then
''' passes them to cls차기이월 to run the carry-forward (차기이월) job. On load, both dates default from the
''' year of g_작업환경.작업일자, and every category checkbox is ticked. Event handlers do nothing while
''' m_bDoEvents is False. That flag turns True only after loading succeeds, so events raised during
''' initialization are ignored. If loading throws, the error is shown, m_b오류발생 is set and the form
''' closes. The asset, liability and equity checkboxes are kept in the same state as one another.
''' </summary>
Public Class Dialog8004Form
    '**********************************************************************************
    '   [1. 화면 Common 정보]
    '       1) 시스템 분류   : 4.회계
    '       2) 관련 DB       : VB.*
    '       3) File Name     : Dialog8004Form.vb
    '       4) Form 설 명    : 차기이월 작업
    '**********************************************************************************
    Public Const SCR_ID As String = "8004-차기"
    '**********************************************************************************
    '  외부프로그램에서 변수입력 받을 변수 선언
    '**********************************************************************************
    Public m_strCallerID As String = "" '    호출한곳의 ID

    ''' <summary>
    ''' Set to True only when Dialog8004Form_Load fails, just before the form closes itself.
    ''' </summary>
    Public m_b오류발생 As Boolean = False '   강제 종료시키기 위한 변수
    ''' <summary>
    ''' Guard read by every handler except btn취소. It stays False until initForms has finished
    ''' without error.
    ''' </summary>
    Dim m_bDoEvents As Boolean = False

    Private Sub initProcess(ByVal bVal As Boolean)
        chk상품재고.Checked = bVal
        chk거래처외상잔액.Checked = bVal
        chk계좌잔액.Checked = bVal
        chk카드잔액.Checked = bVal
        chk자산계정.Checked = bVal
        chk부채계정.Checked = bVal
        chk자본계정.Checked = bVal
    End Sub

    Private Sub initFirst()
        ' The year is padded to four digits before parsing. For example, a work date of 2023-06-15
        ' gives a closing date of 2023-12-31 and a next-year date of 2024-01-01.
        dt당기연도.Value = Date.Parse(Format(g_작업환경.작업일자.Year, "0000") & "-12-31")
        dt차기연도.Value = Date.Parse(Format(g_작업환경.작업일자.Year + 1, "0000") & "-01-01")
    End Sub

    Private Sub initForms()
        initFirst()
        ' This runs while m_bDoEvents is still False, so the account checkbox handlers do not
        ' react to these changes.
        initProcess(True)
    End Sub

    Private Sub process이월(Optional ByRef sb1 As StatusBar = Nothing)
        Dim clsThisForm As cls차기이월
        Dim bExec As Boolean

        ' Anything other than a Yes answer leaves the method before the job object is created.
        If MsgBox("차기이월 작업 확인 !!!" & ControlChars.CrLf & ControlChars.CrLf &
                  "차기이월 작업을 실행 하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Exit Sub

        clsThisForm = New cls차기이월("", "")
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            clsThisForm.당기연도 = CDate(dt당기연도.Value)
            clsThisForm.차기연도 = CDate(dt차기연도.Value)
            ' The checkbox controls themselves are passed, not their Checked values. sb1 may be
            ' Nothing, and the status-bar update below is skipped in that case.
            bExec = clsThisForm.차기이월(SCR_ID, chk상품재고, chk거래처외상잔액, chk계좌잔액, chk카드잔액, chk자산계정, chk부채계정, chk자본계정, sb1)

            ' 잘 수행되었음
            If bExec = True Then
                MsgBox("차기이월 작업이 정상적으로 수행되었습니다.", MsgBoxStyle.Information, "차기이월 작업")
            End If

            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "차기이월 작업 완료."
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Dialog8004Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bOK As Boolean = True

        m_bDoEvents = False
        Try
            initForms()
        Catch ex As Exception
            bOK = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        If bOK = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If
        m_bDoEvents = True
    End Sub

    Private Sub btn이월_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn이월.Click
        If m_bDoEvents = False Then Exit Sub
        process이월(MainStatusBar)
    End Sub

    Private Sub dt당기연도_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dt당기연도.ValueChanged
        If m_bDoEvents = False Then Exit Sub
        ' Keeps the next-year date on January 1 of the year after the chosen closing date. For
        ' example, choosing 2024-12-31 sets 2025-01-01.
        dt차기연도.Value = Date.Parse(Format(Me.dt당기연도.DateTime.Year + 1, "0000") & "-01-01")
    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click
        Me.Close()
    End Sub

    Private Sub btn전체선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn전체선택.Click
        If m_bDoEvents = False Then Exit Sub
        initProcess(True)
    End Sub

    Private Sub btn전체해제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn전체해제.Click
        If m_bDoEvents = False Then Exit Sub
        initProcess(False)
    End Sub

    Private Sub chk자산계정_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk자산계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        ' Ticking or clearing any one of the asset, liability and equity checkboxes copies that
        ' state to the other two, so the three are selected together.
        chk부채계정.Checked = chk자산계정.Checked
        chk자본계정.Checked = chk자산계정.Checked
    End Sub

    Private Sub chk부채계정_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk부채계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        chk자산계정.Checked = chk부채계정.Checked
        chk자본계정.Checked = chk부채계정.Checked
    End Sub

    Private Sub chk자본계정_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk자본계정.CheckedChanged
        If m_bDoEvents = False Then Exit Sub
        chk자산계정.Checked = chk자본계정.Checked
        chk부채계정.Checked = chk자본계정.Checked
    End Sub
End Class
