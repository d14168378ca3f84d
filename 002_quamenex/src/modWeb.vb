'******************************************************************************************
' Name: modWeb
' Desc: 웹 주소를 브라우저로 연다 (업데이트 프로그램과 ERP의 링크가 함께 쓴다).
'       Mono's shell execute of an address finds xdg-open but never starts it, so on Linux
'       xdg-open (xdg-utils) is started by name.
'******************************************************************************************
Public Module modWeb
    Public Sub openWebPage(ByVal url As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", url)
        Else
            System.Diagnostics.Process.Start(url)
        End If
    End Sub
End Module
