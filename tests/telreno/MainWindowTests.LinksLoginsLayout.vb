''' <summary>
''' The main window's (and 7010's) web links, the three login tries and the layout at the default size.
''' </summary>
Partial Public Class MainWindowTests

    <Fact>
    Public Sub WebLinksStartTheUrlOpenerAndTheErpKeepsRunning()
        Prepare("t_m7")
        Dim main As frmMain = Run(Admin())
        Dim seen As New List(Of String)
        ' Each link is clicked through Link, which raises OnLinkClicked and then pumps messages.
        ' Ui.Opened returns what the click asked to open. The main window must still be shown and
        ' not disposed after every click.
        For Each l As LinkLabel In {main.llb만상웹사이트, main.llb만상고객지원, main.llb만상공지사항보기, main.llb인증키요청}
            ' The key-request link sits on the 인증키 tab, and only the open tab's controls take
            ' clicks, so that tab is selected before this one link.
            If l Is main.llb인증키요청 Then Tab(main, "인증키")
            seen.Add(Ui.Opened(Sub() Link(l)))
            Assert.True(main.Visible AndAlso Not main.IsDisposed)
        Next
        ' 7010's links (tab 사용자인증), 7010 opened by the main window's 환경설정 link.
        Link(main.llb환경설정)
        ' The 환경설정 link leaves the 7010 screen in Dialog7010, and its two links live on the 사용자인증
        ' tab.
        Dialog7010.SettingsTabControl.SelectedTab = Dialog7010.SettingsTabControl.Tabs("사용자인증")
        For Each l As LinkLabel In {Dialog7010.LinkLabel1, Dialog7010.llb인증키요청}
            seen.Add(Ui.Opened(Sub() Link(l)))
            Assert.True(Dialog7010.Visible AndAlso main.Visible)
        Next
        ' seen fills in loop order, so the expected list is matched position by position: the four
        ' main-window links first, then 7010's two.
        Assert.Equal({"http://www.vendor-site.example/", "http://www.vendor-site.example/Help/", "http://www.vendor-site.example/Notice/List.asp", "http://www.vendor-site.example/MyPage/code_preinsert.asp",
                      "http://www.vendor.example/Join/Provision.asp", "http://www.vendor.example/MyPage/code_preinsert.asp"}, seen)
        main.Close()
    End Sub

    <Fact>
    Public Sub ThreeWrongPasswordsEndTheProgram()
        Prepare("t_m8")
        AddUser("kim", "김", "2")
        ' The fourth pair is kim's real password (AddUser stores id & "pw"). It is never used:
        ' three refusals end the program, so one pair is left in Logins and the main window stays
        ' hidden.
        Dim main As frmMain = Run({"kim", "x"}, {"kim", "y"}, {"kim", "z"}, {"kim", "kimpw"})
        Assert.Equal(3, Ui.Shown.Where(Function(s) s = "아이디 또는 암호가 올바르지 않습니다.").Count())
        Assert.Equal(1, Logins.Count)
        Assert.False(main.Visible)
    End Sub

    <Fact>
    Public Sub StaffAddedAsTheReadmeSaysLogsInAndNoOneSees6500()
        Prepare("t_m10")
        ' The README's mysql line.
        TestDb.Scalar("INSERT INTO staff (사용자아이디, 사용자암호, 직원명, 직원사용권한, 직원재직여부, 폐기여부) VALUES ('hong', '1234', '홍길동', '1', 'Y', 'N')")
        ' The staff row typed as in the README (level '1') and the admin each log in in turn. Each
        ' session is closed before the next Run.
        For Each login As String() In {New String() {"hong", "1234"}, Admin()}
            Dim main As frmMain = Run(login)
            Assert.True(main.Visible)
            Assert.Equal(login(0), g_작업환경.작업자아이디)
            Assert.False(main.ToolbarManager.Tools("6500").SharedProps.Visible)
            Assert.False(main.ToolbarManager.Tools("직원정보").SharedProps.Visible)
            main.Close()
        Next
    End Sub

    ' Adds each shown control of p (and of its children) that reaches past its container's right edge.
    Private Shared Sub OffEdge(ByVal p As Control, ByVal found As List(Of String))
        For Each c As Control In p.Controls
            If c.Visible AndAlso c.Right > p.ClientSize.Width Then found.Add(c.Name & ":" & c.Right & ">" & p.ClientSize.Width)
            ' The search recurses into every child, shown or not. A nested control is measured
            ' against its own parent's client width, not the tab page's.
            OffEdge(c, found)
        Next
    End Sub

    <Fact>
    Public Sub EveryControlOfTheOpenTabsLiesInsideTheWindowAtItsDefaultSize()
        Prepare("t_m9")
        ' Switching the shared setting on makes the 사내게시판 tab visible, so its controls are
        ' measured too.
        TestDb.Scalar("UPDATE " & telreno.cls환경설정.TBLNAME_환경설정 & " SET 값='True' WHERE 변수='사내게시판_사용여부'")
        Dim main As frmMain = Run(Admin())
        ' The off-edge search only means something at the default size, so that size is checked
        ' first.
        Assert.Equal(New Size(984, 644), main.Size)
        Dim outside As New List(Of String)
        Dim tabs As New List(Of String)
        For Each t As Infragistics.Win.UltraWinTabControl.UltraTab In main.MainTabControl.Tabs
            If Not t.Visible Then Continue For
            tabs.Add(t.Key)
            Tab(main, t.Key)
            ' Three pump rounds let the newly selected tab lay out its controls before their edges
            ' are read.
            Pump(3)
            OffEdge(t.TabPage, outside)
        Next
        Assert.Contains("사내게시판", tabs)
        Assert.Contains("작업상태", tabs)
        Assert.Empty(outside)
        main.Close()
    End Sub
End Class
