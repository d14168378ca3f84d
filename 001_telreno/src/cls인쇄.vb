Public Class cls인쇄

    ''' <summary>
    ''' True when a printer of that name is installed.
    ''' </summary>
    Public Shared Function valid프린터명(ByVal str프린터명 As String) As Boolean
        For Each strName As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            If strName = str프린터명 Then Return True
        Next
        Return False
    End Function

End Class
