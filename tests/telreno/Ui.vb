Imports System.Reflection

''' <summary>
''' Lets a test run code that shows message boxes and modal dialogs: a WinForms timer on the test's
''' thread closes each one as it comes up, answering with Reply, and records its text in Shown.
''' </summary>
Public Module Ui
    Public Shown As New List(Of String)
    Public Reply As DialogResult = DialogResult.OK
    ''' <summary>Called with each modal form before it is closed (a test may fill it in first).</summary>
    Public OnDialog As Action(Of Form)
    Private WithEvents m_timer As Timer

    Public Sub AutoClose(Optional ByVal answer As DialogResult = DialogResult.OK)
        Shown.Clear()
        Reply = answer
        OnDialog = Nothing
        If m_timer Is Nothing Then
            m_timer = New Timer With {.Interval = 100}
            m_timer.Start()
        End If
    End Sub

    ''' <summary>Clicks the toolbar button or menu item of the tool with this key, as a user does.</summary>
    Public Sub ClickTool(ByVal root As Control, ByVal key As String)
        Dim item As ToolStripItem = FindTool(root, key)
        Assert.True(item IsNot Nothing, "no tool " & key)
        item.PerformClick()
    End Sub

    Private Function FindTool(ByVal c As Control, ByVal key As String) As ToolStripItem
        If TypeOf c Is ToolStrip Then
            Dim found As ToolStripItem = FindTool(CType(c, ToolStrip).Items, key)
            If found IsNot Nothing Then Return found
        End If
        For Each child As Control In c.Controls
            Dim found As ToolStripItem = FindTool(child, key)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function FindTool(ByVal items As ToolStripItemCollection, ByVal key As String) As ToolStripItem
        For Each it As ToolStripItem In items
            If it.Tag IsNot Nothing AndAlso it.Tag.GetType.GetProperty("Key") IsNot Nothing AndAlso CStr(CallByName(it.Tag, "Key", CallType.Get)) = key Then Return it
            If TypeOf it Is ToolStripDropDownItem Then
                Dim found As ToolStripItem = FindTool(CType(it, ToolStripDropDownItem).DropDownItems, key)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs click with BROWSER naming a script that only writes down the address it gets (xdg-open runs that
    ''' command) and returns the address once written ("" after 20 s).
    ''' </summary>
    Public Function Opened(ByVal click As Action) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "opened_" & Guid.NewGuid.ToString("N").Substring(0, 8))
        IO.Directory.CreateDirectory(dir)
        Dim file As String = IO.Path.Combine(dir, "opened")
        IO.File.WriteAllText(IO.Path.Combine(dir, "browser"), "echo ""$1"" > " & file & vbLf)
        Dim before As String = Environment.GetEnvironmentVariable("BROWSER")
        Environment.SetEnvironmentVariable("BROWSER", "sh " & IO.Path.Combine(dir, "browser"))
        Try
            click()
            Dim until As Date = Now.AddSeconds(20)
            Do While (Not IO.File.Exists(file) OrElse IO.File.ReadAllText(file) = "") AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            Loop
            Return If(IO.File.Exists(file), IO.File.ReadAllText(file).Trim(), "")
        Finally
            Environment.SetEnvironmentVariable("BROWSER", before)
            IO.Directory.Delete(dir, True)
        End Try
    End Function

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible Then
                Dim fi As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(If(fi IsNot Nothing, CStr(fi.GetValue(f)), f.Text))
                If OnDialog IsNot Nothing Then OnDialog(f)
                f.DialogResult = Reply
            End If
        Next
    End Sub
End Module
