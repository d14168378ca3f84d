''' <summary>
''' Form that only sets its title and exposes a caller ID field.
''' </summary>
Public Class ExcelImportForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String

    Public Sub New()
        Me.Text = "엑셀가져오기"
    End Sub
End Class
