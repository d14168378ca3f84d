''' <summary>
''' A small borderless window that tells what the program is doing. setMsg changes the text; while
''' the work is still going on (bDone False) a moving bar shows under it. setTime hides the window
''' after the given seconds.
''' </summary>
Public Class ProgressDialog
    Inherits System.Windows.Forms.Form

    Private lbMsg As New Label
    Private pbWork As New ProgressBar
    Private WithEvents tmHide As New Timer

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedSingle
        ControlBox = False
        ShowInTaskbar = False
        TopMost = True
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 64)
        lbMsg.SetBounds(8, 8, 304, 24)
        lbMsg.TextAlign = ContentAlignment.MiddleCenter
        pbWork.SetBounds(8, 36, 304, 16)
        pbWork.Style = ProgressBarStyle.Marquee
        Controls.Add(lbMsg)
        Controls.Add(pbWork)
    End Sub

    Public Sub setMsg(ByVal strMsg As String, ByVal bDone As Boolean, ByVal bBeep As Boolean)
        lbMsg.Text = strMsg
        pbWork.Visible = Not bDone
        If bBeep Then Beep()
        Refresh()
    End Sub

    Public Sub setTime(ByVal dSeconds As Double)
        tmHide.Interval = Math.Max(1, CInt(dSeconds * 1000))
        tmHide.Start()
    End Sub

    Private Sub tmHide_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmHide.Tick
        tmHide.Stop()
        Visible = False
    End Sub
End Class
