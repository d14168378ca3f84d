Partial Public Class frmMain

    ''' <summary>
    ''' Points m_remoteEP at the update server (the host the updater uses, port 1500) and starts
    ''' threadCheckUpdate_Method on a background thread. A thread already running is replaced, so a
    ''' click on llb업데이트검사 checks at once.
    ''' </summary>
    Private Sub createUpdateCheckThread()
        If Not m_bCanRunCheckUpdate Then Exit Sub
        m_ipHostInfo = System.Net.Dns.Resolve("updateserver.example")
        m_remoteEP = New System.Net.IPEndPoint(m_ipHostInfo.AddressList(0), 1500)
        If Not m_threadCheckUpdate Is Nothing Then m_threadCheckUpdate.Abort()
        m_threadCheckUpdate = New System.Threading.Thread(AddressOf threadCheckUpdate_Method)
        m_threadCheckUpdate.IsBackground = True
        m_threadCheckUpdate.Start()
    End Sub

    ''' <summary>
    ''' Runs on the update thread after login: asks the update server about the auth number
    ''' (RQCHKANO). Only an OK answer makes 2100 usable. Counts the check, so it runs once, and
    ''' sets m_validANoDone, which the thread waits on.
    ''' </summary>
    Public Sub validANO()
        g_작업환경.m_b2100사용가능 = m_update.checkANo(g_작업환경.인증키)
        m_nCheckANoCount += 1
        m_validANoDone.Set()
    End Sub
End Class
