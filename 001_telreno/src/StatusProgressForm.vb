''' <summary>
''' Modeless progress window used by long batch jobs (일마감, 매출원가 재계산, 기초재고 집계): a message
''' label, a progress bar the caller shows and moves, and a status bar callers may hang their own
''' progress bar on.
''' </summary>
Public Class StatusProgressForm
    Inherits System.Windows.Forms.Form

    Friend lbMsg As New Label
    Friend MainStatusBar As New StatusBar
    Private pb As New ProgressBar

    Public Sub New()
        Me.Text = "0097"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ClientSize = New Size(360, 130)
        lbMsg.SetBounds(12, 12, 336, 60)
        pb.SetBounds(12, 76, 336, 18)
        pb.Visible = False
        Me.Controls.AddRange(New Control() {lbMsg, pb, MainStatusBar})
    End Sub

    Public Sub set제목(ByVal str제목 As String)
        Me.Text = str제목
    End Sub

    Public Sub setPBVisible()
        pb.Value = 0
        pb.Visible = True
    End Sub

    Public Sub resetPBVisible()
        pb.Visible = False
    End Sub

    Public Sub setPBValue(ByVal n As Integer)
        pb.Value = n
        Me.Refresh()
    End Sub
End Class
