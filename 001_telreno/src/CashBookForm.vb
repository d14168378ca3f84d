Public Class CashBookForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' The main menu opens the shared instance with False; the slip screen opens its own copy with
    ''' True.
    ''' </summary>
    Public Sub New(ByVal b전표화면호출 As Boolean)
        Me.Text = "3010"
    End Sub
End Class
