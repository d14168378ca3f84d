' Connects the employee master screen's UI events to its processing routines: form lifecycle,
' toolbar, popup-menu and button clicks, grid cell changes, filter controls and keyboard
' shortcuts. The shared m_bDoEvents flag gates the click and CheckedChanged handlers. frm6500_Load
' keeps it False until initForms succeeds, so those events do nothing during setup or after a
' failed setup. The field KeyDown handlers move focus around a ring of controls and share the F4,
' F12 and Esc shortcuts. Activation, grid moves and form mouse movement reset the shared
' 화면보호기_시작시간 timestamp, while activation, deactivation and closing call cls작업상태.update작업상태.
Partial Public Class EmployeeMasterForm
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' Runs whenever the form raises Closing, for example after the 닫기 toolbar tool calls Me.Close.
    ''' It reads neither m_bDoEvents nor m_b오류발생, so update작업상태 is called with ScreenId and an empty
    ''' string whatever state setup left behind.
    ''' </summary>
    Private Sub frm6500_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Deactivate and Activated make the same update작업상태 call, so every switch away from this
    ''' window and back repeats it. Neither handler consults m_bDoEvents.
    ''' </summary>
    Private Sub frm6500_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        cls작업상태.update작업상태(ScreenId, "")
    End Sub

    ''' <summary>
    ''' Although its name says frmMain, this handles this form's own MouseMove. In Windows Forms,
    ''' movement over a child control raises that control's MouseMove instead, so only pointer
    ''' motion over the bare form surface refreshes 화면보호기_시작시간 here.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now
    End Sub

    ''' <summary>
    ''' Every activation refreshes the screen-saver timestamp and the work state. The m_bFirstRun
    ''' block runs only once, because it clears the flag at its end: it applies the IME setting and
    ''' puts focus on the grid. Later activations therefore leave focus where the user left it.
    ''' </summary>
    Private Sub frm6500_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now
        cls작업상태.update작업상태(ScreenId, "")
        If m_bFirstRun Then
            ' ImeMode changes only when the shared b한글IME flag is True; otherwise the form keeps
            ' whatever ImeMode it already had. The value assigned is COL_직원사용권한 as it stands.
            If Common.g_작업환경.b한글IME = True Then
                Me.ImeMode = COL_직원사용권한
            End If
            ' Focus is set here rather than in Load because a control generally cannot take focus
            ' before the form is shown and activated.
            spread직원마스터.Focus()
            m_bFirstRun = False
        End If
    End Sub

    ''' <summary>
    ''' Setup order: event handling is switched off, initForms runs, and only on success is
    ''' m_bDoEvents switched on. A False result or an exception sets m_b오류발생 and closes the form.
    ''' m_bDoEvents then stays False, so the guarded click and CheckedChanged handlers stay inert
    ''' for the rest of the form's life.
    ''' </summary>
    Private Sub frm6500_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cleared first so that any click or CheckedChanged event raised while initForms fills
            ' the controls returns at once. Without this, such an event would call process검색 or
            ' displaySpread직원마스터 before setup has finished.
            m_bDoEvents = False
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            If initForms() = False Then
                ' The Exit Sub after Close matters. Without it, execution would fall through and
                ' set m_bDoEvents to True on a form that is already closing.
                m_b오류발생 = True
                Me.Close()
                Exit Sub
            End If
            '-------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------
            m_bDoEvents = True
        Catch exThrough As Exception
            ' Any exception thrown from initForms lands here. It is shown through disErrMsg with
            ' ScreenId and the exception, and the form then closes the same way as after a False
            ' result.
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each click and CheckedChanged handler from here on follows one pattern: return at once while
    ''' m_bDoEvents is False, call one routine, and pass any exception to disErrMsg with ScreenId.
    ''' Because the exception is caught, the form stays open after a failed action.
    ''' </summary>
    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            record추가()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same guard and error path as btnAppend_Click, calling record기록 instead of record추가.
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            record기록()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Popup-menu items act as toggles. The item's Checked state is flipped first and the new value
    ''' is passed on. A first click on an unchecked 추가 item calls process추가(True); a second click
    ''' calls process추가(False).
    ''' </summary>
    Private Sub pm추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm추가.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            pm추가.Checked = Not pm추가.Checked
            process추가(pm추가.Checked)
            '-------------------------------------------------------------------------------
        Catch exThrough As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle handling as pm추가_Click, passing the flipped pm수정.Checked to process수정.
    ''' </summary>
    Private Sub pm수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm수정.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            pm수정.Checked = Not pm수정.Checked
            process수정(pm수정.Checked)
            '-------------------------------------------------------------------------------
        Catch exThrough As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same toggle pattern for 조회. The grid's Space key calls process조회(True) directly and does not
    ''' change pm조회.Checked itself.
    ''' </summary>
    Private Sub pm조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm조회.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            pm조회.Checked = Not pm조회.Checked
            process조회(pm조회.Checked)
            '-------------------------------------------------------------------------------
        Catch exThrough As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other three menu items, 삭제 is not a toggle: its Checked state is left alone and
    ''' process삭제 takes no argument.
    ''' </summary>
    Private Sub pm삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm삭제.Click
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            process삭제()
            '-------------------------------------------------------------------------------
        Catch exThrough As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Fires when the current cell changes; e.NewRow is the row being entered, so moving from row 3
    ''' to row 5 loads row 5. Moving between columns of the same row also raises LeaveCell, which
    ''' reloads that same row.
    ''' </summary>
    Private Sub spread직원마스터_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread직원마스터.LeaveCell
        Dim row As Integer
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            row = e.NewRow
            ' A grid move counts as user activity for the screen-saver timestamp, like mouse
            ' movement over the form and activation.
            Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

            ' The row is read first, and m_직원마스터 is then passed to setValueDialogItems. Swapping
            ' the two calls would hand over m_직원마스터 before the read for the new row.
            getValueSpread직원마스터(row)
            setValueDialogItems(m_직원마스터)
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Toggling schk폐기여부 in either direction reruns process검색; the handler never reads the new
    ''' Checked value itself.
    ''' </summary>
    Private Sub schk폐기여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles schk폐기여부.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            process검색()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Keeps dt직원퇴사일자 enabled only while chk직원재직여부 is unchecked. The KeyDown handlers for chk직원재직여부
    ''' and cb직원사용권한 test dt직원퇴사일자.Enabled to decide whether to stop on it, so this toggle also
    ''' reshapes the focus ring. While m_bDoEvents is False, a value set during initForms does not
    ''' update Enabled here.
    ''' </summary>
    Private Sub chk직원재직여부_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk직원재직여부.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            dt직원퇴사일자.Enabled = Not chk직원재직여부.Checked
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' None of the three filter radio buttons reads its own Checked value; each just calls
    ''' displaySpread직원마스터. When they share a container with automatic checking, one user click
    ''' raises CheckedChanged on both the button being cleared and the one being set. Selecting rb재직
    ''' while rb전체 is on therefore calls displaySpread직원마스터 twice.
    ''' </summary>
    Private Sub rb전체_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb전체.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            displaySpread직원마스터()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same as rb전체_CheckedChanged; this fires both when rb재직 gains and when it loses its check.
    ''' </summary>
    Private Sub rb재직_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb재직.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            displaySpread직원마스터()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same as the other two filter buttons. Each of these handlers returns without refreshing
    ''' while m_bDoEvents is False.
    ''' </summary>
    Private Sub rb퇴사_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb퇴사.CheckedChanged
        Try
            If m_bDoEvents = False Then Exit Sub
            '-------------------------------------------------------------------------------
            displaySpread직원마스터()
            '-------------------------------------------------------------------------------
        Catch exThrough As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrough, 0)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Grid shortcuts map single keys to the mode routines. Navigation and the other listed keys
    ''' have empty cases and e.Handled is never set, so the grid's own handling of those keys goes
    ''' ahead. Unlike the click handlers, this one does not check m_bDoEvents and has no Try block.
    ''' </summary>
    Private Sub spread직원마스터_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread직원마스터.KeyDown
        Dim iKeycode As Integer
        iKeycode = e.KeyValue
        ' KeyValue is the virtual-key code without modifier flags, so each numeric Case matches
        ' its key whether or not Shift, Ctrl or Alt is held, unless the case tests e.Control
        ' itself.
        Select Case iKeycode
            ' Space in the grid opens 조회 mode by passing True directly, whatever state the 조회 menu
            ' item or tool shows.
            Case 32 '-- SPACE
                process조회(True)
            Case 38 '-- UP
            Case 40 '-- DOWN
            Case 33 '-- PGUP
            Case 34 '-- PGDOWN
            Case 35 '-- END
            Case 36 '-- HOME
            Case 37 '-- LEFT
            Case 39 '-- RIGHT
            ' Enter in the grid opens 수정 mode with True, whereas in the field handlers Enter only
            ' moves focus to the next field.
            Case 13 '-- ENTER
                process수정(True)
            Case 16 '-- SHIFT
            Case 9 '-- TAB
            Case 8 '-- BACKSPACE
            Case 112 '-- F1 
            Case 113 '-- F2 
            Case 114 '-- F3
            Case 115 '-- F4
                ' F4 deletes from the grid as well as from every field in the ring; modifiers are
                ' not checked, so Shift+F4 or Ctrl+F4 also reach this case.
                process삭제()
            Case 116 '-- F5 
                ' F5 reruns process검색, the same routine the schk폐기여부 check box triggers.
                process검색()
            Case 117 '-- F6
            Case 118 '-- F7
            Case 119 '-- F8
            Case 120 '-- F9
            Case 121 '-- F10
            Case 122 '-- F11
            Case 123 '-- F12
            Case 45 '-- INSERT
            Case 46 '-- DELETE
            Case 16 '-- SHIFT
            ' 78 is the N key. Only while Ctrl is held does it open 추가 mode, so a plain N typed in
            ' the grid reaches no action here.
            Case 78 '-- CTRL + N
                If e.Control = True Then
                    process추가(True)
                End If
            Case 18 '-- ALT
            Case 27 '-- ESC 
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: Ctrl+N, Esc, F5 and F12. Whether this runs for keys pressed inside
    ''' child controls depends on the form's KeyPreview setting. If KeyPreview is on, this runs
    ''' first and the control's own KeyDown then runs too, and many of those handlers also map Esc
    ''' and F12.
    ''' </summary>
    Private Sub frm6500_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim iKeycode As Integer
        iKeycode = e.KeyValue
        Select Case iKeycode
            Case 32 '-- SPACE
            Case 78 '-- CTRL + N
                If e.Control = True Then
                    process추가(True)
                End If
            Case 27 '-- ESC
                process닫기()
            Case 116 '-- F5
                process검색()
            Case 123 '-- F12
                processF12()
        End Select
    End Sub


    '사용자아이디
    Private Sub ed사용자아이디_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사용자아이디.KeyDown
        ' Start of the focus ring: ed사용자아이디, ed사용자암호, ed직원번호, ed직원명, ed직원직급, ed직원직책, ed직원부서,
        ' dt직원입사일자, chk직원재직여부, dt직원퇴사일자 (only when enabled), cb직원사용권한, ed직원주민번호, dt직원생일, ed직원전화번호,
        ' ed직원긴급연락처, ed직원우편번호, ed직원주소, ed직원전자우편, ed직원급여통장, ed직원비고, then a save button. Up and
        ' PageUp (33) step back; Down, PageDown (34) and Enter step forward.
        Dim iKeycode As Integer
        iKeycode = e.KeyValue
        Select Case iKeycode
            Case 32 '-- SPACE
            Case 38 '-- UP
                ' Going back from the first field wraps to the end of the ring. The Enabled tests
                ' pick whichever save button is active. With btnAppend disabled and btnWrite
                ' enabled, Up lands on btnWrite; with both disabled, focus goes to ed직원비고 instead
                ' of a button that cannot be used.
                If btnAppend.Enabled = True Then
                    btnAppend.Focus()
                ElseIf btnWrite.Enabled = True Then
                    btnWrite.Focus()
                Else
                    ed직원비고.Focus()
                End If
            Case 40 '-- DOWN
                ed사용자암호.Focus()
            Case 33
                If btnAppend.Enabled = True Then
                    btnAppend.Focus()
                ElseIf btnWrite.Enabled = True Then
                    btnWrite.Focus()
                Else
                    ed직원비고.Focus()
                End If
            Case 34
                ed사용자암호.Focus()
            Case 37 '-- LEFT 
            Case 39 '-- RIGHT
            Case 13 '-- ENTER
                ed사용자암호.Focus()
            Case 16 '-- SHIFT
            Case 9 '-- TAB
            Case 8 '-- BACKSPACE
            Case 112 '-- F1
            Case 113 '-- F2
            Case 114 '-- F3
            Case 115 '-- F4
                ' F4 calls process삭제 from any field in the ring, whatever the field holds, and no
                ' confirmation is asked for in this handler.
                process삭제()
            Case 116 '-- F5
            Case 123 '-- F12
                processF12()
            Case 45 '-- INSERT
            Case 46 '-- DELETE
            Case 17 '-- CTRL 
            Case 16 '-- SHIFT 
            Case 18 '-- ALT
            Case 27 '-- ESC
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' ed사용자암호 sits between ed사용자아이디 and ed직원번호. Like those two neighbours, this handler has no Try
    ''' block, so an exception from a called routine is not passed to disErrMsg here.
    ''' </summary>
    Private Sub ed사용자암호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed사용자암호.KeyDown
        Dim iKeycode As Integer
        iKeycode = e.KeyValue
        Select Case iKeycode
            Case 32 '-- SPACE
            Case 38 '-- UP
                ed사용자아이디.Focus()
            Case 40 '-- DOWN
                ed직원번호.Focus()
            Case 33
                ed사용자아이디.Focus()
            Case 34
                ed직원번호.Focus()
            Case 37 '-- LEFT 
            Case 39 '-- RIGHT
            Case 13 '-- ENTER
                ed직원번호.Focus()
            Case 16 '-- SHIFT
            Case 9 '-- TAB
            Case 8 '-- BACKSPACE
            Case 112 '-- F1
            Case 113 '-- F2
            Case 114 '-- F3
            Case 115 '-- F4
                process삭제()
            Case 116 '-- F5
            Case 123 '-- F12
                processF12()
            Case 45 '-- INSERT
            Case 46 '-- DELETE
            Case 17 '-- CTRL 
            Case 16 '-- SHIFT 
            Case 18 '-- ALT
            Case 27 '-- ESC
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' ed직원번호 links ed사용자암호 behind it to ed직원명 ahead; PageUp and PageDown behave exactly like Up
    ''' and Down in this handler.
    ''' </summary>
    Private Sub ed직원번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원번호.KeyDown
        Dim iKeycode As Integer
        iKeycode = e.KeyValue
        Select Case iKeycode
            Case 32 '-- SPACE
            Case 38 '-- UP
                ed사용자암호.Focus()
            Case 40 '-- DOWN
                ed직원명.Focus()
            Case 33
                ed사용자암호.Focus()
            Case 34
                ed직원명.Focus()
            Case 37 '-- LEFT 
            Case 39 '-- RIGHT
            Case 13 '-- ENTER
                ed직원명.Focus()
            Case 16 '-- SHIFT
            Case 9 '-- TAB
            Case 8 '-- BACKSPACE
            Case 112 '-- F1
            Case 113 '-- F2
            Case 114 '-- F3
            Case 115 '-- F4
                process삭제()
            Case 116 '-- F5
            Case 123 '-- F12
                processF12()
            Case 45 '-- INSERT
            Case 46 '-- DELETE
            Case 17 '-- CTRL 
            Case 16 '-- SHIFT 
            Case 18 '-- ALT
            Case 27 '-- ESC
                process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' From ed직원명 onward, each field handler wraps its Select in Try and reports exceptions through
    ''' disErrMsg with ScreenId. The focus moves follow the same back and forward pattern.
    ''' </summary>
    Private Sub ed직원명_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원명.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원번호.Focus()
                Case 40 '-- DOWN
                    ed직원직급.Focus()
                Case 33
                    ed직원번호.Focus()
                Case 34
                    ed직원직급.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원직급.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    ''' <summary>
    ''' ed직원직급 steps back to ed직원명 and forward to ed직원직책. Left and Right have empty cases, so they
    ''' keep the control's own handling.
    ''' </summary>
    Private Sub ed직원직급_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원직급.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원명.Focus()
                Case 40 '-- DOWN
                    ed직원직책.Focus()
                Case 33
                    ed직원명.Focus()
                Case 34
                    ed직원직책.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원직책.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Empty cases such as Tab, Backspace, Delete and F1 to F3 take no action. Since e.Handled is
    ''' never set, those keys keep their normal effect in the control.
    ''' </summary>
    Private Sub ed직원직책_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원직책.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원직급.Focus()
                Case 40 '-- DOWN
                    ed직원부서.Focus()
                Case 33
                    ed직원직급.Focus()
                Case 34
                    ed직원부서.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원부서.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Forward from ed직원부서 goes to the date picker dt직원입사일자, where the arrow-key rules change.
    ''' </summary>
    Private Sub ed직원부서_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원부서.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원직책.Focus()
                Case 40 '-- DOWN
                    dt직원입사일자.Focus()
                Case 33
                    ed직원직책.Focus()
                Case 34
                    dt직원입사일자.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    dt직원입사일자.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try
    End Sub

    ''' <summary>
    ''' On the date pickers, Up and Down have empty cases, so those arrows keep the picker's own
    ''' behaviour. Only PageUp, PageDown and Enter move focus from here.
    ''' </summary>
    Private Sub dt직원입사일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원입사일자.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                Case 40 '-- DOWN
                Case 33
                    ed직원부서.Focus()
                Case 34
                    chk직원재직여부.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    chk직원재직여부.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    '직원재직여부
    Private Sub chk직원재직여부_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chk직원재직여부.KeyDown
        ' For chk직원재직여부, Down, PageDown and Enter skip dt직원퇴사일자 while it is disabled, that is,
        ' while the box is checked, and go straight to cb직원사용권한. Unlike on the pickers, Up here
        ' does move focus back to dt직원입사일자.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    dt직원입사일자.Focus()
                Case 40 '-- DOWN
                    If dt직원퇴사일자.Enabled = True Then
                        dt직원퇴사일자.Focus()
                    Else
                        cb직원사용권한.Focus()
                    End If
                Case 33
                    dt직원입사일자.Focus()
                Case 34
                    If dt직원퇴사일자.Enabled = True Then
                        dt직원퇴사일자.Focus()
                    Else
                        cb직원사용권한.Focus()
                    End If

                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    If dt직원퇴사일자.Enabled = True Then
                        dt직원퇴사일자.Focus()
                    Else
                        cb직원사용권한.Focus()
                    End If
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원퇴사일자
    Private Sub dt직원퇴사일자_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원퇴사일자.KeyDown
        ' Reachable in the ring only while enabled. PageUp returns to chk직원재직여부, and PageDown or
        ' Enter continue to cb직원사용권한. Up and Down are left to the picker.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                Case 40 '-- DOWN
                Case 33
                    chk직원재직여부.Focus()
                Case 34
                    cb직원사용권한.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    cb직원사용권한.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원사용권한
    Private Sub cb직원사용권한_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb직원사용권한.KeyDown
        ' On the combo box, Up and Down are left to the control for moving through its items.
        ' PageUp goes back to dt직원퇴사일자 when it is enabled and to chk직원재직여부 otherwise, mirroring
        ' the forward skip in chk직원재직여부_KeyDown.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                Case 40 '-- DOWN
                Case 33
                    ' Without this Enabled test, PageUp would try to focus a disabled picker,
                    ' which cannot take focus, and the user would stay on the combo box.
                    If dt직원퇴사일자.Enabled = True Then
                        dt직원퇴사일자.Focus()
                    Else
                        chk직원재직여부.Focus()
                    End If

                Case 34
                    ed직원주민번호.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원주민번호.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원주민번호
    Private Sub ed직원주민번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원주민번호.KeyDown
        ' The 주민번호 field steps back to cb직원사용권한 and forward to the date picker dt직원생일.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    cb직원사용권한.Focus()
                Case 40 '-- DOWN
                    dt직원생일.Focus()
                Case 33
                    cb직원사용권한.Focus()
                Case 34
                    dt직원생일.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    dt직원생일.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원생일
    Private Sub dt직원생일_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dt직원생일.KeyDown
        ' dt직원생일 follows the date-picker rule: Up and Down are left to the picker, PageUp goes to
        ' ed직원주민번호, and PageDown or Enter go to ed직원전화번호.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                Case 40 '-- DOWN
                Case 33
                    ed직원주민번호.Focus()
                Case 34
                    ed직원전화번호.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원전화번호.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원전화번호
    Private Sub ed직원전화번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원전화번호.KeyDown
        ' Back to dt직원생일 and forward to ed직원긴급연락처. Up works here because this is not a picker.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    dt직원생일.Focus()
                Case 40 '-- DOWN
                    ed직원긴급연락처.Focus()
                Case 33
                    dt직원생일.Focus()
                Case 34
                    ed직원긴급연락처.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원긴급연락처.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원긴급연락처
    Private Sub ed직원긴급연락처_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원긴급연락처.KeyDown
        ' Back to ed직원전화번호 and forward to ed직원우편번호.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원전화번호.Focus()
                Case 40 '-- DOWN
                    ed직원우편번호.Focus()
                Case 33
                    ed직원전화번호.Focus()
                Case 34
                    ed직원우편번호.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원우편번호.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원우편번호
    Private Sub ed직원우편번호_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원우편번호.KeyDown
        ' Back to ed직원긴급연락처 and forward to ed직원주소.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원긴급연락처.Focus()
                Case 40 '-- DOWN
                    ed직원주소.Focus()
                Case 33
                    ed직원긴급연락처.Focus()
                Case 34
                    ed직원주소.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원주소.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원주소
    Private Sub ed직원주소_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원주소.KeyDown
        ' Back to ed직원우편번호 and forward to ed직원전자우편.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원우편번호.Focus()
                Case 40 '-- DOWN
                    ed직원전자우편.Focus()
                Case 33
                    ed직원우편번호.Focus()
                Case 34
                    ed직원전자우편.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원전자우편.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원전자우편
    Private Sub ed직원전자우편_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원전자우편.KeyDown
        ' Back to ed직원주소 and forward to ed직원급여통장.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원주소.Focus()
                Case 40 '-- DOWN
                    ed직원급여통장.Focus()
                Case 33
                    ed직원주소.Focus()
                Case 34
                    ed직원급여통장.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원급여통장.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원급여통장
    Private Sub ed직원급여통장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원급여통장.KeyDown
        ' Back to ed직원전자우편 and forward to ed직원비고, the last field before the save buttons.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원전자우편.Focus()
                Case 40 '-- DOWN
                    ed직원비고.Focus()
                Case 33
                    ed직원전자우편.Focus()
                Case 34
                    ed직원비고.Focus()
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    ed직원비고.Focus()
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub
    '직원비고
    Private Sub ed직원비고_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed직원비고.KeyDown
        ' ed직원비고 closes the ring. Down, PageDown and Enter go to btnAppend if enabled, otherwise
        ' to btnWrite if enabled, otherwise wrap to ed사용자아이디. This is the same preference order
        ' ed사용자아이디 uses when going backwards.
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue

            Select Case iKeycode
                Case 32 '-- SPACE
                Case 38 '-- UP
                    ed직원급여통장.Focus()
                Case 40 '-- DOWN
                    If btnAppend.Enabled = True Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled = True Then
                        btnWrite.Focus()
                    Else
                        ed사용자아이디.Focus()
                    End If
                Case 33
                    ed직원급여통장.Focus()
                Case 34
                    If btnAppend.Enabled = True Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled = True Then
                        btnWrite.Focus()
                    Else
                        ed사용자아이디.Focus()
                    End If
                Case 37 '-- LEFT 
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                    If btnAppend.Enabled = True Then
                        btnAppend.Focus()
                    ElseIf btnWrite.Enabled = True Then
                        btnWrite.Focus()
                    Else
                        ed사용자아이디.Focus()
                    End If
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1
                Case 113 '-- F2
                Case 114 '-- F3
                Case 115 '-- F4
                    process삭제()
                Case 116 '-- F5
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select
        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    ''' <summary>
    ''' On the save buttons, Up and PageUp return to ed직원비고, and Down and PageDown wrap to ed사용자아이디.
    ''' Enter, Space and F4 have no action here, so pressing the button is left to its own keyboard
    ''' handling, and F4 does not call process삭제 while a button has focus.
    ''' </summary>
    Private Sub btnAppend_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnAppend.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue
            Select Case iKeycode

                Case 32 '-- SPACE
                Case 38
                    ed직원비고.Focus()
                Case 40 '-- DOWN
                    ed사용자아이디.Focus()
                Case 33
                    ed직원비고.Focus()
                Case 34
                    ed사용자아이디.Focus()
                Case 35 '-- END
                Case 36 '-- HOME
                Case 37 '-- LEFT
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1 
                Case 113 '-- F2 
                Case 114 '-- F3
                Case 115 '-- F4
                Case 116 '-- F5 
                Case 117 '-- F6
                Case 118 '-- F7
                Case 119 '-- F8
                Case 120 '-- F9
                Case 121 '-- F10
                Case 122 '-- F11
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select


        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    ''' <summary>
    ''' btnWrite mirrors btnAppend_KeyDown key for key, including wrapping Down to ed사용자아이디.
    ''' </summary>
    Private Sub btnWrite_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnWrite.KeyDown
        Dim iKeycode As Integer
        Try
            iKeycode = e.KeyValue
            Select Case iKeycode

                Case 32 '-- SPACE
                Case 38
                    ed직원비고.Focus()
                Case 40 '-- DOWN
                    ed사용자아이디.Focus()
                Case 33
                    ed직원비고.Focus()
                Case 34
                    ed사용자아이디.Focus()
                Case 35 '-- END
                Case 36 '-- HOME
                Case 37 '-- LEFT
                Case 39 '-- RIGHT
                Case 13 '-- ENTER
                Case 16 '-- SHIFT
                Case 9 '-- TAB
                Case 8 '-- BACKSPACE
                Case 112 '-- F1 
                Case 113 '-- F2 
                Case 114 '-- F3
                Case 115 '-- F4
                Case 116 '-- F5 
                Case 117 '-- F6
                Case 118 '-- F7
                Case 119 '-- F8
                Case 120 '-- F9
                Case 121 '-- F10
                Case 122 '-- F11
                Case 123 '-- F12
                    processF12()
                Case 45 '-- INSERT
                Case 46 '-- DELETE
                Case 17 '-- CTRL 
                Case 16 '-- SHIFT 
                Case 18 '-- ALT
                Case 27 '-- ESC
                    process닫기()
            End Select


        Catch exThrug As System.Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", exThrug, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Toolbar dispatch by tool Key. For 추가, 수정 and 조회 the tool is fetched as a StateButtonTool,
    ''' and its Checked value is passed as read at this point. Unlike the popup-menu handlers,
    ''' nothing is flipped here. A Key not listed falls through with no action.
    ''' </summary>
    Private Sub utbm1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Assigning a fetched tool to this variable requires the 추가, 수정 and 조회 tools to be state
        ' buttons; a tool of another type under those keys makes the conversion throw. This
        ' handler has no Try block, so such an exception, or one from any routine it calls, is not
        ' reported through disErrMsg.
        Dim tbsChk As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim strKey As String

        If m_bDoEvents = False Then Exit Sub
        '-------------------------------------------------------------------------------
        strKey = e.Tool.Key
        If strKey = "추가" Then
            tbsChk = ToolbarsManager.Tools("추가")
            process추가(tbsChk.Checked)
        ElseIf strKey = "수정" Then
            tbsChk = ToolbarsManager.Tools("수정")
            process수정(tbsChk.Checked)
        ElseIf strKey = "조회" Then
            tbsChk = ToolbarsManager.Tools("조회")
            process조회(tbsChk.Checked)
        ElseIf strKey = "폐기" Then
            ' 폐기 maps to process삭제, the same routine as pm삭제 and the F4 key.
            process삭제()
        ElseIf strKey = "엑셀파일로저장" Then
            ' Saving to an Excel file is reachable only from the toolbar; no key or menu handler
            ' calls process엑셀파일로저장.
            process엑셀파일로저장()
        ElseIf strKey = "미리보기" Then
            ' 미리보기 and 인쇄 share process인쇄 and differ only in its Boolean: True for 미리보기, False for
            ' 인쇄.
            process인쇄(True)
        ElseIf strKey = "인쇄" Then
            process인쇄(False)
        ElseIf strKey = "닫기" Then
            ' 닫기 closes the form directly rather than through process닫기, which Esc uses. Me.Close
            ' raises Closing and its update작업상태 call, and Exit Sub then leaves the handler at
            ' once.
            Me.Close()
            Exit Sub
        End If
        '-------------------------------------------------------------------------------

    End Sub

#End Region


End Class
