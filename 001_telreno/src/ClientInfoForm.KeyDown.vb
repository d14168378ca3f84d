' Handles keys pressed in the form's data-entry controls. Every handler here runs the same four
' shortcuts from whichever control has focus: Escape calls process종료, F4 calls process폐기, F9 calls
' process거래처정보인쇄 and F12 calls process기록. Up and PageUp move focus one control back, and Enter,
' Down and PageDown move it one control forward. The controls form two chains: one from ed결제계좌 to
' cb고객담당자, and one from ed상호 to ed담당자전자우편. Both chains end at btnAppend when it is enabled and at
' btnWrite otherwise, and Up on ed상호 goes to that same button. Each handler catches its own
' exceptions and shows them in a message box, so a failing shortcut never escapes the key event.
Option Strict On

Partial Public Class ClientInfoForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Up goes to ucb결제은행 and Down to ed예금주, whose handler sends Up back here. When the field order
    ''' is edited, both links must change together or navigation becomes one-way.
    ''' </summary>
    Private Sub ed결제계좌_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed결제계좌.KeyDown
        Try
            ' KeyValue is the key code with modifier bits removed, so Shift+F12 or Ctrl+Enter take
            ' the same branch as the bare key. A key with no Case, such as a letter or digit,
            ' matches nothing and is left to the control's normal handling.
            Select Case e.KeyValue
                ' The four shortcut branches are repeated verbatim in every handler below, so
                ' changing a shortcut means editing all of them. The procedures get no argument
                ' naming the focused control, so nothing passed here tells them where the key was
                ' pressed.
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ucb결제은행.Focus()
                ' e.Handled is left False, so the key still reaches the control's default
                ' processing after focus moves. Enter, Down and PageDown each step exactly one
                ' control forward, and PageDown skips nothing.
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed예금주.Focus()

            End Select
        Catch lsException As Exception
            ' ToString gives the exception type, message and stack trace, shown in a critical
            ' message box. The handler then returns normally and the exception goes no further
            ' than this event.
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed예금주 is second in the first chain. For example, three Down presses from ed결제계좌 pass ed예금주
    ''' and ed기초외상매입금액 and land on ed기초외상매출금액.
    ''' </summary>
    Private Sub ed예금주_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed예금주.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed결제계좌.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed기초외상매입금액.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is third in the first chain, between ed예금주 and ed기초외상매출금액. The shortcut branches match
    ''' the handlers above, so only the two focus targets set it apart.
    ''' </summary>
    Private Sub ed기초외상매입금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초외상매입금액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed예금주.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed기초외상매출금액.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is fourth in the first chain. Up goes to ed기초외상매입금액 and Down to ed기초카드외상매출금액, which in
    ''' turn sends Up back here.
    ''' </summary>
    Private Sub ed기초외상매출금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초외상매출금액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed기초외상매입금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed기초카드외상매출금액.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is the last text box of the first chain. Down hands focus to cb고객담당자, the final control
    ''' before the buttons.
    ''' </summary>
    Private Sub ed기초카드외상매출금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed기초카드외상매출금액.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed기초외상매출금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    cb고객담당자.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' cb고객담당자 closes the six-control first chain. Up returns to ed기초카드외상매출금액, and Down leaves the
    ''' fields for the buttons.
    ''' </summary>
    Private Sub cb고객담당자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb고객담당자.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed기초카드외상매출금액.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' Focus on a disabled control fails and returns False. Testing
                    ' btnAppend.Enabled first lets the key land on btnWrite instead of leaving
                    ' focus on the combo box. btnWrite's own state is not tested.
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    Else
                        btnWrite.Focus()
                    End If

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed상호 heads the second chain and Down goes to ed사업자번호. With no field before it, Up uses the
    ''' same button choice that ends each chain.
    ''' </summary>
    Private Sub ed상호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ' This follows the same rule as the other button targets, so at any moment Up
                    ' here and Down from cb고객담당자 or ed담당자전자우편 all reach the same button.
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    Else
                        btnWrite.Focus()
                    End If
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed사업자번호.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is second in the second chain, between ed상호 and ed사업장우편번호. From here, two Down presses
    ''' reach ed사업장주소.
    ''' </summary>
    Private Sub ed사업자번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업자번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed상호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed사업장우편번호.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장우편번호 sits between ed사업자번호 and ed사업장주소. Like every handler here it reacts on KeyDown, so
    ''' a held arrow key moves focus again on each auto-repeat.
    ''' </summary>
    Private Sub ed사업장우편번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장우편번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed사업자번호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed사업장주소.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장주소 sits between ed사업장우편번호 and ed사업장상가명_동. If a control is removed from the form, this
    ''' handler's reference and its neighbour's must both be updated or the class no longer
    ''' compiles.
    ''' </summary>
    Private Sub ed사업장주소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장주소.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed사업장우편번호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed사업장상가명_동.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed사업장상가명_동 sits between ed사업장주소 and ed업태. The underscore is part of the control name, and
    ''' the handler name simply appends _KeyDown to it.
    ''' </summary>
    Private Sub ed사업장상가명_동_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사업장상가명_동.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed사업장주소.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed업태.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed업태 links back to ed사업장상가명_동 and forward to ed업종.
    ''' </summary>
    Private Sub ed업태_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed업태.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed사업장상가명_동.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed업종.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed업종 links back to ed업태 and forward to ed주거래품목.
    ''' </summary>
    Private Sub ed업종_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed업종.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed업태.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed주거래품목.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed주거래품목 links back to ed업종 and forward to ed상품DC율.
    ''' </summary>
    Private Sub ed주거래품목_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed주거래품목.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed업종.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed상품DC율.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so the lowercase dc in this method's name has
    ''' no effect. The Handles clause, not the name, attaches the method to ed상품DC율, which sits
    ''' between ed주거래품목 and ed홈페이지.
    ''' </summary>
    Private Sub ed상품dc율_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed상품DC율.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed주거래품목.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed홈페이지.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed홈페이지 links back to ed상품DC율 and forward to ed비고.
    ''' </summary>
    Private Sub ed홈페이지_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed홈페이지.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed상품DC율.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed비고.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed비고 links back to ed홈페이지 and forward to ed대표자명, where the chain enters the group of four
    ''' ed대표자 controls.
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed홈페이지.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed대표자명.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is the first of the ed대표자 group. Up leaves the group for ed비고, and Down goes to
    ''' ed대표자내선번호.
    ''' </summary>
    Private Sub ed대표자명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed비고.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed대표자내선번호.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed대표자내선번호 links back to ed대표자명 and forward to ed대표자긴급전화.
    ''' </summary>
    Private Sub ed대표자내선번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자내선번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed대표자명.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed대표자긴급전화.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed대표자긴급전화 links back to ed대표자내선번호 and forward to ed대표자전자우편.
    ''' </summary>
    Private Sub ed대표자긴급전화_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자긴급전화.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed대표자내선번호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed대표자전자우편.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' This is the last of the ed대표자 group. Down moves to ed담당자명, the first of the four ed담당자
    ''' controls that end the second chain.
    ''' </summary>
    Private Sub ed대표자전자우편_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed대표자전자우편.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed대표자긴급전화.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed담당자명.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed담당자명 links back to ed대표자전자우편 and forward to ed담당자내선번호. The ed담당자 group repeats the ed대표자
    ''' group's field order.
    ''' </summary>
    Private Sub ed담당자명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed담당자명.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed대표자전자우편.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed담당자내선번호.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed담당자내선번호 links back to ed담당자명 and forward to ed담당자긴급전화.
    ''' </summary>
    Private Sub ed담당자내선번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed담당자내선번호.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed담당자명.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed담당자긴급전화.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed담당자긴급전화 links back to ed담당자내선번호 and forward to ed담당자전자우편.
    ''' </summary>
    Private Sub ed담당자긴급전화_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed담당자긴급전화.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed담당자내선번호.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ed담당자전자우편.Focus()

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' ed담당자전자우편 is the nineteenth and last control of the second chain, so 18 Down presses from
    ''' ed상호 reach it and one more reaches a button. Up goes back to ed담당자긴급전화.
    ''' </summary>
    Private Sub ed담당자전자우편_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed담당자전자우편.KeyDown
        Try
            Select Case e.KeyValue
                Case Keys.Escape
                    Call process종료()
                Case Keys.F4
                    Call process폐기()
                Case Keys.F9
                    Call process거래처정보인쇄()
                Case Keys.F12
                    Call process기록()
                Case Keys.Up, Keys.PageUp
                    ed담당자긴급전화.Focus()
                Case Keys.Enter, Keys.Down, Keys.PageDown
                    ' This uses the same Enabled test as cb고객담당자 and ed상호. If btnWrite is chosen
                    ' but cannot take focus either, Focus returns False and focus stays on
                    ' ed담당자전자우편, so the key press has no visible effect.
                    If btnAppend.Enabled Then
                        btnAppend.Focus()
                    Else
                        btnWrite.Focus()
                    End If

            End Select
        Catch lsException As Exception
            MsgBox(lsException.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
