Imports System.Reflection

''' <summary>
''' 5100 거래처정보 관리, 6100 상품정보 관리 and 6500 직원정보 관리, opened as the main window's
''' launchers open them (Dialog.EnsureDialogNNNN, m_strCallerID, Show) and driven through their tools.
''' </summary>
<Collection("db")>
Public Class MasterDataTests

    ''' <summary>A fresh database read as the program's start reads it, and a user with all rights on the screen.</summary>
    Private Shared Sub Login(ByVal prefix As String, ByVal scr As String, Optional ByVal user As String = "tester")
        ' The culture is set before anything is read or typed, so amounts such as "1,000,000"
        ' typed later are parsed under ko-KR rules.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ko-KR")
        ' Each test passes its own prefix (t5100s, t6100a and so on), so no two tests share a
        ' prefix.
        TestDb.NewDatabase(prefix)
        ' If the "test" configuration cannot be read, the test fails here, before any row is
        ' inserted.
        Assert.True(g_작업환경.getDBConfig("test"))
        g_작업환경.set작업일자(Date.Today)
        ' The worker id is set before the permission row is written, so the row below names the
        ' same user the forms will check.
        g_작업환경.작업자아이디 = user
        ' The right is granted to this one user id and screen number. The tests that switch to
        ' 관리자ID later insert a second row of their own for that id.
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES (?, ?, 'Y')", user, scr)
    End Sub

    ''' <summary>Closes every modal dialog with this answer; the error dialog's message is recorded too.</summary>
    Private Shared Sub Answer(ByVal reply As DialogResult, Optional ByVal fill As Action(Of Form) = Nothing)
        ' Each call replaces the previous hook. A test changes its answers between steps by
        ' calling Answer again, for example Yes and then No.
        Ui.AutoClose(reply)
        Ui.OnDialog = Sub(f)
                          ' The message is recorded before fill runs. A fill that reads
                          ' Ui.Shown.Last, as the product delete test does, therefore already sees
                          ' the text of this frm0099.
                          If TypeOf f Is frm0099 Then Ui.Shown.Add(CType(f, frm0099).m_strMsg)
                          If fill IsNot Nothing Then fill(f)
                      End Sub
    End Sub

    ''' <summary>A member of the form (WithEvents controls are properties, other fields plain fields).</summary>
    Private Shared Function Field(Of T)(ByVal o As Object, ByVal name As String) As T
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        ' A property is tried first, then a field. If the name matches neither, GetField returns
        ' Nothing and the GetValue call throws, so a misspelt control name fails the test here.
        Dim p As PropertyInfo = o.GetType.GetProperty(name, flags)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType.GetField(name, flags).GetValue(o), T)
    End Function

    ''' <summary>Clicks a button as a user does, whichever tab page it sits on.</summary>
    Private Shared Sub Press(ByVal f As Form, ByVal name As String)
        Dim b As Button = Field(Of Button)(f, name)
        ' OnClick is invoked directly because PerformClick does nothing unless the button can be
        ' selected, which a control on a hidden tab page cannot. The Enabled check keeps a
        ' disabled button inert, which the view test checks through btnWrite.
        If b.Enabled Then b.GetType.GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Sub Key(ByVal c As Control, ByVal k As Keys)
        ' OnKeyDown is raised on the control itself, as if it had focus. The tests send F12 to
        ' ed비고 and then expect a save, or none on a read-only view.
        c.GetType.GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(k)})
    End Sub

    Private Shared Function Open5100() As ClientInfoForm
        ' The shared instance is created if needed. Then m_strCallerID is set and Show opens it
        ' modelessly, so the test keeps running.
        Dialog.EnsureDialog5100()
        Dialog.Dialog5100.m_strCallerID = "0000"
        Dialog.Dialog5100.Show()
        ' DoEvents lets the messages queued by Show be handled before the test starts reading the
        ' form's controls.
        Application.DoEvents()
        Return Dialog.Dialog5100
    End Function

    Private Shared Function Text(ByVal f As Form, ByVal name As String) As TextBox
        Return Field(Of TextBox)(f, name)
    End Function

    Private Shared Function Rows(ByVal spread As FarPoint.Win.Spread.FpSpread) As List(Of String)
        Dim list As New List(Of String)
        ' Only column 1 of each row is read, which holds the partner or product code in the grids
        ' asserted here. A grid with no rows yields an empty list.
        For r As Integer = 0 To spread.ActiveSheet.RowCount - 1
            list.Add(spread.ActiveSheet.Cells(r, 1).Text)
        Next
        Return list
    End Function

    Private Shared Sub AddPartner(ByVal code As String, ByVal name As String, ByVal kind As String, Optional ByVal discarded As String = "N")
        ' Only these four columns are given, and the table's defaults fill the rest. Passing "Y"
        ' for discarded makes the row appear only when schk폐기여부 is checked.
        TestDb.Scalar("INSERT INTO " & cls거래처마스터.TBLNAME_거래처마스터 & " (거래처코드, 거래처명, 거래처구분, 폐기여부) VALUES (?, ?, ?, ?)", code, name, kind, discarded)
    End Sub

    Private Shared Function Search5100(ByVal f As ClientInfoForm, ByVal kind As String, ByVal keyword As String, ByVal count As String, ByVal discarded As Boolean) As List(Of String)
        ' All four filters are set on every call, so nothing from an earlier search carries over.
        ' The kind text has the form "name=code", and "매출처=2" selects the rows that AddPartner
        ' gave kind "2".
        Field(Of ComboBox)(f, "scb거래처구분").Text = kind
        Text(f, "sed검색어").Text = keyword
        Text(f, "ed최대개수").Text = count
        Field(Of CheckBox)(f, "schk폐기여부").Checked = discarded
        Press(f, "btn검색")
        Return Rows(Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread거래처마스터"))
    End Function

    <Fact>
    Public Sub Client_SearchByKindKeywordCountAndDiscarded()
        Login("t5100s", "5100")
        AddPartner("C001", "호랑이상사", "1")
        AddPartner("C002", "사자상회", "2")
        AddPartner("C003", "호랑이유통", "2")
        AddPartner("C004", "폐업상사", "2", "Y")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        ' The codes are sorted because grid order is not asserted. C004 is left out because it is
        ' discarded and the checkbox is off.
        Assert.Equal({"C001", "C002", "C003"}, Search5100(f, "전체=0", "", "200", False).OrderBy(Function(x) x))
        Assert.Equal("3", Text(f, "ed자료개수").Text)
        ' The keyword matches inside the name, so 호랑이상사 and 호랑이유통 match but 사자상회 does not.
        Assert.Equal({"C001", "C003"}, Search5100(f, "전체=0", "호랑이", "200", False).OrderBy(Function(x) x))
        ' Kind 2 together with the keyword leaves only C003, because C001 has kind "1".
        Assert.Equal({"C003"}, Search5100(f, "매출처=2", "호랑이", "200", False))
        ' A maximum count of 1 cuts the three matching partners down to one row.
        Assert.Single(Search5100(f, "전체=0", "", "1", False))
        ' With the checkbox on, only discarded partners are listed: C004 alone, not C001 to C003.
        Assert.Equal({"C004"}, Search5100(f, "전체=0", "", "200", True))
        Assert.Equal("C004", Text(f, "ed거래처코드").Text)
        f.Close()
        ' The recorded messages are joined as the failure text, so a stray error dialog shows what
        ' it said.
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    <Fact>
    Public Sub Client_AddProposesCodeAndF12SavesPartnerWithOpeningBalanceAndCreditLimit()
        Login("t5100a", "5100")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        ' 추가 proposes a new code of two capital letters and six digits.
        Ui.ClickTool(f, "추가")
        Dim code As String = Text(f, "ed거래처코드").Text
        Assert.Matches("^[A-Z]{2}[0-9]{6}$", code)
        ' Issuing the proposed code writes serial number 1 into the issue ledger, the first one in
        ' this fresh database.
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT 일련번호 FROM " & cls일련번호발행대장.TBLNAME_일련번호발행대장)))
        Text(f, "ed거래처명").Text = "호랑이상사"
        ' Amounts are typed with thousands separators, as a user types them. The asserts below
        ' expect 50000 and 1000000 to be stored.
        Text(f, "ed기초외상매출금액").Text = "50,000"
        Text(f, "ed여신한도액").Text = "1,000,000"
        Key(Text(f, "ed비고"), Keys.F12)
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
        Assert.Equal("호랑이상사", TestDb.Scalar("SELECT 거래처명 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드=?", code))
        ' The opening balance goes into ledger rows of 자료종류 '1' as 외상매출차변, summed here.
        Assert.Equal(50000.0, CDbl(TestDb.Scalar("SELECT SUM(외상매출차변) FROM " & cls거래처원장.TBLNAME_거래처원장 & " WHERE 거래처코드=? AND 자료종류='1'", code)))
        Assert.Equal(1000000.0, CDbl(TestDb.Scalar("SELECT 여신한도액 FROM " & cls거래처여신한도.TBLNAME_거래처여신한도 & " WHERE 거래처코드=?", code)))
        Assert.Equal({code}, Rows(Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread거래처마스터")))
        ' After the save, the code box holds a code other than the one just saved.
        Assert.NotEqual(code, Text(f, "ed거래처코드").Text)
        f.Close()
    End Sub

    Private Shared Function Count(ByVal table As String, ByVal where As String, ByVal ParamArray values() As Object) As Integer
        ' The caller supplies the WHERE text, and "1=1" counts every row. The values are passed on
        ' as the query's parameters.
        Return CInt(TestDb.Scalar("SELECT COUNT(*) FROM " & table & " WHERE " & where, values))
    End Function

    <Fact>
    Public Sub Client_EditUpdatesAndViewIsReadOnly()
        Login("t5100e", "5100")
        AddPartner("C001", "호랑이상사", "2")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        ' The search loads C001 as the current row, so 수정 edits that partner.
        Search5100(f, "전체=0", "", "200", False)
        Ui.ClickTool(f, "수정")
        Text(f, "ed거래처명").Text = "호랑이유통"
        Text(f, "ed여신한도액").Text = "300,000"
        Press(f, "btnWrite")
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
        Assert.Equal("호랑이유통", TestDb.Scalar("SELECT 거래처명 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        Assert.Equal(300000.0, CDbl(TestDb.Scalar("SELECT 여신한도액 FROM " & cls거래처여신한도.TBLNAME_거래처여신한도 & " WHERE 거래처코드='C001'")))
        Ui.ClickTool(f, "조회")
        ' 조회 switches the form to view mode: the name box becomes read-only and btnWrite is
        ' disabled.
        Assert.True(Text(f, "ed거래처명").ReadOnly)
        Assert.False(Field(Of Button)(f, "btnWrite").Enabled)
        Text(f, "ed거래처명").Text = "바뀜"
        ' F12 in view mode must not store the name typed just above, as the next assert checks.
        Key(Text(f, "ed비고"), Keys.F12)
        Assert.Equal("호랑이유통", TestDb.Scalar("SELECT 거래처명 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        f.Close()
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    <Fact>
    Public Sub Client_EditUpdatesWithThePartnerMasterInTheMainDatabase()
        Login("t5100m", "5100")
        AddPartner("C001", "호랑이상사", "2")
        Answer(DialogResult.OK)
        ' The flag is cleared only for this test. Finally sets it back to True even when an assert
        ' fails, so later tests in the collection see True.
        g_작업환경.DB분리여부_거래처마스터 = False
        Try
            Dim f As ClientInfoForm = Open5100()
            Search5100(f, "전체=0", "", "200", False)
            Ui.ClickTool(f, "수정")
            Text(f, "ed거래처명").Text = "호랑이유통"
            Press(f, "btnWrite")
            f.Close()
            Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
            Assert.Equal("호랑이유통", TestDb.Scalar("SELECT 거래처명 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        Finally
            g_작업환경.DB분리여부_거래처마스터 = True
        End Try
    End Sub

    <Fact>
    Public Sub Client_EditShowsTheSavedBusinessFieldsInTheirOwnColumns()
        Login("t5100g", "5100")
        AddPartner("C001", "호랑이상사", "2")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Ui.ClickTool(f, "수정")
        ' Four business fields are typed before saving. The assert below finds each one in its own
        ' grid column.
        Text(f, "ed사업자번호").Text = "123-45-67890"
        Text(f, "ed상호").Text = "호랑이"
        Text(f, "ed주소").Text = "서울"
        Text(f, "ed업태").Text = "도매"
        Press(f, "btnWrite")
        Dim sheet As FarPoint.Win.Spread.SheetView = Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread거래처마스터").ActiveSheet
        ' columns 3, 4, 14 and 17 of strFieldArray: 사업자번호, 상호, 주소, 업태
        Assert.Equal({"123-45-67890", "호랑이", "서울", "도매"}, {sheet.Cells(0, 3).Text, sheet.Cells(0, 4).Text, sheet.Cells(0, 14).Text, sheet.Cells(0, 17).Text})
        f.Close()
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    <Fact>
    Public Sub Client_SearchWithNoRowsClearsTheCreditLimitFields()
        Login("t5100c", "5100")
        AddPartner("C001", "호랑이상사", "2")
        ' The credit row, with an account number, is inserted directly, so the first search has a
        ' limit and an account to show.
        TestDb.Scalar("INSERT INTO " & cls거래처여신한도.TBLNAME_거래처여신한도 & " (거래처코드, 여신한도액, 계좌번호) VALUES ('C001', 300000, '123-45')")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Assert.Equal("123-45", Text(f, "ed결제계좌").Text)
        ' A keyword that no name contains gives an empty grid.
        Assert.Empty(Search5100(f, "전체=0", "없는거래처", "200", False))
        ' With no row to show, both credit fields are blank rather than keeping C001's values.
        Assert.Equal({"", ""}, {Text(f, "ed여신한도액").Text, Text(f, "ed결제계좌").Text})
        f.Close()
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    <Fact>
    Public Sub Client_EmptyNameIsRefusedAndSavesNothing()
        Login("t5100n", "5100")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        Ui.ClickTool(f, "추가")
        ' The name is emptied explicitly after 추가, so the save below has no name to store.
        Text(f, "ed거래처명").Text = ""
        Key(Text(f, "ed비고"), Keys.F12)
        Assert.Equal({"거래처명이 입력되지 않았습니다."}, Ui.Shown)
        Assert.Equal(0, Count(cls거래처마스터.TBLNAME_거래처마스터, "1=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Client_DiscardIsRefusedWithBalanceThenDiscardsAndRestores()
        Login("t5100d", "5100")
        AddPartner("C001", "호랑이상사", "2")
        ' The ledger row dated 1 January of this year puts 1000 in 외상매출차변 and 0 in every other
        ' amount. That outstanding balance of 1,000 appears in the refusal.
        TestDb.Scalar("INSERT INTO " & cls거래처원장.TBLNAME_거래처원장 & " (거래처코드, 거래일자, 자료종류, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변, 카드외상매출차변, 카드외상매출대변, 폐기여부) VALUES ('C001', ?, '1', 1000, 0, 0, 0, 0, 0, 'N')", New Date(Date.Today.Year, 1, 1))
        ' Yes answers every confirmation. The discard is refused only because of the balance.
        Answer(DialogResult.Yes)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Ui.ClickTool(f, "폐기")
        Assert.Single(Ui.Shown)
        Assert.StartsWith("폐기할 거래처의 외상잔액[1,000원]이 남아 있습니다.", Ui.Shown(0))
        Assert.Equal("N", TestDb.Scalar("SELECT 폐기여부 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        ' Removing every ledger row clears the balance, so the second 폐기 goes through.
        TestDb.Scalar("DELETE FROM " & cls거래처원장.TBLNAME_거래처원장)
        Ui.ClickTool(f, "폐기")
        Assert.Equal("Y", TestDb.Scalar("SELECT 폐기여부 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        ' The discarded partner leaves the grid because the search still hides discarded rows.
        Assert.Empty(Rows(Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread거래처마스터")))
        Assert.Equal({"C001"}, Search5100(f, "전체=0", "", "200", True))
        ' On a discarded row, pm폐기 restores the partner and sets 폐기여부 back to "N".
        Field(Of MenuItem)(f, "pm폐기").PerformClick()
        Assert.Equal("N", TestDb.Scalar("SELECT 폐기여부 FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " WHERE 거래처코드='C001'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Client_PermanentDeleteIsForTheAdministratorOnly()
        Login("t5100x", "5100")
        AddPartner("C001", "호랑이상사", "2")
        Answer(DialogResult.Yes)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        ' An ordinary user is refused and the partner row stays.
        Field(Of MenuItem)(f, "pm영구삭제").PerformClick()
        Assert.Equal({"거래처정보를 삭제하려면 관리자 ID로 로그인하여 주십시오."}, Ui.Shown)
        Assert.Equal(1, Count(cls거래처마스터.TBLNAME_거래처마스터, "1=1"))
        f.Close()
        ' The form is reopened after switching to the administrator id, who gets a 5100 right of
        ' their own.
        g_작업환경.작업자아이디 = 관리자ID()
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES (?, '5100', 'Y')", 관리자ID())
        Answer(DialogResult.Yes)
        f = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Field(Of MenuItem)(f, "pm영구삭제").PerformClick()
        Assert.Equal(2, Ui.Shown.Count)
        Assert.Equal(0, Count(cls거래처마스터.TBLNAME_거래처마스터, "1=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Client_ExcelSaveNeedsTheKeyAndImportOpens8081()
        Login("t5100p", "5100")
        AddPartner("C001", "호랑이상사", "2")
        AddPartner("C002", "사자상회", "2")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        ' Saving to Excel is refused because the user has not been authenticated.
        Ui.ClickTool(f, "엑셀파일로저장")
        Assert.Contains("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다.", String.Join("|", Ui.Shown))
        Dim shown As New List(Of Form)
        ' A fresh hook records every dialog that opens. Exactly one, a frm8081, must come from
        ' 엑셀가져오기.
        Answer(DialogResult.OK, Sub(d) shown.Add(d))
        Ui.ClickTool(f, "엑셀가져오기")
        Assert.IsType(Of frm8081)(shown.Single())
        f.Close()
    End Sub

    ''' <summary>
    ''' Hooks PrintPage after the form's own handler: each page the document draws (printed, or drawn by
    ''' the preview dialog, which is left open one tick more to paint) records where it goes, "preview" or
    ''' "printer", and the form's row cursor. The print dialog is answered with its OK button, as a user does.
    ''' </summary>
    Friend Shared Function PagesDrawn(ByVal f As Form, ByVal doc As Printing.PrintDocument, ByVal cursor As String) As List(Of String)
        ' The current hook and reply are kept, so the new hook chains to the earlier one and can
        ' give its reply back after the preview.
        Dim rows As New List(Of String), before As Action(Of Form) = Ui.OnDialog, reply As DialogResult = Ui.Reply, waited As Boolean
        Dim keep As Printing.PrintController = doc.PrintController
        ' One pass is drawn through a preview controller before the handler below is added. It
        ' fills no entry in rows, and the original controller is put back afterwards.
        doc.PrintController = New Printing.PreviewPrintController
        doc.Print() ' a fault in the form's drawing fails the test here, not in the preview's own message box
        doc.PrintController = keep
        ' The handler is added after the form's own, so it reads the row cursor after the form has
        ' drawn the page. For example, "preview 2" means a preview page ended with the cursor at
        ' 2.
        AddHandler doc.PrintPage, Sub(s, e) rows.Add(If(doc.PrintController.IsPreview, "preview ", "printer ") & Field(Of Integer)(f, cursor))
        Ui.OnDialog = Sub(d)
                          If before IsNot Nothing Then before(d)
                          If d.Text = "Print" Then CType(d.AcceptButton, Button).PerformClick()
                          If Not TypeOf d Is PrintPreviewDialog Then Return
                          ' The hook runs twice for a preview dialog. On the first call the reply
                          ' is None, so the dialog stays open one more tick to paint, and the
                          ' entry recorded for that call is removed. On the second call the kept
                          ' reply closes it, so each preview is recorded once.
                          waited = Not waited
                          Ui.Reply = If(waited, DialogResult.None, reply)
                          If waited Then Ui.Shown.RemoveAt(Ui.Shown.Count - 1)
                      End Sub
        Return rows
    End Function

    ''' <summary>
    ''' Runs print and returns the words (pdftotext -bbox, positions in points) of the first new PDF holding word
    ''' that the CUPS PDF printer of .ci/setup writes into ~/PDF, and removes the PDF; "" if none comes in 30 s.
    ''' </summary>
    Friend Shared Function Printed(ByVal print As Action, ByVal word As String) As String
        Dim folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' The folder is created if needed, and the files already in it are listed so that only
        ' PDFs that appear after print are examined.
        IO.Directory.CreateDirectory(folder)
        Dim before() As String = IO.Directory.GetFiles(folder)
        print()
        ' The loop polls 60 times at 500 ms, giving the 30 seconds. A new PDF still being written
        ' that does not yet hold the word stays new, so it is read again on the next poll.
        For i As Integer = 1 To 60
            For Each pdf As String In IO.Directory.GetFiles(folder, "*.pdf").Except(before)
                Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-q -bbox """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
                Dim words As String = p.StandardOutput.ReadToEnd()
                ' pdftotext -bbox writes each word between tags, so ">word<" matches a whole word.
                ' Only the matching PDF is deleted; other new PDFs are left in the folder.
                If words.Contains(">" & word & "<") Then IO.File.Delete(pdf) : Return words
            Next
            Threading.Thread.Sleep(500)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub Client_PreviewPrintButtonPrintsThePartners()
        Login("t5100q", "5100")
        AddPartner("C001", "호랑이상사", "1")
        AddPartner("C002", "사자상회", "2")
        Answer(DialogResult.OK, Sub(d)
                                    If Not TypeOf d Is PrintPreviewDialog Then Return
                                    ' Refreshing the preview control makes it draw its pages
                                    ' before the toolbar is used.
                                    CType(d, PrintPreviewDialog).PrintPreviewControl.Refresh() ' the preview draws its pages
                                    Dim bar As ToolBar = d.Controls.OfType(Of ToolBar)().Single()
                                    ' The preview toolbar's first button is its print button.
                                    ' Raising OnButtonClick for it sends the document to the
                                    ' default printer, whose PDF Printed waits for.
                                    GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons(0))})
                                End Sub)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Dim words As String = Printed(Sub() Ui.ClickTool(f, "거래처정보인쇄"), "C001")
        ' C002 must be in the same PDF that held C001, so both partners were printed together.
        Assert.Contains(">C002<", words)
        f.Close()
    End Sub

    <Fact>
    Public Sub Client_PrintPreviewsPartnersAndBusinessInfo()
        Login("t5100r", "5100")
        AddPartner("C001", "호랑이상사", "1")
        AddPartner("C002", "사자상회", "2")
        Answer(DialogResult.OK)
        Dim f As ClientInfoForm = Open5100()
        Search5100(f, "전체=0", "", "200", False)
        Dim pages As List(Of String) = PagesDrawn(f, f.UltraPrintDocument1, "current_row")
        Ui.ClickTool(f, "거래처정보인쇄")
        Ui.ClickTool(f, "사업자정보인쇄")
        ' Every page drawn was a preview page, and each left the cursor at 2, after the two listed
        ' partners.
        Assert.Equal({"preview 2"}, pages.Distinct()) ' the print dialog, then the preview of both rows
        f.Close()
        Assert.Equal({"Print", "", "Print", ""}, Ui.Shown) ' the print dialog, then the preview
    End Sub

    Friend Shared Function Open6100() As ProductMasterForm
        Dialog.EnsureDialog6100()
        Dialog.Dialog6100.m_strCallerID = "0000"
        Dialog.Dialog6100.Show()
        Application.DoEvents()
        Return Dialog.Dialog6100
    End Function

    Private Shared Sub AddCategory()
        ' AddProduct puts every product in category '01', which this level-1 row supplies.
        TestDb.Scalar("INSERT INTO " & cls상품분류.TBLNAME_상품분류 & " (상품분류코드, 상품분류명, 상품분류단계, 상품분류폐기여부) VALUES ('01', '문구', 1, 'N')")
    End Sub

    Private Shared Sub AddProduct(ByVal code As String, ByVal name As String, Optional ByVal discarded As String = "N")
        TestDb.Scalar("INSERT INTO " & cls상품마스터.TBLNAME_상품마스터 & " (상품분류코드, 상품코드, 상품명, 상품폐기여부) VALUES ('01', ?, ?, ?)", code, name, discarded)
    End Sub

    ''' <summary>Clicks 검색 and waits for the search thread it starts.</summary>
    Private Shared Function Search6100(ByVal f As ProductMasterForm, ByVal keyword As String, Optional ByVal discarded As Boolean = False) As List(Of String)
        Text(f, "ed검색어").Text = keyword
        Field(Of CheckBox)(f, "schk상품폐기여부").Checked = discarded
        Press(f, "btn검색")
        ' The search runs on a thread kept in a static private field. Join waits for it for up to
        ' 30 s, and the assert fails if it is still running.
        Dim t As Threading.Thread = CType(GetType(ProductMasterForm).GetField("검색_thread", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Threading.Thread)
        Assert.True(t.Join(30000)) ' no painting meanwhile: the thread fills the grid itself
        ' DoEvents after the join handles what the thread left queued, before the grid is read.
        Application.DoEvents()
        Return Rows(Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread상품마스터"))
    End Function

    <Fact>
    Public Sub Product_SearchShowsDetailsOfTheRow()
        Login("t6100s", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        AddProduct("01000002", "볼펜")
        AddProduct("01000003", "연필깎이", "Y")
        Answer(DialogResult.OK)
        Dim f As ProductMasterForm = Open6100()
        ' Opening must not raise the error flag. Any recorded messages become the failure text.
        Assert.False(f.m_b오류발생, String.Join("|", Ui.Shown))
        ' 01000003 is discarded and is not listed with the checkbox off.
        Assert.Equal({"01000001", "01000002"}, Search6100(f, "").OrderBy(Function(x) x))
        Assert.Equal("검색", Field(Of Button)(f, "btn검색").Text)
        Assert.Equal("상품명", Field(Of ComboBox)(f, "scb검색항목").Text)
        ' "연필" also occurs in 연필깎이, but that product is discarded, so one code is left.
        Assert.Equal({"01000001"}, Search6100(f, "연필"))
        Assert.True("연필" = Text(f, "ed상품명").Text, String.Join("|", Ui.Shown))
        ' With the checkbox on, only the discarded product is listed.
        Assert.Equal({"01000003"}, Search6100(f, "연필", True))
        f.Close()
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    ''' <summary>
    ''' Fills in the product editor once (category, name) and clicks its 저장 after the closing timer's
    ''' tick, so that the messages 저장 may show are closed too; a refused editor is closed next time.
    ''' </summary>
    Private Shared Sub EditProduct(ByVal name As String)
        Dim done As New HashSet(Of Form)
        Answer(DialogResult.OK, Sub(d)
                                    ' done.Add is false for an editor already handled, so each
                                    ' editor instance is filled and saved once. An editor that
                                    ' comes back after a refused save is then just closed by the
                                    ' reply.
                                    If Not TypeOf d Is ProductEditForm OrElse Not done.Add(d) Then Return
                                    ' A None reply keeps this editor open for now. The queued call
                                    ' runs on the UI thread once the editor is up.
                                    Ui.Reply = DialogResult.None
                                    d.BeginInvoke(New MethodInvoker(Sub()
                                                                        ' The reply is set to OK again before 저장, so any
                                                                        ' message 저장 shows is closed, and so is the editor
                                                                        ' afterwards.
                                                                        Ui.Reply = DialogResult.OK
                                                                        Field(Of ComboBox)(d, "cb상품분류").SelectedIndex = 0
                                                                        ' ed is a Hashtable of the editor's text boxes,
                                                                        ' keyed by field name.
                                                                        CType(Field(Of Hashtable)(d, "ed")("상품명"), TextBox).Text = name
                                                                        d.GetType.GetMethod("btn저장_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, New Object() {Nothing, EventArgs.Empty})
                                                                    End Sub))
                                End Sub)
    End Sub

    Private Shared Function ProductName(ByVal code As String) As Object
        Return TestDb.Scalar("SELECT 상품명 FROM " & cls상품마스터.TBLNAME_상품마스터 & " WHERE 상품코드=?", code)
    End Function

    <Fact>
    Public Sub Product_AddEditAndViewThroughTheProductEditor()
        Login("t6100a", "6100")
        AddCategory()
        EditProduct("연필")
        Dim f As ProductMasterForm = Open6100()
        ' 추가 opens the editor filled by EditProduct. The first product of category 01 gets code
        ' 01000001.
        Ui.ClickTool(f, "추가")
        Assert.Equal("연필", ProductName("01000001"))
        Assert.Equal("연필", Text(f, "ed상품명").Text)
        Assert.Equal({"01000001"}, Search6100(f, ""))
        EditProduct("색연필")
        ' 수정 opens the editor on the current row, and its name becomes 색연필.
        Ui.ClickTool(f, "수정")
        Assert.Equal("색연필", ProductName("01000001"))
        Assert.Equal("색연필", Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread상품마스터").ActiveSheet.Cells(0, ProductMasterForm.COL_LIST.상품명).Text)
        Dim readOnlyName As Boolean = False
        ' The hook checks the view editor: the name box is read-only and 저장 is disabled. Cancel
        ' then closes it without a save.
        Answer(DialogResult.Cancel, Sub(d) If TypeOf d Is ProductEditForm Then readOnlyName = CType(Field(Of Hashtable)(d, "ed")("상품명"), TextBox).ReadOnly AndAlso Not Field(Of Button)(d, "btn저장").Enabled)
        Field(Of MenuItem)(f, "pm조회").PerformClick()
        Assert.True(readOnlyName)
        Assert.Equal(1, Count(cls상품마스터.TBLNAME_상품마스터, "1=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Product_EmptyNameIsRefusedAndSavesNothing()
        Login("t6100n", "6100")
        AddCategory()
        EditProduct("")
        Dim f As ProductMasterForm = Open6100()
        Ui.ClickTool(f, "추가")
        ' Contains is used because other messages may be recorded besides the refusal.
        Assert.Contains("상품분류와 상품명을 입력하여 주십시오.", Ui.Shown)
        Assert.Equal(0, Count(cls상품마스터.TBLNAME_상품마스터, "1=1"))
        f.Close()
    End Sub

    Private Shared Function Product(ByVal column As String, ByVal code As String) As Object
        Return TestDb.Scalar("SELECT " & column & " FROM " & cls상품마스터.TBLNAME_상품마스터 & " WHERE 상품코드=?", code)
    End Function

    <Fact>
    Public Sub Product_DiscardRestoreAndDiscontinue()
        Login("t6100d", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        Answer(DialogResult.Yes)
        Dim f As ProductMasterForm = Open6100()
        Search6100(f, "")
        ' Yes confirms the discard, and the grid empties because discarded products are hidden.
        Ui.ClickTool(f, "폐기")
        Assert.Equal("Y", Product("상품폐기여부", "01000001"))
        Assert.Empty(Rows(Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread상품마스터")))
        Assert.Equal({"01000001"}, Search6100(f, "", True))
        ' On a discarded row, the menu reads 복원(F4), and the same 폐기 tool restores the product.
        Assert.Equal("복원(F4)", Field(Of MenuItem)(f, "pm폐기").Text)
        Ui.ClickTool(f, "폐기")
        Assert.Equal("N", Product("상품폐기여부", "01000001"))
        Search6100(f, "")
        ' Discontinuing sets 상품단종여부, which is a column separate from 상품폐기여부.
        Field(Of MenuItem)(f, "pm단종").PerformClick()
        Assert.Equal("Y", Product("상품단종여부", "01000001"))
        f.Close()
        Assert.Equal(2, Ui.Shown.Count)
    End Sub

    <Fact>
    Public Sub Product_PermanentDeleteIsForTheAdministratorAndAsksAgainWhenTraded()
        Login("t6100x", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        Answer(DialogResult.Yes)
        Dim f As ProductMasterForm = Open6100()
        Search6100(f, "")
        Field(Of MenuItem)(f, "pm영구삭제").PerformClick()
        Assert.Equal({"상품을 삭제하려면 관리자 ID로 로그인하여 주십시오."}, Ui.Shown)
        f.Close()
        g_작업환경.작업자아이디 = 관리자ID()
        TestDb.Scalar("INSERT INTO " & cls사용권한.TBLNAME_사용권한 & " (사용자아이디, 화면번호, 모든권한) VALUES (?, '6100', 'Y')", 관리자ID())
        ' A purchase and sales row for the product makes the delete ask again.
        TestDb.Scalar("INSERT INTO " & cls매입매출장.TBLNAME_매입매출장 & " (거래일자, 상품코드, 자료종류, 폐기여부) VALUES (?, '01000001', '0', 'N')", Date.Today)
        ' Every question is answered Yes, except the one about existing transactions, which is
        ' answered No, so the product stays.
        Answer(DialogResult.Yes, Sub(d) If Ui.Shown.Last.StartsWith("삭제할 상품의 거래내역이 존재합니다.") Then Ui.Reply = DialogResult.No)
        f = Open6100()
        Search6100(f, "")
        Field(Of MenuItem)(f, "pm영구삭제").PerformClick()
        Assert.Equal(2, Ui.Shown.Count)
        Assert.Equal(1, Count(cls상품마스터.TBLNAME_상품마스터, "1=1"))
        ' Once the traded row is gone, no second question comes, and Yes deletes the product.
        TestDb.Scalar("DELETE FROM " & cls매입매출장.TBLNAME_매입매출장)
        Answer(DialogResult.Yes)
        Field(Of MenuItem)(f, "pm영구삭제").PerformClick()
        Assert.Equal(0, Count(cls상품마스터.TBLNAME_상품마스터, "1=1"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Product_CategoriesStockTotalsAndExcel()
        Login("t6100c", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        Dim shown As New List(Of Form)
        ' Cancel closes every dialog, and each one is collected in the order it opens.
        Answer(DialogResult.Cancel, Sub(d) shown.Add(d))
        Dim f As ProductMasterForm = Open6100()
        Search6100(f, "")
        Ui.ClickTool(f, "상품분류")
        Ui.ClickTool(f, "분류단계")
        Assert.IsType(Of CategoryForm)(shown(0))
        Assert.IsType(Of CategoryStepForm)(shown(1))
        Ui.ClickTool(f, "기초재고집계")
        ' 기초재고집계 opens no further dialog, so the count stays at the two editors.
        Assert.True(shown.Count = 2, String.Join("|", Ui.Shown))
        Ui.ClickTool(f, "엑셀파일로저장")
        Assert.Contains("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다.", String.Join("|", Ui.Shown))
        f.Close()
    End Sub

    ''' <summary>The stock listing of one voucher kind lists the products with the product master in the main database too.</summary>
    <Fact>
    Public Sub Product_StockListingWithTheProductMasterInTheMainDatabase()
        Login("t6100l", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        ' One current-stock row with 재고구분 '4' and quantity 7 is the figure the listing must show.
        TestDb.Scalar("INSERT INTO " & cls상품현재고.TBLNAME_상품현재고 & " (상품코드, 재고기준일자, 재고구분, 상품현재고) VALUES ('01000001', ?, '4', 7)", cls기준일자종류.현재고)
        Dim grid As New FarPoint.Win.Spread.FpSpread, n As Integer, sum As Double
        ' The new grid gets one sheet, so ActiveSheet exists when the listing fills it.
        grid.Sheets.AddRange({New FarPoint.Win.Spread.SheetView})
        g_작업환경.DB분리여부_상품마스터 = False
        Try
            Assert.True(New cls상품현재고().loadSpread상품재고장2("test", cls전표종류.매입, grid, {"상품명", "현재고"}, 2, "", True, True, True, False, n, sum, False, False))
        Finally
            g_작업환경.DB분리여부_상품마스터 = True
        End Try
        ' n is the row count. The cells follow the column list order, so the name comes first and
        ' the stock second: "1|연필|7".
        Assert.Equal("1|연필|7", n & "|" & grid.ActiveSheet.Cells(0, 0).Text & "|" & grid.ActiveSheet.Cells(0, 1).Text)
    End Sub

    ''' <summary>Types into a cell of an editor's grid as a user does; Enter then moves on as the key does.</summary>
    Private Shared Sub Type(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String, ByVal text As String, Optional ByVal enter As Boolean = False)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        ' BeginEdit(True) selects the cell's text, so the typed text replaces it instead of being
        ' added to it.
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        ' ProcessDialogKey with Enter commits the cell and moves on, as the key does in the grid.
        If enter Then grid.GetType.GetMethod("ProcessDialogKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {Keys.Enter})
    End Sub

    ''' <summary>
    ''' Fills the grid of the next editor of this type that opens and clicks its 저장 after the closing
    ''' timer's tick (the messages 저장 may show are closed and recorded), then lets the editor close.
    ''' </summary>
    Private Shared Sub InEditor(Of T As Form)(ByVal fill As Action(Of DataGridView))
        Dim done As Boolean
        Answer(DialogResult.Cancel, Sub(d)
                                        ' Only the first dialog of type T is handled. Later ones
                                        ' just get the reply.
                                        If Not TypeOf d Is T OrElse done Then Return
                                        done = True
                                        Ui.Reply = DialogResult.None
                                        d.BeginInvoke(New MethodInvoker(Sub()
                                                                            ' Cancel is restored before 저장, so messages that 저장
                                                                            ' shows are closed, and the editor can close
                                                                            ' afterwards.
                                                                            Ui.Reply = DialogResult.Cancel
                                                                            fill(Field(Of DataGridView)(d, "grid"))
                                                                            ' The 저장 button is found by its text on the editor's
                                                                            ' single Panel.
                                                                            d.Controls.OfType(Of Panel).Single.Controls.OfType(Of Button).Single(Function(b) b.Text = "저장").PerformClick()
                                                                        End Sub))
                                    End Sub)
    End Sub

    <Fact>
    Public Sub Product_LevelsAndCategoriesTypedInTheirEditorsTakeTheFirstProduct()
        Login("t6100k", "6100")
        Answer(DialogResult.OK)
        Dim f As ProductMasterForm = Open6100()
        ' With no categories, the form warns at opening that no product can be added.
        Assert.Equal({"등록된 상품분류가 없으면 신규 상품를 추가할 수 없습니다." & vbCrLf & "먼저 상품분류를 추가한 후 작업을 진행하여 주십시오."}, Ui.Shown)
        ' Enter after a row moves to the next; the last row is still being typed when 저장 is clicked.
        InEditor(Of CategoryStepForm)(Sub(g)
                                          Type(g, 0, "상품분류단계", "1") : Type(g, 0, "상품분류단계명", "대분류") : Type(g, 0, "상품분류코드길이", "2", True)
                                          Type(g, 1, "상품분류단계", "2") : Type(g, 1, "상품분류단계명", "중분류") : Type(g, 1, "상품분류코드길이", "3")
                                      End Sub)
        Ui.ClickTool(f, "분류단계")
        ' GROUP_CONCAT and CONCAT_WS join the saved levels in level order, so both rows of the
        ' step editor are checked in one string.
        Assert.Equal("1 대분류 2|2 중분류 3", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', 상품분류단계, 상품분류단계명, 상품분류코드길이) ORDER BY 상품분류단계 SEPARATOR '|') FROM " & cls상품분류단계.TBLNAME_상품분류단계))
        InEditor(Of CategoryForm)(Sub(g)
                                      Type(g, 0, "상품분류명", "문구") : Type(g, 0, "상품분류단계", "1", True)
                                      Type(g, 1, "상품분류명", "필기구") : Type(g, 1, "상품분류단계", "2") : Type(g, 1, "상품분류상위코드", "01")
                                  End Sub)
        Ui.ClickTool(f, "상품분류")
        ' The level-2 category gets the parent code plus a three-digit number: "01" from level 1
        ' (length 2) and then "001", giving "01001".
        Assert.Equal("01 문구 1|01001 필기구 2", TestDb.Scalar("SELECT GROUP_CONCAT(CONCAT_WS(' ', 상품분류코드, 상품분류명, 상품분류단계) ORDER BY 상품분류코드 SEPARATOR '|') FROM " & cls상품분류.TBLNAME_상품분류))
        EditProduct("연필")
        Ui.ClickTool(f, "추가")
        ' With categories now in place, 추가 stores the first product as 01000001.
        Assert.Equal("연필", ProductName("01000001"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Product_PreviewAndPrintDrawTheListedProducts()
        Login("t6100p", "6100")
        AddCategory()
        AddProduct("01000001", "연필")
        AddProduct("01000002", "볼펜")
        Answer(DialogResult.OK)
        Dim f As ProductMasterForm = Open6100()
        Search6100(f, "")
        Dim pages As List(Of String) = PagesDrawn(f, f.UltraPrintDocument1, "current_row")
        Ui.ClickTool(f, "미리보기")
        Ui.ClickTool(f, "인쇄")
        ' Preview pages come first, then printer pages. Both end with the cursor at 2, after the
        ' two listed products.
        Assert.Equal({"preview 2", "printer 2"}, pages.Distinct())
        f.Close()
        ' The preview's empty title is recorded first, then the print dialog's.
        Assert.Equal({"", "Print"}, Ui.Shown)
    End Sub

    Private Shared Function Open6500() As EmployeeMasterForm
        Dialog.EnsureDialog6500()
        Dialog.Dialog6500.m_strCallerID = "0000"
        Dialog.Dialog6500.Show()
        Application.DoEvents()
        Return Dialog.Dialog6500
    End Function

    Private Shared Sub AddEmployee(ByVal no As String, ByVal name As String, ByVal employed As String, Optional ByVal discarded As String = "N")
        ' The user id is "u" plus the number, so each employee gets its own 사용자아이디.
        TestDb.Scalar("INSERT INTO " & cls직원마스터.TBLNAME_직원마스터 & " (사용자아이디, 직원번호, 직원명, 직원재직여부, 폐기여부) VALUES (?, ?, ?, ?, ?)", "u" & no, no, name, employed, discarded)
    End Sub

    ''' <summary>The 직원번호 of the rows listed, but the administrator's (the schema seeds it).</summary>
    Private Shared Function Employees(ByVal f As EmployeeMasterForm) As List(Of String)
        Dim list As New List(Of String)
        With Field(Of FarPoint.Win.Spread.FpSpread)(f, "spread직원마스터").ActiveSheet
            For r As Integer = 0 To .RowCount - 1
                ' Column 0 holds the user id, used to skip the administrator, and column 2 holds
                ' the employee number. The list is sorted below so grid order does not matter.
                If .Cells(r, 0).Text <> 관리자ID() Then list.Add(.Cells(r, 2).Text)
            Next
        End With
        list.Sort()
        Return list
    End Function

    Private Shared Function Employee(ByVal column As String, ByVal no As String) As Object
        Return TestDb.Scalar("SELECT " & column & " FROM " & cls직원마스터.TBLNAME_직원마스터 & " WHERE 직원번호=?", no)
    End Function

    <Fact>
    Public Sub Employee_SearchAllEmployedOrLeftWithOrWithoutDiscarded()
        Login("t6500s", "6500")
        AddEmployee("E01", "김재직", "Y")
        AddEmployee("E02", "이퇴사", "N")
        AddEmployee("E03", "박폐기", "Y", "Y")
        Answer(DialogResult.OK)
        Dim f As EmployeeMasterForm = Open6500()
        Assert.False(f.m_b오류발생, String.Join("|", Ui.Shown))
        ' The default listing shows employed and departed staff but not discarded ones.
        Assert.Equal({"E01", "E02"}, Employees(f))
        ' The radio buttons are read back without pressing search, so the listing follows the
        ' checked filter.
        Field(Of RadioButton)(f, "rb재직").Checked = True
        Assert.Equal({"E01"}, Employees(f))
        Field(Of RadioButton)(f, "rb퇴사").Checked = True
        Assert.Equal({"E02"}, Employees(f))
        Field(Of RadioButton)(f, "rb전체").Checked = True
        Field(Of CheckBox)(f, "schk폐기여부").Checked = True
        ' With 전체 and the discarded checkbox on, only the discarded E03 is listed.
        Assert.Equal({"E03"}, Employees(f))
        f.Close()
        Assert.True(Ui.Shown.Count = 0, String.Join("|", Ui.Shown))
    End Sub

    <Fact>
    Public Sub Employee_AddEditDiscardAndTheSavedUserLogsIn()
        Login("t6500a", "6500")
        Answer(DialogResult.Yes)
        Dim f As EmployeeMasterForm = Open6500()
        Ui.ClickTool(f, "추가")
        Text(f, "ed직원번호").Text = ""
        ' The box is emptied first. btn신규번호 then issues a number of two capital letters and three
        ' digits.
        Press(f, "btn신규번호")
        Dim no As String = Text(f, "ed직원번호").Text
        Assert.Matches("^[A-Z]{2}[0-9]{3}$", no)
        Text(f, "ed사용자아이디").Text = "kim"
        Text(f, "ed사용자암호").Text = "pw1"
        Text(f, "ed직원명").Text = "김영희"
        ' btnAppend saves the new employee with the id and password typed above.
        Press(f, "btnAppend")
        Assert.Equal("김영희", Employee("직원명", no))
        Assert.Equal({no}, Employees(f))
        Ui.ClickTool(f, "수정")
        Text(f, "ed직원명").Text = "김철수"
        Press(f, "btnWrite")
        Assert.Equal("김철수", Employee("직원명", no))
        Dim frm As New frmLogin
        Answer(DialogResult.OK)
        frm.Show()
        Field(Of TextBox)(frm, "ed아이디").Text = "kim"
        Field(Of TextBox)(frm, "ed암호").Text = "pw1"
        ' The login screen's confirm handler is called with the saved id and password, and it must
        ' report success.
        frm.GetType.GetMethod("btn확인_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {Nothing, EventArgs.Empty})
        Assert.True(frm.m_bSuccessful)
        Answer(DialogResult.Yes)
        ' pm삭제 marks the employee discarded instead of removing the row, so it leaves the listing.
        Field(Of MenuItem)(f, "pm삭제").PerformClick()
        Assert.Equal("Y", Employee("폐기여부", no))
        Assert.Empty(Employees(f))
        Ui.ClickTool(f, "엑셀파일로저장")
        Assert.Contains("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다.", String.Join("|", Ui.Shown))
        f.Close()
    End Sub

    <Fact>
    Public Sub Employee_PreviewAndPrintDrawTheListedEmployees()
        Login("t6500p", "6500")
        AddEmployee("E01", "김재직", "Y")
        Answer(DialogResult.OK)
        Dim f As EmployeeMasterForm = Open6500()
        Dim pages As List(Of String) = PagesDrawn(f, f.UltraPrintDocument1, "current_row")
        Ui.ClickTool(f, "미리보기")
        Ui.ClickTool(f, "인쇄")
        Assert.Equal({"preview 2", "printer 2"}, pages.Distinct()) ' the administrator and E01
        f.Close()
        Assert.Equal({"", "Print"}, Ui.Shown)
    End Sub

    ''' <summary>
    ''' Pages 2 to 2, as the print dialog sets them (drawn by a preview controller): the rows of page 1 are
    ''' laid out unseen, so the one page drawn holds the rows after them, up to the last.
    ''' </summary>
    <Fact>
    Public Sub Employee_PageRangeFromPage2DrawsItsOwnRows()
        Login("t6500r", "6500")
        For i As Integer = 1 To 60
            AddEmployee("E" & i.ToString("00"), "직원" & i, "Y")
        Next
        Answer(DialogResult.OK)
        Dim f As EmployeeMasterForm = Open6500()
        Dim doc As Printing.PrintDocument = f.UltraPrintDocument1
        Dim rows As New List(Of Integer)
        AddHandler doc.PrintPage, Sub(s, e) rows.Add(Field(Of Integer)(f, "current_row"))
        ' The range is set directly, as the print dialog would set it, and a preview controller
        ' draws without a printer.
        doc.PrinterSettings.PrintRange = Printing.PrintRange.SomePages
        doc.PrinterSettings.FromPage = 2
        doc.PrinterSettings.ToPage = 2
        doc.PrintController = New Printing.PreviewPrintController
        doc.Print()
        Assert.Equal({61}, rows) ' E01 to E60 and the administrator: 54 rows on page 1, the other 7 on page 2
        f.Close()
    End Sub

    <Fact>
    Public Sub Employee_EmptyNameIsRefusedAndSavesNothing()
        Login("t6500n", "6500")
        Answer(DialogResult.OK)
        Dim f As EmployeeMasterForm = Open6500()
        Ui.ClickTool(f, "추가")
        Press(f, "btnAppend")
        ' The refusal is the only message, and the save is not carried out.
        Assert.Equal({"직원명이 입력되지 않았습니다"}, Ui.Shown)
        Assert.Equal(1, Count(cls직원마스터.TBLNAME_직원마스터, "1=1")) ' the administrator only
        f.Close()
    End Sub

End Class

