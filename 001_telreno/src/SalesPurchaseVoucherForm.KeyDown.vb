Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ignored while m_bDoEvents is False, like the key handlers.
    ''' </summary>
    Private Sub btn어음금액대입_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn어음금액대입.Click
        ' The m_bDoEvents check and the 어음금액대입 call are both inside the Try. An exception from
        ' 어음금액대입 is reported through disErrMsg instead of escaping the click event, and the click
        ' then ends normally.
        Try
            ' While m_bDoEvents is False the click is dropped without any message. A click made
            ' during that time is not queued, so it has no later effect once the flag becomes True
            ' again.
            If m_bDoEvents = False Then Exit Sub

            어음금액대입(True, True)
        Catch ex As Exception
            ' Keeps any exception inside the event handler and reports it under this screen's id.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Every Enter/Leave pair in this file writes to the same two fields, m_old배경 and m_old전경. Only
    ''' one saved colour pair exists at a time. A field that needs its own colours kept across other
    ''' fields' focus changes would need its own storage.
    ''' </summary>
    Private Sub ed공급가액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Enter
        ' Save the field's own colours before applying the highlight. The Leave handler writes
        ' these back, so swapping the order here would make Leave restore the highlight instead.
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        ' The highlight colours are read from g_작업환경 on every Enter and are not cached on the
        ' form. A change made there takes effect the next time any of these fields gains focus.
        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' The Enter and Leave handlers do not test m_bDoEvents, unlike the key handlers. The highlight
    ''' is applied and removed even while keys are being ignored.
    ''' </summary>
    Private Sub ed공급가액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed공급가액.Leave
        ' Puts back what the matching Enter saved. This relies on no other field's Enter running
        ' in between.
        CType(sender, TextBox).BackColor = m_old배경
        ' The cast to TextBox has no Try around it. If this handler were attached to a control
        ' that is not a TextBox, the InvalidCastException would leave the event unhandled here.
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Supply value is the first amount field. Down/Enter/PageDown go to VAT, and Up/PageUp leave
    ''' the text boxes for the ledger grid. The remaining keys are the shortcuts repeated in every
    ''' handler on this form.
    ''' </summary>
    Private Sub ed공급가액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed공급가액.KeyDown
        ' Exceptions from the Focus calls or from any process method go to the Catch below. A
        ' failing shortcut is reported through disErrMsg and the key event still completes.
        Try
            ' When m_bDoEvents is False the handler returns before the Select, so neither
            ' navigation nor any shortcut runs. e.Handled is never set in this file, so the key is
            ' left to the TextBox's normal processing.
            If m_bDoEvents = False Then Exit Sub

            ' KeyValue is the bare key code with modifiers stripped. Shift+Enter or Ctrl+Down
            ' still navigate, and F5 to F12 fire with any modifier held; only the digit shortcuts
            ' test Alt.
            Select Case e.KeyValue
                ' Down, Enter and PageDown share one target, so each steps forward by one field.
                ' The forward chain is ed부가세, ed합계금액, ed운반비 when enabled, ed외상금액, ed현금금액, ed은행금액,
                ' ed카드금액, ed적요, ed비고, ed내부전달사항 and then btn저장후계속.
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    ' The Boolean returned by Focus is not checked. If ed부가세 cannot take focus,
                    ' the caret simply stays in this field and no error is raised.
                    Me.ed부가세.Focus()
                    ' Exit Sub leaves at once. Nothing follows the Select, so the shortcut cases,
                    ' which do not exit, reach the same end by running off the bottom of their
                    ' case.
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    ' Up is the exit at the top of the chain: it goes to spread매입매출장 and does not
                    ' wrap round to the last field. No handler in this file moves focus from the
                    ' grid back into the text fields.
                    Me.spread매입매출장.Focus()
                    Exit Sub
                ' Without Alt the digit is not acted on here and is typed into the field as usual.
                Case Keys.D1
                    ' Select Case on KeyValue cannot match a modifier as part of the key. That is
                    ' why the Alt test sits inside the case rather than in the Case clause itself.
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                ' F5, F6 and F7 call their process methods with no condition. The same key does
                ' the same thing from whichever field in the chain has focus.
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                ' F11 and F12 both pass False. Every call of these two methods in this file uses
                ' that same argument, the form-level handler included.
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                ' Escape calls process닫기 with no check of its own beforehand. Anything that must
                ' happen before closing has to be handled inside process닫기.
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            ' The message text and the trailing 0 are identical in every Catch of this file.
            ' Errors from any field or shortcut are reported the same way, and only ex tells them
            ' apart.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Same save-then-highlight sequence as the supply field. Enter fires for any focus change,
    ''' including a mouse click, not only for moves made by the arrow-key chain.
    ''' </summary>
    Private Sub ed부가세_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' What this writes back is the pair stored by the most recent Enter of any field. If two of
    ''' these fields had different normal colours, that pair decides the result, not this field's
    ''' own earlier colours.
    ''' </summary>
    Private Sub ed부가세_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed부가세.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' VAT sits between supply value (Up) and total (Down).
    ''' </summary>
    Private Sub ed부가세_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed부가세.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' The shortcut cases below are copied into every KeyDown handler in this file. A new
            ' shortcut has to be added to each handler, including the form-level one, or it will
            ' work only from some fields.
            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed합계금액.Focus()
                    Exit Sub
                ' Up returns to ed공급가액, mirroring that field's Down. The two handlers together
                ' make a two-step round trip that ends where it started.
                Case Keys.Up, Keys.PageUp
                    Me.ed공급가액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The total field gets the same highlight regardless of which way focus arrives. That includes
    ''' arriving from ed외상금액's Up when ed운반비 is disabled.
    ''' </summary>
    Private Sub ed합계금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    ''' <summary>
    ''' Restores the shared pair; the freight branch in this field's KeyDown does not affect which
    ''' colours are written back here.
    ''' </summary>
    Private Sub ed합계금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed합계금액.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Total is the field where the chain branches on whether freight is available.
    ''' </summary>
    Private Sub ed합계금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed합계금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' With ed운반비 disabled, Enter here goes to ed외상금액, and Up from ed외상금액 comes back here.
            ' With ed운반비 enabled, the same two keys pass through ed운반비 in both directions.
            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    ' Focus on a disabled control does nothing, so freight is skipped when
                    ' disabled rather than leaving focus stuck on the total.
                    If Me.ed운반비.Enabled Then
                        Me.ed운반비.Focus()
                    Else
                        Me.ed외상금액.Focus()
                    End If
                    Exit Sub
                ' Up is unconditional here because nothing in this file disables or checks ed부가세.
                Case Keys.Up, Keys.PageUp
                    Me.ed부가세.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    ''' <summary>
    ''' The freight field can still be reached by mouse while enabled. This highlight then applies
    ''' just as it does through the keyboard chain.
    ''' </summary>
    Private Sub ed운반비_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed운반비_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed운반비.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Freight is only reachable by keyboard when enabled. Up goes back to the total and Down
    ''' continues to the credit amount.
    ''' </summary>
    Private Sub ed운반비_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed운반비.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' This handler runs only while ed운반비 has focus, and a disabled control cannot hold
            ' focus. Its two exits therefore need no Enabled check of their own.
            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    ' Down always continues to ed외상금액, which is also where the total's Down lands
                    ' when freight is skipped. Both routes converge on the same next field.
                    Me.ed외상금액.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    Me.ed합계금액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Credit is the first field after the freight branch. Focus can arrive here from either ed운반비
    ''' or ed합계금액, and the shared colour pair is saved the same way in both cases.
    ''' </summary>
    Private Sub ed외상금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed외상금액.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed외상금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed외상금액.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Credit amount. Up must make the same freight check as the total's Down path so the two
    ''' directions stay mirror images.
    ''' </summary>
    Private Sub ed외상금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed외상금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                ' Down from here is unconditional to ed현금금액. Only the Up direction depends on
                ' ed운반비.Enabled, matching the one conditional branch in the total's handler.
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed현금금액.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    ' Disabled freight is skipped going up too, landing on the total.
                    If Me.ed운반비.Enabled Then
                        Me.ed운반비.Focus()
                    Else
                        Me.ed합계금액.Focus()
                    End If
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Cash is entered by the chain from ed외상금액 going down or from ed은행금액 going up. The highlight
    ''' is independent of direction.
    ''' </summary>
    Private Sub ed현금금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed현금금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed현금금액.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Cash amount, between credit (Up) and bank (Down).
    ''' </summary>
    Private Sub ed현금금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed현금금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' The keys are compared with Keys members. Keys.Enter and Keys.Return share one value,
            ' so the Enter key matches this case whichever name is used.
            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed은행금액.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    Me.ed외상금액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                ' F5 calls process현금금액 even when focus is already in ed현금금액. No handler compares a
                ' shortcut with the field it is pressed in.
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Bank sits in the middle of the three payment-method fields and uses the same shared colour
    ''' pair as its neighbours.
    ''' </summary>
    Private Sub ed은행금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed은행금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed은행금액.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Bank amount, between cash (Up) and card (Down).
    ''' </summary>
    Private Sub ed은행금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed은행금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed카드금액.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    Me.ed현금금액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    ' As with F5 in the cash field, F6 here calls process은행금액 from inside the bank
                    ' field itself. The shortcut is not turned into plain navigation.
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Card is the last amount field in the chain and is highlighted like the others.
    ''' </summary>
    Private Sub ed카드금액_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed카드금액_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed카드금액.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Card amount is the last payment field. Down leaves the amounts for the summary note.
    ''' </summary>
    Private Sub ed카드금액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed카드금액.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    ' Down leaves the run of amount fields for ed적요. At neither end of the whole
                    ' chain does focus wrap round to the other end.
                    Me.ed적요.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    Me.ed은행금액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The text fields after the amounts share the highlight logic, so a change to the saved-colour
    ''' scheme has to cover these handlers as well.
    ''' </summary>
    Private Sub ed적요_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed적요_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed적요.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Summary note, between card amount (Up) and remarks (Down).
    ''' </summary>
    Private Sub ed적요_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed적요.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' From ed카드금액, Enter lands here, a second Enter goes on to ed비고, and Up from here
            ' returns to ed카드금액.
            Select Case e.KeyValue
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed비고.Focus()
                    Exit Sub
                Case Keys.Up, Keys.PageUp
                    Me.ed카드금액.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Remarks keeps the same Enter behaviour as the amount fields. The highlight does not depend
    ''' on whether the field holds text or a number.
    ''' </summary>
    Private Sub ed비고_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Enter
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed비고_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed비고.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Remarks, between the summary note (Up) and the internal note (Down).
    ''' </summary>
    Private Sub ed비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed비고.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' Here and in the handlers after it, Up is listed before Down. Case order does not
            ' change the result, because each key value matches only one clause.
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed적요.Focus()
                    Exit Sub
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.ed내부전달사항.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The internal note uses the same shared colour pair as the amount fields.
    ''' </summary>
    Private Sub ed내부전달사항_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Enter
        ' The internal note's colours are stored in the same two fields, overwriting whatever the
        ' previous Enter had saved.
        m_old배경 = CType(sender, TextBox).BackColor
        m_old전경 = CType(sender, TextBox).ForeColor

        CType(sender, TextBox).BackColor = g_작업환경.커서_배경색상
        CType(sender, TextBox).ForeColor = g_작업환경.커서_전경색상
    End Sub

    Private Sub ed내부전달사항_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ed내부전달사항.Leave
        CType(sender, TextBox).BackColor = m_old배경
        CType(sender, TextBox).ForeColor = m_old전경
    End Sub

    ''' <summary>
    ''' Last text field in the chain. Down/Enter/PageDown hand focus to the save-and-continue
    ''' button.
    ''' </summary>
    Private Sub ed내부전달사항_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed내부전달사항.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed비고.Focus()
                    Exit Sub
                ' Reaching btn저장후계속 this way only moves focus. process저장후계속 is called by F11 in
                ' this field, not by Down or Enter.
                Case Keys.Down, Keys.Enter, Keys.PageDown
                    Me.btn저장후계속.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Only Up is mapped for navigation here. Down and Enter are not handled, so the button's own
    ''' handling of them is left as is.
    ''' </summary>
    Private Sub btn저장후계속_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후계속.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' The shortcut block stays active on the button, so F11, F12 and Escape still work
            ' once the chain has moved focus here.
            Select Case e.KeyValue
                ' Up goes back to ed내부전달사항, closing the loop with that field's Down.
                Case Keys.Up, Keys.PageUp
                    Me.ed내부전달사항.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Up returns to the internal note, the same target as the other button. No Down path in these
    ''' handlers moves focus onto this button.
    ''' </summary>
    Private Sub btn저장후닫기_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn저장후닫기.KeyDown
        Try
            If m_bDoEvents = False Then Exit Sub

            ' This button has the same Up target and the same shortcut block as btn저장후계속. Keys
            ' behave alike on both buttons once either has focus.
            Select Case e.KeyValue
                Case Keys.Up, Keys.PageUp
                    Me.ed내부전달사항.Focus()
                    Exit Sub
                Case Keys.D1
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Form-level copy of the shortcuts without any field navigation. It runs only for key events
    ''' the form itself receives.
    ''' </summary>
    Private Sub frm2120_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The m_bDoEvents guard applies here too, so the form-level shortcuts are suspended
        ' together with the field ones. If the form's KeyPreview were set, this handler would also
        ' run before the focused control's handler, and each shortcut would fire twice for one key
        ' press.
        Try
            If m_bDoEvents = False Then Exit Sub

            ' There are no arrow, Enter or Page cases in this handler, so navigation keys that
            ' reach the form are left alone.
            Select Case e.KeyValue
                Case Keys.D1
                    ' Alt is required so a plain 1 or 2 reaching the form is not treated as a
                    ' lookup.
                    If e.Alt Then Call process거래처최근거래내역조회()
                Case Keys.D2
                    If e.Alt Then Call process거래처거래처원장조회()
                ' The F-key block matches the field handlers case for case, so the same shortcuts
                ' work when the form itself has the key event.
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F11
                    Call process저장후계속(False)
                Case Keys.F12
                    Call process저장후닫기(False)
                Case Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            ' Uses the same report as the field handlers, so an error here cannot be told apart by
            ' message from one raised in a field.
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

End Class
