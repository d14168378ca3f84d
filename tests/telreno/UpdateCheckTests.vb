Imports System.IO

<Collection("db")>
Public Class UpdateCheckTests
    <Fact>
    Public Sub UpdateThreadShowsTheNewerVersionInTheNoticePanelAndTheAuthNumberIsRefused()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "erp_upd_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        File.WriteAllText(Path.Combine(folder, "new.dll"), "x")
        File.SetLastWriteTime(Path.Combine(folder, "new.dll"), Now.AddYears(1))
        Dim server As New UpdateServer.UpdateServer(folder, "9.9.9", "요약 내용 시험")
        Dim f As New frmMain
        Try
            Dim h As IntPtr = f.Handle
            dlgMain = f
            g_작업환경.m_b2100사용가능 = True
            f.GetType.GetMethod("createUpdateCheckThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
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
        End Try
    End Sub
End Class
