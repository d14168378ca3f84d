' Grid event handlers for the 매입매출장 sheet, plus the payment fields below it, that keep each row's
' columns and the voucher totals consistent while the user edits. Cell edits and Enter presses
' both route through column-specific logic that recomputes dependent cells, calls calcSpread for
' totals, and moves the active cell to the next column to fill. The shared m_bDoEvents flag is
' cleared while a handler runs and restored at the end, so cell and text changes made by code do
' not re-enter these handlers. The payment methods split the grand total plus 운반비 across 현금, 은행,
' 카드 and 어음 by assigning the remainder to one field.
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class SalesPurchaseVoucherForm
    Inherits Form

    ''' <summary>
    ''' Applies the consequences of finishing an edit in one cell, choosing by column: 2–6 look up a
    ''' product, 10–11 recompute the amount, 13–15 keep amount, 부가세 and total consistent, and 16 or
    ''' later advances to the next row. b상품선택 allows the product lookup; EditModeOff passes True.
    ''' </summary>
    Private Sub processEditModeOff(row As Integer, col As Integer, Optional b상품선택 As Boolean = False)
        Dim strCell값 As String
        Dim n단가 As Double
        Dim n금액 As Double
        Dim n부가세 As Double
        Dim n합계금액 As Double
        Dim b수량수정됨 As Boolean

        Try
            ' Cleared so that SetValue, focus and active-cell changes below do not trigger the
            ' guarded handlers again. Exit Try jumps to the restore at the end, so the flag comes
            ' back even on early exits.
            m_bDoEvents = False

            strCell값 = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text)
            Select Case col
                Case 2 To 6
                    ' An empty lookup cell on the last row means the user has finished entering
                    ' lines, so focus leaves the grid for the payment area. 현금금액 is used if it is
                    ' enabled, otherwise 비고.
                    If Trim(strCell값) = "" Then
                        If row = spread매입매출장.ActiveSheet.RowCount - 1 Then
                            If ed현금금액.Enabled Then
                                ed현금금액.Focus()
                            Else
                                ed비고.Focus()
                            End If
                        End If
                        Exit Try
                    End If

                    b수량수정됨 = False
                    If b상품선택 Then
                        ' 상품선택 reports whether a product was applied to the row. Only then is
                        ' column 10 defaulted to "1" and 적요 rebuilt, so a failed lookup leaves
                        ' those cells untouched.
                        b수량수정됨 = 상품선택(strCell값)
                        If b수량수정됨 Then
                            With spread매입매출장.ActiveSheet
                                If Trim(.Cells(row, 10).Text) = "" Then
                                    .Cells(row, 10).Text = "1"
                                End If
                            End With
                            autoMake적요(True)
                        End If
                    End If

                    Call calcSpread()

                    With spread매입매출장.ActiveSheet
                        ' Jumps to column 10 only when a product was actually selected in this
                        ' call and column 5 now holds a value; otherwise the cursor stays where
                        ' the grid put it.
                        If Not Trim(.Cells(row, 5).Text) = "" And b상품선택 And b수량수정됨 Then
                            .ActiveColumnIndex = 10
                        End If
                    End With
                Case 10, 11
                    ' When the assembly setting is on, changing the column 10 value on a row also
                    ' recalculates the component rows through calc조립부품수량.
                    If g_작업환경.조립품선택시_b부품포함여부 And col = 10 Then
                        Call calc조립부품수량(row)
                    End If
                    If col = 11 Then
                        With spread매입매출장.ActiveSheet
                            n단가 = cls공통.checknull(.GetValue(row, col), "D")

                            ' Negative input is flipped to its absolute value and the user is
                            ' warned, so column 11 never keeps a negative number; a negative sign
                            ' belongs in the quantity instead.
                            If n단가 < 0 Then
                                .SetValue(row, col, Math.Abs(n단가))
                                MsgBox("단가는 음수(-)를 사용할 수 없습니다." & vbNewLine & vbNewLine & "환입/환출인 경우 수량은 음수(-)로 입력하고 단가는 양수(+)로 지정합니다." & vbNewLine, vbExclamation)
                            End If

                            ' Highlights the cell white-on-blue when its value is below column 9
                            ' on the same row and resets it to black-on-white otherwise. Empty
                            ' cells compare as zero through checknull.
                            If CDbl(cls공통.checknull(.GetValue(row, col), "D")) < CDbl(cls공통.checknull(.GetValue(row, 9), "D")) Then
                                .Cells(row, col).ForeColor = Color.White
                                .Cells(row, col).BackColor = Color.Blue
                            Else
                                .Cells(row, col).ForeColor = Color.Black
                                .Cells(row, col).BackColor = Color.White
                            End If
                        End With
                    End If
                    Call calc금액(row)
                    Call calcSpread()

                    ' Cursor advancement is skipped while m_bIsFirstTime is set. Otherwise column
                    ' 10 moves to 11 and column 11 skips ahead to the total column 15.
                    If Not m_bIsFirstTime Then
                        If col = 10 Then
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 11
                        Else
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                        End If
                    End If
                Case 13
                    n금액 = cls공통.checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D")

                    ' Amount edited directly: 부가세 is derived from it. With a rate of 10, an amount
                    ' of 10000 gives 부가세 round_internal(1000) = 1000 and a total of 11000. With
                    ' the checkbox off, 부가세 is 0 and the total equals the amount.
                    If Not chk부가세계산.Checked Then
                        n부가세 = 0
                        n합계금액 = n금액
                    Else
                        n부가세 = cls작업환경.round_internal(n금액 * (g_작업환경.d부가세율 / 100))
                        n합계금액 = n금액 + n부가세
                    End If

                    spread매입매출장.ActiveSheet.SetValue(row, 13, n금액)
                    spread매입매출장.ActiveSheet.SetValue(row, 14, n부가세)
                    spread매입매출장.ActiveSheet.SetValue(row, 15, n합계금액)

                    ' calc수량 runs after columns 13–15 are written, so it works backward from the
                    ' new amount rather than the old one.
                    Call calc수량(row)
                    Call calcSpread()

                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 14
                Case 14
                    n금액 = cls공통.checknull(spread매입매출장.ActiveSheet.GetValue(row, 13), "D")
                    n부가세 = cls공통.checknull(spread매입매출장.ActiveSheet.GetValue(row, 14), "D")

                    ' A manually entered 부가세 conflicts with 부가세 calculation being off. Yes turns
                    ' the checkbox on and keeps the value, No zeroes the 부가세, and Cancel leaves
                    ' the row without writing anything.
                    If n부가세 <> 0 And Not chk부가세계산.Checked Then
                        Select Case MsgBox("부가세 계산을 안하도록 지정된 상태입니다." & vbNewLine & vbNewLine & "화면 우측 상단의 [세액포함]을 체크한 후에 작업을 계속할 수 있습니다." & vbNewLine & vbNewLine & "부가세를 사용하도록 지정하겠습니까?", vbExclamation + vbYesNoCancel)
                            Case vbYes
                                chk부가세계산.Checked = True
                            Case vbCancel
                                Exit Try
                            Case vbNo
                                n부가세 = 0
                        End Select
                    End If

                    ' The total is always rebuilt as amount plus 부가세, so columns 13–15 stay
                    ' additive whichever branch was taken.
                    n합계금액 = n금액 + n부가세

                    spread매입매출장.ActiveSheet.SetValue(row, 14, n부가세)
                    spread매입매출장.ActiveSheet.SetValue(row, 15, n합계금액)

                    Call calcSpread()

                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                Case 15
                    n합계금액 = cls공통.checknull(spread매입매출장.ActiveSheet.GetValue(row, 15), "D")

                    If chk부가세계산.Checked Then
                        ' Total edited directly: the amount is backed out of it and 부가세 takes the
                        ' remainder, so amount + 부가세 equals the total exactly despite rounding.
                        ' With a rate of 10 and a total of 11000: 11000 / 1.1 = 10000, and 부가세 =
                        ' 1000.
                        n금액 = cls작업환경.round_internal(n합계금액 / ((g_작업환경.d부가세율 + 100) / 100))
                        n부가세 = n합계금액 - n금액
                    Else
                        n금액 = n합계금액
                        n부가세 = 0
                    End If

                    With spread매입매출장.ActiveSheet
                        .SetValue(row, 13, n금액)
                        .SetValue(row, 14, n부가세)
                        .SetValue(row, 15, n합계금액)
                    End With

                    Call calc수량(row)
                    Call calcSpread()

                    spread매입매출장.ActiveSheet.ActiveColumnIndex = 16
                Case Is >= 16
                    With spread매입매출장.ActiveSheet
                        ' A row whose column 4 is empty is not advanced past, so the cursor cannot
                        ' move onto a new row from an unfilled line.
                        If Trim(.Cells(row, 4).Text) = "" Then Exit Try

                        Call do다음행처리(row)
                        Call calcSpread()
                    End With
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        m_bDoEvents = True
    End Sub
    Private Sub spread매입매출장_EditModeOff(sender As Object, e As System.EventArgs) Handles spread매입매출장.EditModeOff
        Dim col As Integer
        Dim row As Integer

        ' Skipped while another handler holds the flag, so edit-end events caused by programmatic
        ' changes are ignored.
        If Not m_bDoEvents Then Exit Sub

        With spread매입매출장.ActiveSheet
            row = .ActiveRowIndex
            col = .ActiveColumnIndex

            ' Removes the cursor border that KeyDown paints on the active cell.
            .Cells(row, col).ResetBorder()

            ' m_strOldCellValue is compared as a string with the cell's new value; any difference
            ' marks the item rows as modified.
            If Not m_strOldCellValue = cls공통.checknull(.GetValue(row, col), "S") Then
                m_b품목수정됨 = True
            End If
        End With

        ' Ending any edit clears the saved state, even if the value did not change.
        m_b전표저장됨 = False

        Call processEditModeOff(row, col, True)
    End Sub
    ''' <summary>
    ''' Increments the caller's row before inserting, so the new row lands directly after the old
    ''' one and the caller's variable points at it.
    ''' </summary>
    Private Sub do행추가(ByRef row As Integer)
        row = row + 1
        spread매입매출장.ActiveSheet.AddRows(row, 1)
    End Sub
    ''' <summary>
    ''' Moves to the next row, appending one if the current row is the last. It places the cursor in
    ''' column 5 and scrolls the viewport back to the first column. Because row is ByRef, the
    ''' caller's variable ends on the new row.
    ''' </summary>
    Private Sub do다음행처리(ByRef row As Integer)
        Dim sheet As SheetView

        With spread매입매출장
            sheet = .ActiveSheet
            If row = sheet.RowCount - 1 Then
                Call do행추가(row)
            Else
                row = row + 1
            End If

            sheet.SetActiveCell(row, 5)
            sheet.AddSelection(row, 5, 1, 1)

            ' Resets horizontal scrolling so the lookup column is visible after jumping from the
            ' far-right columns.
            .SetViewportLeftColumn(.GetActiveColumnViewportIndex, 0)
        End With
    End Sub
    Private Sub spread매입매출장_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles spread매입매출장.KeyDown
        Dim col As Integer
        Dim row As Integer
        Dim strCell값 As String

        Try
            ' The check comes before the flag is cleared, so a key press during a guarded
            ' operation is ignored entirely.
            If Not m_bDoEvents Then Exit Sub

            m_bDoEvents = False

            ' row and col are only read when rows exist; the Enter branch re-checks RowCount
            ' before using them.
            If spread매입매출장.ActiveSheet.RowCount > 0 Then
                row = spread매입매출장.ActiveSheet.ActiveRowIndex
                col = spread매입매출장.ActiveSheet.ActiveColumnIndex
                strCell값 = Trim(spread매입매출장.ActiveSheet.Cells(row, col).Text)
            Else
                strCell값 = ""
            End If

            Select Case e.KeyValue
                Case Keys.Enter
                    If spread매입매출장.ActiveSheet.RowCount <= 0 Then Exit Select
                    spread매입매출장.ActiveSheet.Cells(row, col).ResetBorder()

                    Select Case col
                        Case 1, 2, 3, 4, 5, 6, 7
                            ' In the lookup columns, Enter on an empty cell swallows the key and,
                            ' on the last row, leaves the grid. This mirrors the empty-cell branch
                            ' in processEditModeOff.
                            If strCell값 = "" Then
                                e.Handled = True

                                If row = spread매입매출장.ActiveSheet.RowCount - 1 Then
                                    If ed현금금액.Enabled Then
                                        ed현금금액.Focus()
                                    Else
                                        ed비고.Focus()
                                    End If
                                End If

                                Exit Try
                            End If

                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                        Case 8
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                        Case 9
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 10
                        Case 10
                            If strCell값 = "" Then Exit Try

                            ' Turns the tooltip off while the user moves through the 10–11 entry
                            ' columns; the grid's Leave handler turns it back on.
                            If ToolTip1.Active Then ToolTip1.Active = False

                            ' Fills the amount on Enter only if column 13 is still zero, so an
                            ' amount already present is not recalculated by this keypress.
                            If cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D") = 0 Then
                                Call calc금액(row)
                            End If

                            With spread매입매출장
                                .EditMode = True
                                .ActiveSheet.SetActiveCell(.ActiveSheet.ActiveRowIndex, 11)
                            End With
                        Case 11
                            If strCell값 = "" Then Exit Try

                            If ToolTip1.Active Then ToolTip1.Active = False

                            If cls공통.checknull(spread매입매출장.ActiveSheet.Cells(row, 13).Text, "D") = 0 Then
                                Call calc금액(row)
                            End If

                            With spread매입매출장
                                .EditMode = True
                                .ActiveSheet.ActiveColumnIndex = 15
                            End With
                        Case 12
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                        Case 13
                            If strCell값 = "" Then Exit Try

                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 14
                        Case 14
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 15
                        Case 15
                            spread매입매출장.EditMode = True
                            spread매입매출장.ActiveSheet.ActiveColumnIndex = 16
                        ' Same end-of-row rule as in processEditModeOff: advance and recalculate
                        ' only if column 4 has a value.
                        Case Is >= 16
                            With spread매입매출장.ActiveSheet
                                If Trim(.Cells(row, 4).Text) = "" Then Exit Try

                                Call do다음행처리(row)
                                Call calcSpread()
                            End With
                    End Select

                    ' Re-reads the position after navigation and draws the cursor border on the
                    ' new active cell with the configured color and thickness.
                    With spread매입매출장.ActiveSheet
                        row = .ActiveRowIndex
                        col = .ActiveColumnIndex
                        .Cells(row, col).Border = New LineBorder(g_작업환경.커서_배경색상, g_작업환경.커서_테두리두께)
                    End With
                ' Keys outside Enter act as form shortcuts: PageUp/Home go back to the customer
                ' code, and PageDown/End recalculate totals and go to the payment fields.
                Case Keys.PageUp, Keys.Home
                    cb거래처코드.Focus()
                Case Keys.PageDown, Keys.End
                    Call calcSpread()
                    ed현금금액.Focus()
                Case Keys.D1
                    If e.Alt Then
                        Call process거래처최근거래내역조회()
                    End If
                Case Keys.D2
                    If e.Alt Then
                        Call process거래처거래처원장조회()
                    End If
                Case Keys.Delete
                    If e.Control Then
                        Call process행삭제()
                    End If
                Case Keys.F5
                    Call process현금금액()
                Case Keys.F6
                    Call process은행금액()
                Case Keys.F7
                    Call process카드금액()
                Case Keys.F10
                    ' The 계산서 action needs Ctrl and is offered only while chk매입세금계산서수령여부 is
                    ' visible.
                    If e.Control And chk매입세금계산서수령여부.Visible Then
                        Call process계산서()
                    End If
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

        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Inserts a blank row at the active row, pushing the current row down, or at index 0 when the
    ''' sheet is empty. Totals are not recalculated here.
    ''' </summary>
    Private Sub MenuItem1_Click(sender As Object, e As System.EventArgs) Handles pm행추가.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Dim row As Integer
            If spread매입매출장.ActiveSheet.Rows.Count <= 0 Then
                row = 0
            Else
                row = spread매입매출장.ActiveSheet.ActiveRowIndex
            End If
            spread매입매출장.ActiveSheet.Rows.Add(row, 1)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the active row and recalculates the totals. It is reached from Ctrl+Delete in the
    ''' grid and from the context menu.
    ''' </summary>
    Private Sub process행삭제()
        Dim row As Integer
        Try
            With spread매입매출장.ActiveSheet
                row = .ActiveRowIndex
                .RemoveRows(row, 1)
            End With
            Call calcSpread()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub MenuItem2_Click(sender As Object, e As System.EventArgs) Handles pm행삭제.Click
        If Not m_bDoEvents Then Exit Sub

        Call process행삭제()
    End Sub
    Private Sub spread매입매출장_Leave(sender As Object, e As System.EventArgs) Handles spread매입매출장.Leave
        Try
            With spread매입매출장.ActiveSheet
                ' The border reset happens before the m_bDoEvents check, so the cursor highlight
                ' is cleared even when focus leaves during a guarded operation.
                If .RowCount <= 0 Then Exit Sub
                .Cells(.ActiveRowIndex, .ActiveColumnIndex).ResetBorder()
            End With

            If Not m_bDoEvents Then Exit Sub

            ' Restores the tooltip that the Enter handling in columns 10–11 disabled.
            ToolTip1.Active = True

            Call calcSpread()

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the product name from the loaded row's master record, or clears the label when the row
    ''' has no product code.
    ''' </summary>
    Private Sub display품명()
        If m_매입매출장.상품코드 <> "" Then
            lb품명.Text = m_매입매출장.상품마스터.상품명
        Else
            lb품명.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Places the m_dlg단가 dialog just right of the grid, at the grid's top. If it would overflow
    ''' the working area of the screen holding the form, it is pulled left. Example: form left 100
    ''' and grid width 900 give x = 1000; with a 400-wide dialog and a right edge of 1280, 1400 &gt;
    ''' 1280, so x becomes 880.
    ''' </summary>
    Private Sub set단가윈도우위치()
        Dim screen영역 As Rectangle
        Dim n화면X좌표 As Integer
        Dim n화면Y좌표 As Integer

        screen영역 = Screen.GetWorkingArea(New Drawing.Point(Me.Left, Me.Top))

        n화면X좌표 = Me.Left + spread매입매출장.Width
        If n화면X좌표 + m_dlg단가.Width > screen영역.Right Then n화면X좌표 = screen영역.Right - m_dlg단가.Width

        n화면Y좌표 = Me.Top + spread매입매출장.Top

        With m_dlg단가
            .Left = n화면X좌표
            .Top = n화면Y좌표
        End With
    End Sub
    Private Sub spread매입매출장_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread매입매출장.LeaveCell
        Dim dlg단가 As UnitPriceSelectionForm

        Try
            If Not m_bDoEvents Then Exit Sub
            ' Every cell move counts as user activity and resets the 화면보호기 start time.
            g_작업환경.화면보호기_시작시간 = DateTime.Now

            With spread매입매출장.ActiveSheet
                If .RowCount <= 0 Then Exit Sub
                .Cells(e.Row, e.Column).ResetBorder()
            End With

            ' Loads the destination row into m_매입매출장; if that fails, nothing else is updated for
            ' this move.
            If Not getValueRowSpread매입매출장(e.NewRow) Then Exit Sub

            Call display품명()

            Select Case e.NewColumn
                ' Entering column 10 or 11 on a 매출 or AS선출고 voucher, with the selection screen
                ' enabled, refreshes and shows the shared m_dlg단가 for the current customer,
                ' product, 부가세 mode and current 단가.
                Case 10, 11
                    Dim str전표종류 As String = m_전표.전표종류

                    If str전표종류 = cls전표종류.매출 OrElse
                        str전표종류 = cls전표종류.AS선출고 Then
                        If g_작업환경.매출단가선택화면_b사용여부 Then
                            set단가윈도우위치()

                            dlg단가 = m_dlg단가

                            ' Owner and back-reference are set once, on the first display only;
                            ' m_bFirstIntoDialog단가 records that this has been done.
                            If m_bFirstIntoDialog단가 Then
                                dlg단가.m_frm2120 = Me
                                dlg단가.Owner = Me
                                m_bFirstIntoDialog단가 = False
                            End If

                            dlg단가.m_str거래처코드 = m_전표.거래처코드
                            dlg단가.m_str품번 = m_매입매출장.상품코드
                            dlg단가.m_str전표종류 = m_전표.전표종류
                            dlg단가.m_b부가세계산 = chk부가세계산.Checked
                            dlg단가.m_d단가 = m_매입매출장.단가

                            If dlg단가.Visible = False Then dlg단가.Visible = True

                            dlg단가.initForms()
                            dlg단가.setData()
                            ' Focus returns to the grid so typing continues in the cell while the
                            ' dialog stays visible.
                            spread매입매출장.Focus()
                        End If
                    End If
            End Select

        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Each payment field recalculates 외상금액 when it changes, unless a guarded handler is already
    ''' running.
    ''' </summary>
    Private Sub ed현금금액_TextChanged(sender As Object, e As System.EventArgs) Handles ed현금금액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            Call calc외상금액()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed은행금액_TextChanged(sender As Object, e As System.EventArgs) Handles ed은행금액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            Call calc외상금액()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed카드금액_TextChanged(sender As Object, e As System.EventArgs) Handles ed카드금액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            Call calc외상금액()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub ed어음금액_TextChanged(sender As Object, e As System.EventArgs) Handles ed어음금액.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            Call calc외상금액()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' 운반비 is part of the amount being split, so changing it also recalculates 외상금액.
    ''' </summary>
    Private Sub ed운반비_TextChanged(sender As Object, e As System.EventArgs) Handles ed운반비.TextChanged
        Try
            If Not m_bDoEvents Then Exit Sub
            Call calc외상금액()
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Puts whatever the other payment fields do not cover into 현금. Example: 합계 110000, 운반비 5000,
    ''' 은행 20000, others 0 and 외상 reset to 0 give 현금 = 115000 − 20000 = 95000. With b외상초기화 False,
    ''' the existing 외상 amount is subtracted instead of being cleared.
    ''' </summary>
    Private Sub 현금계산및대입(Optional b외상초기화 As Boolean = True)
        Dim n합계금액 As Double
        Dim n운반비 As Double
        Dim n은행금액 As Double
        Dim n카드금액 As Double
        Dim n어음금액 As Double
        Dim n외상금액 As Double
        Dim n현금금액 As Double

        n합계금액 = cls공통.checknull(ed합계금액.Text, "D")
        n운반비 = cls공통.checknull(ed운반비.Text, "D")
        n외상금액 = cls공통.checknull(ed외상금액.Text, "D")
        n은행금액 = cls공통.checknull(ed은행금액.Text, "D")
        n카드금액 = cls공통.checknull(ed카드금액.Text, "D")
        n어음금액 = cls공통.checknull(ed어음금액.Text, "D")

        If b외상초기화 Then n외상금액 = 0

        n현금금액 = n합계금액 + n운반비 - (n외상금액 + n은행금액 + n카드금액 + n어음금액)

        If b외상초기화 Then ed외상금액.Text = cls작업환경.format_internal(n외상금액)

        ' Writing the cash field raises ed현금금액_TextChanged, which recalculates 외상금액 when
        ' m_bDoEvents is True.
        ed현금금액.Text = cls작업환경.format_internal(n현금금액)
    End Sub
    ''' <summary>
    ''' Same remainder rule, putting the balance into 은행. Each flag clears 외상 or 현금 first, both on
    ''' screen and in the sum. With both True, 은행 = 합계 + 운반비 − (카드 + 어음).
    ''' </summary>
    Private Sub 은행금액대입(Optional b외상초기화 As Boolean = True, Optional b현금초기화 As Boolean = True)
        Dim n합계금액 As Double
        Dim n운반비 As Double
        Dim n은행금액 As Double
        Dim n카드금액 As Double
        Dim n어음금액 As Double
        Dim n외상금액 As Double
        Dim n현금금액 As Double

        n합계금액 = cls공통.checknull(ed합계금액.Text, "D")
        n운반비 = cls공통.checknull(ed운반비.Text, "D")
        n외상금액 = cls공통.checknull(ed외상금액.Text, "D")
        n현금금액 = cls공통.checknull(ed현금금액.Text, "D")
        n카드금액 = cls공통.checknull(ed카드금액.Text, "D")
        n어음금액 = cls공통.checknull(ed어음금액.Text, "D")

        If b외상초기화 Then n외상금액 = 0
        If b현금초기화 Then n현금금액 = 0

        n은행금액 = n합계금액 + n운반비 - (n외상금액 + n현금금액 + n카드금액 + n어음금액)

        If b외상초기화 Then ed외상금액.Text = cls작업환경.format_internal(n외상금액)
        If b현금초기화 Then ed현금금액.Text = cls작업환경.format_internal(n현금금액)

        ed은행금액.Text = cls작업환경.format_internal(n은행금액)
    End Sub
    ''' <summary>
    ''' Puts the remainder into 카드 with the same flags, then refreshes 매출손익3, because the card fee
    ''' depends on the card amount.
    ''' </summary>
    Private Sub 카드금액대입(Optional b외상초기화 As Boolean = True, Optional b현금초기화 As Boolean = True)
        Dim n합계금액 As Double
        Dim n운반비 As Double
        Dim n은행금액 As Double
        Dim n카드금액 As Double
        Dim n어음금액 As Double
        Dim n외상금액 As Double
        Dim n현금금액 As Double

        n합계금액 = cls공통.checknull(ed합계금액.Text, "D")
        n운반비 = cls공통.checknull(ed운반비.Text, "D")
        n외상금액 = cls공통.checknull(ed외상금액.Text, "D")
        n현금금액 = cls공통.checknull(ed현금금액.Text, "D")
        n은행금액 = cls공통.checknull(ed은행금액.Text, "D")
        n어음금액 = cls공통.checknull(ed어음금액.Text, "D")

        If b외상초기화 Then n외상금액 = 0
        If b현금초기화 Then n현금금액 = 0

        n카드금액 = n합계금액 + n운반비 - (n외상금액 + n현금금액 + n은행금액 + n어음금액)

        If b외상초기화 Then ed외상금액.Text = cls작업환경.format_internal(n외상금액)
        If b현금초기화 Then ed현금금액.Text = cls작업환경.format_internal(n현금금액)

        ed카드금액.Text = cls작업환경.format_internal(n카드금액)

        Call calc매출손익3()
    End Sub
    ''' <summary>
    ''' Puts the remainder into 어음, subtracting 현금, 은행 and 카드 as read from the form after the
    ''' optional resets.
    ''' </summary>
    Private Sub 어음금액대입(Optional b외상초기화 As Boolean = True, Optional b현금초기화 As Boolean = True)
        Dim n합계금액 As Double
        Dim n운반비 As Double
        Dim n은행금액 As Double
        Dim n카드금액 As Double
        Dim n어음금액 As Double
        Dim n외상금액 As Double
        Dim n현금금액 As Double

        n합계금액 = cls공통.checknull(ed합계금액.Text, "D")
        n운반비 = cls공통.checknull(ed운반비.Text, "D")
        n현금금액 = cls공통.checknull(ed현금금액.Text, "D")
        n은행금액 = cls공통.checknull(ed은행금액.Text, "D")
        n카드금액 = cls공통.checknull(ed카드금액.Text, "D")

        If b외상초기화 Then n외상금액 = 0
        If b현금초기화 Then n현금금액 = 0

        n어음금액 = n합계금액 + n운반비 - (n외상금액 + n현금금액 + n은행금액 + n카드금액)

        If b외상초기화 Then ed외상금액.Text = cls작업환경.format_internal(n외상금액)
        If b현금초기화 Then ed현금금액.Text = cls작업환경.format_internal(n현금금액)

        ed어음금액.Text = cls작업환경.format_internal(n어음금액)
    End Sub
    ''' <summary>
    ''' Derives 매출손익3 by subtracting the card fee from 매출손익2 and stores it on the voucher as well as
    ''' the screen. Example: 매출손익2 30000, card 100000 and a 2.5 rate give a fee of 2500 and a result
    ''' of 27500.
    ''' </summary>
    Private Sub calc매출손익3()
        Dim n카드금액 As Double
        Dim n수수료 As Double
        Dim n카드수수료 As Double

        n카드금액 = cls공통.checknull(ed카드금액.Text, "D")
        n수수료 = cls공통.checknull(ed매출손익2.Text, "D")

        n카드수수료 = n카드금액 * m_신용카드.카드수수료율 / 100
        n수수료 -= n카드수수료

        ed매출손익3.Text = cls작업환경.format_internal(n수수료)
        m_전표.매출이익3 = n수수료
    End Sub
    ''' <summary>
    ''' The button clears 외상 and 현금 and sends the whole remaining balance to 은행.
    ''' </summary>
    Private Sub btn은행금액대입_Click(sender As Object, e As System.EventArgs) Handles btn은행금액대입.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Call 은행금액대입(True, True)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The button clears 외상 and 현금 and sends the whole remaining balance to 카드, which also
    ''' recalculates 매출손익3.
    ''' </summary>
    Private Sub btn카드금액대입_Click(sender As Object, e As System.EventArgs) Handles btn카드금액대입.Click
        Try
            If Not m_bDoEvents Then Exit Sub

            Call 카드금액대입(True, True)
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
