Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "화면 ID 정의"
#End Region

#Region "변수선언"
#End Region

#Region "Sub Main"
    ''' <summary>
    ''' Each launch routine follows the same order: make sure the window exists, tell it which
    ''' screen called it, show it if hidden, and focus it if it reported no error.
    ''' </summary>
    Private Sub launch4210()

        Try
            ' Ensure has to run first because every following line reads Dialog.Dialog4210
            ' directly. If that field were still Nothing, the member access would throw a
            ' NullReferenceException, which lands in the Catch below and is reported like any
            ' other failure.
            Dialog.EnsureDialog4210()
            ' The caller ID is assigned before Show so it is available while the window loads. It
            ' is assigned again on every call, even if the window is already open.
            Dialog.Dialog4210.m_strCallerID = cls공통.getScrId(ScreenId)
            ' One reusable instance per screen. A second call does not open a second window; it
            ' only brings the existing one forward.
            If Not Dialog.Dialog4210.Visible Then
                ' On the first Show of a form, Windows Forms runs the Load handler before Show
                ' returns. So a flag the window sets while loading can already be read on the next
                ' check.
                Dialog.Dialog4210.Show()
            End If
            ' The window sets this flag itself when opening fails. In that case focus is skipped.
            If Not Dialog.Dialog4210.m_b오류발생 Then
                ' Focus returns False when the window cannot take focus. The result is ignored, so
                ' such a window is left open with no message.
                Dialog.Dialog4210.Focus()
            End If
        Catch ex As Exception
            ' Cleanup sits in its own Try with an empty Catch. A second exception thrown by
            ' Dispose is discarded, and the original exception still reaches disErrMsg below.
            Try
                ' The window may never have been created if Ensure failed, hence the Nothing
                ' check.
                If Dialog.Dialog4210 IsNot Nothing Then
                    ' Disposing removes the half-opened window after a failure while opening.
                    Dialog.Dialog4210.Dispose()
                End If
            Catch excpt As Exception

            End Try
            ' The original exception is reported against this main screen's ID, not the ID of the
            ' window that failed.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same sequence as launch4210 for Dialog4220: ensure the window, write the caller
    ''' ID, show it only if hidden, and focus it unless it raised its error flag.
    ''' </summary>
    Private Sub launch4220()
        Try
            Dialog.EnsureDialog4220()
            Dialog.Dialog4220.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog4220.Visible Then
                Dialog.Dialog4220.Show()
            End If
            ' When the window was already visible, Show was skipped, so this flag still holds
            ' whatever value it had before. A window that set the flag earlier and is still
            ' showing will not receive focus on this call.
            If Not Dialog.Dialog4220.m_b오류발생 Then
                Dialog.Dialog4220.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog4220 IsNot Nothing Then
                    Dialog.Dialog4220.Dispose()
                End If
            Catch excpt As Exception

            End Try
            ' The message text and the trailing 0 are the same in every disErrMsg call in this
            ' file. Only the exception object differs between routines.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Sets nothing on Dialog4300 beyond the caller ID. Unlike the 4310 to 4340 group, there is no
    ''' slip type to choose.
    ''' </summary>
    Private Sub launch4300()

        Try
            Dialog.EnsureDialog4300()
            Dialog.Dialog4300.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog4300.Visible Then
                Dialog.Dialog4300.Show()
            End If
            If Not Dialog.Dialog4300.m_b오류발생 Then
                Dialog.Dialog4300.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog4300 IsNot Nothing Then
                    Dialog.Dialog4300.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' This is the first of four routines that drive the one Dialog4330 window. They differ only in
    ''' the cls전표종류 value they write.
    ''' </summary>
    Private Sub launch4310()

        Try
            ' The Ensure call and every member access here target Dialog4330. This routine touches
            ' no field named for 4310.
            Dialog.EnsureDialog4330()
            Dialog.Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Dialog4310, 4320, 4330 and 4340 all share the single Dialog4330 window. The slip
            ' type is written on every call, even when the window is already open, so the last
            ' menu used decides the type held by that one window.
            Dialog.Dialog4330.m_str전표종류 = cls전표종류.데모위탁
            If Not Dialog.Dialog4330.Visible Then
                Dialog.Dialog4330.Show()
            End If
            If Not Dialog.Dialog4330.m_b오류발생 Then
                Dialog.Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                ' The shared window is disposed here even if it was opened earlier from
                ' launch4320, launch4330 or launch4340 and is still in use under another slip
                ' type.
                If Dialog.Dialog4330 IsNot Nothing Then
                    Dialog.Dialog4330.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub


    Private Sub launch4320()

        Try
            ' Opens the same shared window as launch4310, launch4330 and launch4340; only the slip
            ' type assigned next differs.
            Dialog.EnsureDialog4330()
            Dialog.Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' Set before Show so the type is already in place when the window first loads.
            Dialog.Dialog4330.m_str전표종류 = cls전표종류.판매위탁
            ' When the window is already visible, Show is skipped, so the new slip type reaches it
            ' only through whatever the window does when it next reads m_str전표종류. Nothing in this
            ' routine makes the window reload.
            If Not Dialog.Dialog4330.Visible Then
                Dialog.Dialog4330.Show()
            End If
            If Not Dialog.Dialog4330.m_b오류발생 Then
                Dialog.Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog4330 IsNot Nothing Then
                    Dialog.Dialog4330.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Third member of the shared-window group. A failure here disposes the same Dialog4330 that
    ''' the other three routines use.
    ''' </summary>
    Private Sub launch4330()

        Try
            Dialog.EnsureDialog4330()
            Dialog.Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' The field is overwritten even if the window is open under another slip type from a
            ' different menu.
            Dialog.Dialog4330.m_str전표종류 = cls전표종류.데모수탁
            If Not Dialog.Dialog4330.Visible Then
                Dialog.Dialog4330.Show()
            End If
            If Not Dialog.Dialog4330.m_b오류발생 Then
                Dialog.Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog4330 IsNot Nothing Then
                    Dialog.Dialog4330.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Last of the shared-window group. For example, calling launch4310 and then this routine
    ''' leaves one visible window whose m_str전표종류 is cls전표종류.판매수탁.
    ''' </summary>
    Private Sub launch4340()

        Try
            Dialog.EnsureDialog4330()
            Dialog.Dialog4330.m_strCallerID = cls공통.getScrId(ScreenId)
            ' The same shared window again, switched to this slip type whether or not it is
            ' already showing.
            Dialog.Dialog4330.m_str전표종류 = cls전표종류.판매수탁
            If Not Dialog.Dialog4330.Visible Then
                Dialog.Dialog4330.Show()
            End If
            If Not Dialog.Dialog4330.m_b오류발생 Then
                Dialog.Dialog4330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog4330 IsNot Nothing Then
                    Dialog.Dialog4330.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5100, with the caller ID as the only field set
    ''' before showing.
    ''' </summary>
    Private Sub launch5100()

        Try
            ' If EnsureDialog5100 itself throws, every later step is skipped. The Catch then
            ' relies on the Nothing check before it disposes anything.
            Dialog.EnsureDialog5100()
            Dialog.Dialog5100.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5100.Visible Then
                Dialog.Dialog5100.Show()
            End If
            If Not Dialog.Dialog5100.m_b오류발생 Then
                Dialog.Dialog5100.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5100 IsNot Nothing Then
                    Dialog.Dialog5100.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5210. A repeat call neither recreates nor resets
    ''' the window; it rewrites the caller ID and retries focus.
    ''' </summary>
    Private Sub launch5210()

        Try
            Dialog.EnsureDialog5210()
            Dialog.Dialog5210.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5210.Visible Then
                Dialog.Dialog5210.Show()
            End If
            If Not Dialog.Dialog5210.m_b오류발생 Then
                Dialog.Dialog5210.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5210 IsNot Nothing Then
                    Dialog.Dialog5210.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub


    ''' <summary>
    ''' The sequence is written out separately in each routine here. A change to the pattern, such
    ''' as the error text or the order of steps, has to be repeated in every routine.
    ''' </summary>
    Private Sub launch5300()

        Try
            Dialog.EnsureDialog5300()
            Dialog.Dialog5300.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5300.Visible Then
                Dialog.Dialog5300.Show()
            End If
            If Not Dialog.Dialog5300.m_b오류발생 Then
                Dialog.Dialog5300.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5300 IsNot Nothing Then
                    Dialog.Dialog5300.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    Private Sub launch5310()

        Try
            ' If Show throws, neither the flag nor Focus is reached. Control goes straight to the
            ' Catch, which disposes the window that was just being shown.
            Dialog.EnsureDialog5310()
            Dialog.Dialog5310.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5310.Visible Then
                Dialog.Dialog5310.Show()
            End If
            If Not Dialog.Dialog5310.m_b오류발생 Then
                Dialog.Dialog5310.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5310 IsNot Nothing Then
                    Dialog.Dialog5310.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    Private Sub launch5320()
    End Sub

    ''' <summary>
    ''' Focus is attempted on the first call too, right after Show. A new window that did not set
    ''' its error flag therefore ends up focused.
    ''' </summary>
    Private Sub launch5330()

        Try
            Dialog.EnsureDialog5330()
            Dialog.Dialog5330.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5330.Visible Then
                Dialog.Dialog5330.Show()
            End If
            If Not Dialog.Dialog5330.m_b오류발생 Then
                Dialog.Dialog5330.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5330 IsNot Nothing Then
                    Dialog.Dialog5330.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Dialog5600 and Dialog5602 are separate fields with separate Ensure calls, so both windows
    ''' can be open at the same time.
    ''' </summary>
    Private Sub launch5600()

        Try
            Dialog.EnsureDialog5600()
            Dialog.Dialog5600.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5600.Visible Then
                Dialog.Dialog5600.Show()
            End If
            If Not Dialog.Dialog5600.m_b오류발생 Then
                Dialog.Dialog5600.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5600 IsNot Nothing Then
                    Dialog.Dialog5600.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5602, independent of Dialog5600 opened by
    ''' launch5600.
    ''' </summary>
    Private Sub launch5602()

        Try
            Dialog.EnsureDialog5602()
            Dialog.Dialog5602.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5602.Visible Then
                Dialog.Dialog5602.Show()
            End If
            If Not Dialog.Dialog5602.m_b오류발생 Then
                Dialog.Dialog5602.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5602 IsNot Nothing Then
                    Dialog.Dialog5602.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub

    ''' <summary>
    ''' This is the only routine here that seeds date and customer fields, and it does so only when
    ''' the window is hidden.
    ''' </summary>
    Private Sub launch5610()

        Try
            Dialog.EnsureDialog5610()
            Dialog.Dialog5610.m_strCallerID = cls공통.getScrId(ScreenId)
            ' The filter fields below are reset only when the window is not yet shown. Reopening
            ' an open window keeps the user's current period and customer.
            If Not Dialog.Dialog5610.Visible Then
                Dialog.Dialog5610.m_strCallerID = cls공통.getScrId(ScreenId)
                ' Start and end are both set to the present moment, so the default period is a
                ' single day, today.
                Dialog.Dialog5610.m_dt시작일자 = Date.Now
                ' Each value carries the current time of day, not midnight. The second Date.Now
                ' read can be a few ticks later than the first.
                Dialog.Dialog5610.m_dt종료일자 = Date.Now
                ' An empty customer code and name start the screen with no customer chosen.
                Dialog.Dialog5610.m_str거래처코드 = ""
                Dialog.Dialog5610.m_str거래처명 = ""
                ' Show comes after the four assignments, so the window already holds today's dates
                ' and the empty customer when it loads. For example, if this is called at 09:00
                ' and again at 15:00 while the window stays open, both dates keep their 09:00
                ' values.
                Dialog.Dialog5610.Show()
            End If
            If Not Dialog.Dialog5610.m_b오류발생 Then
                Dialog.Dialog5610.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5610 IsNot Nothing Then
                    Dialog.Dialog5610.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5620.
    ''' </summary>
    Private Sub launch5620()

        Try
            Dialog.EnsureDialog5620()
            Dialog.Dialog5620.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5620.Visible Then
                Dialog.Dialog5620.Show()
            End If
            If Not Dialog.Dialog5620.m_b오류발생 Then
                Dialog.Dialog5620.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5620 IsNot Nothing Then
                    Dialog.Dialog5620.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Dialog5621 has its own Ensure call and field, so it is shown and disposed independently of
    ''' Dialog5620.
    ''' </summary>
    Private Sub launch5621()

        Try
            Dialog.EnsureDialog5621()
            Dialog.Dialog5621.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5621.Visible Then
                Dialog.Dialog5621.Show()
            End If
            If Not Dialog.Dialog5621.m_b오류발생 Then
                Dialog.Dialog5621.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5621 IsNot Nothing Then
                    Dialog.Dialog5621.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' A failure in Dialog5630 is reported under this main form's ScreenId, the same ID the caller
    ''' field was derived from.
    ''' </summary>
    Private Sub launch5630()

        Try
            Dialog.EnsureDialog5630()
            Dialog.Dialog5630.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5630.Visible Then
                Dialog.Dialog5630.Show()
            End If
            If Not Dialog.Dialog5630.m_b오류발생 Then
                Dialog.Dialog5630.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5630 IsNot Nothing Then
                    Dialog.Dialog5630.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

    End Sub
    ''' <summary>
    ''' First of three routines for Dialog5700, Dialog5710 and Dialog5720. Each window has its own
    ''' field, so a failure disposes only that routine's window.
    ''' </summary>
    Private Sub launch5700()
        Try
            Dialog.EnsureDialog5700()
            Dialog.Dialog5700.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5700.Visible Then
                Dialog.Dialog5700.Show()
            End If
            If Not Dialog.Dialog5700.m_b오류발생 Then
                Dialog.Dialog5700.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5700 IsNot Nothing Then
                    Dialog.Dialog5700.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5710.
    ''' </summary>
    Private Sub launch5710()
        Try
            Dialog.EnsureDialog5710()
            Dialog.Dialog5710.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5710.Visible Then
                Dialog.Dialog5710.Show()
            End If
            If Not Dialog.Dialog5710.m_b오류발생 Then
                Dialog.Dialog5710.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5710 IsNot Nothing Then
                    Dialog.Dialog5710.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5720.
    ''' </summary>
    Private Sub launch5720()
        Try
            Dialog.EnsureDialog5720()
            Dialog.Dialog5720.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5720.Visible Then
                Dialog.Dialog5720.Show()
            End If
            If Not Dialog.Dialog5720.m_b오류발생 Then
                Dialog.Dialog5720.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5720 IsNot Nothing Then
                    Dialog.Dialog5720.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog5800. A second call while the window is visible
    ''' skips Show and only rewrites the caller ID and retries focus.
    ''' </summary>
    Private Sub launch5800()
        Try
            Dialog.EnsureDialog5800()
            Dialog.Dialog5800.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog5800.Visible Then
                Dialog.Dialog5800.Show()
            End If
            If Not Dialog.Dialog5800.m_b오류발생 Then
                Dialog.Dialog5800.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog5800 IsNot Nothing Then
                    Dialog.Dialog5800.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the plain launch pattern for Dialog6100.
    ''' </summary>
    Private Sub launch6100()
        Try
            Dialog.EnsureDialog6100()
            Dialog.Dialog6100.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog6100.Visible Then
                Dialog.Dialog6100.Show()
            End If
            If Not Dialog.Dialog6100.m_b오류발생 Then
                Dialog.Dialog6100.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog6100 IsNot Nothing Then
                    Dialog.Dialog6100.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


    End Sub

    ''' <summary>
    ''' This is the only routine here with a check that returns before any Ensure call. The decision
    ''' rests on g_작업환경.패치_조립품정보_부품수량.
    ''' </summary>
    Private Sub launch6160()
        Try
            ' The check runs before EnsureDialog6160, so no window is prepared while this flag is
            ' off.
            If Not g_작업환경.패치_조립품정보_부품수량 Then
                ' MsgBox blocks until the user closes it, and the routine then returns before any
                ' Dialog6160 member is read.
                MsgBox("조립품관련 기능이 업데이트 되지 않아 이 기능을 사용할 수 없습니다.", MsgBoxStyle.Information)
                ' Exit Sub inside the Try leaves without showing any error message; the
                ' information box above is the only feedback.
                Exit Sub
            End If

            Dialog.EnsureDialog6160()
            Dialog.Dialog6160.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog6160.Visible Then
                Dialog.Dialog6160.Show()
            End If
            If Not Dialog.Dialog6160.m_b오류발생 Then
                Dialog.Dialog6160.Focus()
            End If
        Catch ex As Exception
            ' The Catch is not reached on the early-return path above, so Dialog6160 is not
            ' disposed when the check turns the request away.
            Try
                If Dialog.Dialog6160 IsNot Nothing Then
                    Dialog.Dialog6160.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Last routine in the file; it follows the plain launch pattern for Dialog6200 with no extra
    ''' fields.
    ''' </summary>
    Private Sub launch6200()
        Try
            Dialog.EnsureDialog6200()
            Dialog.Dialog6200.m_strCallerID = cls공통.getScrId(ScreenId)
            If Not Dialog.Dialog6200.Visible Then
                Dialog.Dialog6200.Show()
            End If
            If Not Dialog.Dialog6200.m_b오류발생 Then
                Dialog.Dialog6200.Focus()
            End If
        Catch ex As Exception
            Try
                If Dialog.Dialog6200 IsNot Nothing Then
                    Dialog.Dialog6200.Dispose()
                End If
            Catch excpt As Exception

            End Try
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
#End Region

End Class
