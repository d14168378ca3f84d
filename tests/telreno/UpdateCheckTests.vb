Imports System.IO

<Collection("db")>
Public Class UpdateCheckTests
    ''' <summary>
    ''' The running main window's update check (llb업데이트검사 starts it at once) against the stand-in
    ''' server: the newer version shows in the notice panel and the auth-number check is refused.
    ''' </summary>
    <Fact>
    Public Sub UpdateThreadShowsTheNewerVersionInTheNoticePanelAndTheAuthNumberIsRefused()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "erp_upd_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "new.dll"), "x")
        File.SetLastWriteTime(Path.Combine(folder, "new.dll"), Now.AddYears(1))
        Dim server As New UpdateServer.UpdateServer(folder, "9.9.9", "요약 내용 시험")
        ' The ERP starts with the updater's closing flag clear; an updater test run earlier in this
        ' process leaves it set by frmUpdate's Closing, and every request would then end unsent.
        clsPacket.m_bClosing = False
        Dim f As New frmMain
        Try
            Dim h As IntPtr = f.Handle
            dlgMain = f
            f.m_bDoEvents = True
            g_작업환경.m_b2100사용가능 = True
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.llb업데이트검사, {New LinkLabelLinkClickedEventArgs(f.llb업데이트검사.Links(0))})
            Dim limit As Date = Now.AddSeconds(30)
            While Not f.edNoticeContents.Text.Contains("9.9.9") AndAlso Now < limit
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.Contains("9.9.9", f.edNoticeContents.Text)
            Assert.Contains("요약 내용 시험", f.edNoticeContents.Text)
            Assert.Equal("사용가능한 업데이트가 있습니다.", f.lbNotice.Text)
            Assert.Contains("RQCHKANO", server.m_log.ToArray())
            Assert.False(g_작업환경.m_b2100사용가능)
        Finally
            f.GetType.GetMethod("disableThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            server.Stop()
            f.Dispose()
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
