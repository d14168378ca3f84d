' Shows one partner's ledger in a spreadsheet grid and sums it up in labels. get검색조건 copies the
' dialog controls into m_cls검색조건, and m_cls거래처원장.loadSpread거래처원장 fills the grid from those
' conditions; set검색결과 then reads the totals that m_cls검색조건 carries back and works out the
' expected-collection amount. A partner code put into m_str거래처코드 before the form loads is searched
' as soon as Load succeeds, and Enter in the partner box picks another partner through frm5120.
' m_bDoEvents stays False until Load finishes without error, and every handler other than Load and
' chk고급조건_CheckedChanged checks it before doing anything. Check boxes control which grid columns
' are visible, and the report fields hold fonts and page-layout state for printing.
Imports System.Drawing.Printing
Imports FarPoint.Win.Spread
Imports FarPoint.Win

Partial Public Class CustomerLedgerForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed to the error-message helper and to cls공통.getScrId, which builds the caller ID handed
    ''' to the partner picker.
    ''' </summary>
    Public Const ScreenId As String = "5310-거래처원장"

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents chk일계표시 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents llb거래처정보 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents llb계정별원장 As System.Windows.Forms.LinkLabel
    Friend WithEvents chk비고포함 As System.Windows.Forms.CheckBox
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lb잔액기준일자 As System.Windows.Forms.Label
    Friend WithEvents chk누계인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chk품목포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk합계금액 As System.Windows.Forms.CheckBox
    Friend WithEvents chk잔액분리인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents lb카드외상매출잔액 As System.Windows.Forms.Label
    Friend WithEvents dt종료일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lb외상잔액 As System.Windows.Forms.Label
    Friend WithEvents chk제조사포함 As System.Windows.Forms.CheckBox
    Friend WithEvents chk고급조건 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lb거래건수 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents pm전표수정 As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pm전표조회 As System.Windows.Forms.MenuItem
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk월계표시 As System.Windows.Forms.CheckBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lb외상매입잔액 As System.Windows.Forms.Label
    Friend WithEvents pnl고급조건 As System.Windows.Forms.Panel
    Friend WithEvents chk외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매입 As System.Windows.Forms.CheckBox
    Friend WithEvents chk카드외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lb매출합계금액 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk총액인쇄 As System.Windows.Forms.CheckBox
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lb매입합계금액 As System.Windows.Forms.Label
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents lb입금합계금액 As System.Windows.Forms.Label
    Friend WithEvents lb출금합계금액 As System.Windows.Forms.Label
    Friend WithEvents lb수금예정액 As System.Windows.Forms.Label
    Friend WithEvents ucb전표종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chk기본여신한도일수 As System.Windows.Forms.CheckBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lb여신일수 As System.Windows.Forms.Label
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents lb외상매출잔액 As System.Windows.Forms.Label
    Friend WithEvents spread거래처원장_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread거래처원장 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ed기본여신한도일수 As System.Windows.Forms.TextBox
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chk잔액확인여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk카드매출입금표시 As System.Windows.Forms.CheckBox
    Friend WithEvents lb여신한도액 As System.Windows.Forms.Label
    Friend WithEvents pnl잔액확인 As System.Windows.Forms.Panel
#End Region

    ''' <summary>
    ''' Field names passed together with the count 26 to loadSpread거래처원장. initspread거래처원장 styles
    ''' grid columns 0 to 25, so a change to the number of names must also change both of those
    ''' counts.
    ''' </summary>
    Public strFieldArray() As String = {"거래일자", "전표번호", "이전전표번호", "전표종류", "적요", "수량", "단가", "합계금액", "결제방법", "거래금액", "외상매출금", "외상매입금", _
        "외상매출금차변", "외상매출금대변", "외상매출잔액", "카드외상매출금차변", "카드외상매출금대변", "카드외상매출잔액", "외상매입금차변", "외상매입금대변", "외상매입잔액", "외상잔액", _
        "이전거래일자", "이전전표종류", "ID", "행구분"}
    ''' <summary>
    ''' m_str거래처코드 is set by the caller before the form is shown. initDialogItems reads it and Load
    ''' searches on it when it is not empty.
    ''' </summary>
    Public m_strCallerID As String
    Public m_b오류발생 As Boolean
    Public m_str거래처코드, m_str거래처명, m_str거래처상호 As String
    ''' <summary>
    ''' m_cls검색조건 carries data both ways: get검색조건 writes the conditions into it, and set검색결과 reads
    ''' 자료개수 and 누계 from it after the grid has been loaded.
    ''' </summary>
    Private m_외상잔액 As New cls누계금액
    Private m_cls거래처원장 As New cls거래처원장("")
    Private m_cls거래처마스터 As New cls거래처마스터("")
    Private m_cls검색조건 As New cls거래처원장검색조건
    ''' <summary>
    ''' False until CustomerLedgerForm_Load has run initForms without error. Handlers that check it
    ''' do nothing before that point, and Closing skips saving the config.
    ''' </summary>
    Private m_bDoEvents As Boolean
    Private m_사용권한 As New cls사용권한("")
    Private m_여신 As New cls거래처여신한도("")
    Private m_수금예정액 As New cls수금예정액

    ''' <summary>
    ''' Decides the default period in initDialogItems. When True the start date equals the work
    ''' date; when False it is the first day of the work date's month.
    ''' </summary>
    Protected m_b당일기간 As Boolean

    Public Sub New(ByVal b당일기간 As Boolean)
        MyBase.New()
        InitializeComponent()
        m_b당일기간 = b당일기간
    End Sub

    ''' <summary>
    ''' Applies the check boxes to column visibility and can run again at any time without reloading
    ''' data. For example, checking chk잔액분리인쇄 shows columns 14 and 20 and hides columns 10 and 11,
    ''' so the two pairs are never visible together. Column 7 is visible only when both chk품목포함 and
    ''' chk합계금액 are checked. Columns 22, 24 and 25 are never touched here, so they stay hidden.
    ''' </summary>
    Private Sub setColumnInvisible()
        With spread거래처원장.ActiveSheet
            '========================================================================
            '               품목
            '========================================================================
            .Columns(5).Visible = chk품목포함.Checked 'Col5=S품목코드
            .Columns(6).Visible = chk품목포함.Checked 'Col6=S품목명

            If chk품목포함.Checked Then
                .Columns(7).Visible = chk합계금액.Checked  'Col7=N합계금액
            Else
                .Columns(7).Visible = False
            End If

            '========================================================================
            '               누계
            '========================================================================
            .Columns(10).Visible = Not chk잔액분리인쇄.Checked 'Col10=N누계매출금액
            .Columns(11).Visible = Not chk잔액분리인쇄.Checked 'Col11=N누계매입금액

            .Columns(14).Visible = chk잔액분리인쇄.Checked  'Col14=N누계외상매출금액
            .Columns(20).Visible = chk잔액분리인쇄.Checked  'Col20=N누계외상매입금액

            '========================================================================
            '               외상매출
            '========================================================================
            .Columns(12).Visible = chk외상매출.Checked 'Col12=N매출금액
            .Columns(13).Visible = chk외상매출.Checked 'Col13=N입금금액

            .Columns(15).Visible = chk카드외상매출.Checked 'Col15=N카드매출
            .Columns(16).Visible = chk카드외상매출.Checked 'Col16=N외상매출금액
            .Columns(17).Visible = chk카드외상매출.Checked 'Col17=N외상회수금액

            '========================================================================
            '               외상매입
            '========================================================================
            .Columns(18).Visible = chk외상매입.Checked
            .Columns(19).Visible = chk외상매입.Checked 'Col19=N외상매입금액

        End With
    End Sub

    ''' <summary>
    ''' Every column first becomes a locked, sortable text column. Numeric cell types then replace
    ''' that for columns 5–7 and 9–21, and column 24 gets a zero-decimal number type. Columns 8 and
    ''' 23 keep the text type. Columns 22, 24 and 25 are hidden permanently. setColumnInvisible must
    ''' run after this, because the loop leaves all the other columns visible.
    ''' </summary>
    Private Sub initspread거래처원장()
        Dim objText As New FarPoint.Win.Spread.CellType.TextCellType
        Dim objNumber As FarPoint.Win.Spread.CellType.NumberCellType
        Dim objNumberQty As FarPoint.Win.Spread.CellType.NumberCellType
        Dim objNumberPrice As FarPoint.Win.Spread.CellType.NumberCellType
        Dim objNumberCurrency As FarPoint.Win.Spread.CellType.NumberCellType

        ' A single TextCellType instance is assigned to every column, so turning off word wrap
        ' here affects all text columns.
        objText.WordWrap = False

        objNumber = New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue(objNumber, 0)
        objNumberQty = New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue_qty(objNumberQty, 0)
        objNumberPrice = New FarPoint.Win.Spread.CellType.NumberCellType
        Call cls공통.setNumCellValue_price(objNumberPrice, 0)
        objNumberCurrency = New FarPoint.Win.Spread.CellType.NumberCellType
        ' Column 24 gets its own type with 0 decimal places, so it shows whole numbers regardless
        ' of the settings cls공통 applies to the other numeric types.
        objNumberCurrency.DecimalPlaces = 0

        With spread거래처원장.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            Dim i As Integer
            For i = 0 To 25
                .Columns(i).Locked = True
                .Columns(i).CellType = objText
                .Columns(i).AllowAutoSort = True
                .Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(i).VerticalAlignment = CellVerticalAlignment.Center
            Next

            .Columns(5).CellType = objNumberQty
            .Columns(6).CellType = objNumberPrice
            .Columns(7).CellType = objNumber

            .Columns(9).CellType = objNumber
            .Columns(10).CellType = objNumber
            .Columns(11).CellType = objNumber
            .Columns(12).CellType = objNumber
            .Columns(13).CellType = objNumber
            .Columns(14).CellType = objNumber
            .Columns(15).CellType = objNumber
            .Columns(16).CellType = objNumber
            .Columns(17).CellType = objNumber
            .Columns(18).CellType = objNumber
            .Columns(19).CellType = objNumber
            .Columns(20).CellType = objNumber
            .Columns(21).CellType = objNumber

            .Columns(22).Visible = False
            .Columns(25).Visible = False

            .Columns(24).CellType = objNumberCurrency
            .Columns(24).Visible = False

            setColumnInvisible()

        End With

        Call cls공통.spread키재정의(spread거래처원장, False)
    End Sub
    ''' <summary>
    ''' Clears the credit labels so that a partner without a code does not show the previous
    ''' partner's values.
    ''' </summary>
    Private Sub init여신한도()
        lb여신일수.Text = ""
        lb여신한도액.Text = ""
    End Sub
    ''' <summary>
    ''' Empties every summary label. displaySpread거래처원장 calls it first, so a failed load never
    ''' leaves the totals from an earlier search on screen.
    ''' </summary>
    Private Sub init검색결과()


        lb거래건수.Text = ""
        lb매출합계금액.Text = ""
        lb매입합계금액.Text = ""
        lb입금합계금액.Text = ""
        lb출금합계금액.Text = ""

        lb카드외상매출잔액.Text = ""
        lb외상매출잔액.Text = ""
        lb외상매입잔액.Text = ""
        lb외상잔액.Text = ""
        lb수금예정액.Text = ""

    End Sub

    ''' <summary>
    ''' Loads the partner in m_str거래처코드 and returns False if its record cannot be read, leaving the
    ''' controls unchanged. When b거래처만 is True it stops after the partner and credit fields.
    ''' Otherwise it also resets the dates, the voucher type, the keyword, the grid and the summary
    ''' labels.
    ''' </summary>
    Private Function initDialogItems(Optional ByVal b거래처만 As Boolean = False) As Boolean

        Try
            m_cls거래처마스터.거래처코드 = m_str거래처코드
            If m_cls거래처마스터.get레코드() = False Then
                Return False
            Else
                ' The box text is the name and the code joined by "=". get검색조건 takes part 1 of
                ' this text, and ed_KeyDown takes part 0, through cls공통.getsplitvalue.
                ed거래처명.Text = m_cls거래처마스터.거래처명 & "=" & m_cls거래처마스터.거래처코드
            End If

            '// 다른 폼에서 전달한 거래처코드를 기준으로 거래처명까지 초기화 한다.
            '// 거래처상호는 "거래처명"에 display한다.
            set제목(m_cls거래처마스터.거래처명, m_cls거래처마스터.전화)

            init여신한도()

            If m_str거래처코드 <> "" Then
                '여신/수금계산을 위해 거래처에서 여신기간/여신금액 가져옴.


                m_여신.거래처코드 = m_str거래처코드
                ' Credit days and credit limit come from the partner's credit record. set검색결과
                ' later uses the day count unless chk기본여신한도일수 overrides it.
                m_여신.read레코드()
                lb여신일수.Text = m_여신.여신일수
                lb여신한도액.Text = cls작업환경.format_internal(m_여신.여신한도액)

            End If
            ' A partner picked in 거래처명 stops here, so the dates and conditions the user set stay.
            If b거래처만 Then Return True

            ' Both dates start at the shared work date. The start date is moved only when m_b당일기간
            ' is False.
            dt종료일자.Value = Common.g_작업환경.작업일자
            dt시작일자.Value = dt종료일자.Value

            ' Zero-padding builds a year-month-01 string: month 3 becomes "03", so a work date on
            ' the 17th gives a start date on the 1st of the same month and year.
            If Not m_b당일기간 Then _
                dt시작일자.Value = DateTime.Parse(Format(dt종료일자.Value.Year, "0000") & "-" & Format(dt종료일자.Value.Month, "00") & "-01")


            lb잔액기준일자.Text = ""
            '// 전표종류
            ucb전표종류.SelectedIndex = 0

            ed검색어.Text = ""
            spread거래처원장.ActiveSheet.RowCount = 0
            ed적요.Text = ""

            init검색결과()

            Return True
        Catch ex As Exception
            ' Any exception is shown in a message box and the function falls through to return
            ' False.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Copies the dialog controls into m_cls검색조건 before each load. If an exception occurs it is
    ''' reported, and the fields not yet copied keep their values from the previous search.
    ''' </summary>
    Private Sub get검색조건()
        Try

            ' Takes part 1 of the "name=code" text in the partner box, that is, the code.
            m_cls검색조건.거래처코드 = cls공통.getsplitvalue(Trim(ed거래처명.Text), 1)
            m_cls검색조건.시작일자 = dt시작일자.Value
            m_cls검색조건.종료일자 = dt종료일자.Value
            m_cls검색조건.전표종류 = cls공통.checknull(ucb전표종류.Value, "S")
            If m_cls검색조건.전표종류 = "0" Then m_cls검색조건.전표종류 = ""
            m_cls검색조건.검색어 = Trim(ed검색어.Text)

            m_cls검색조건.b품목포함 = chk품목포함.Checked
            m_cls검색조건.b제조사포함 = chk제조사포함.Checked
            m_cls검색조건.b잔액분리인쇄 = chk잔액분리인쇄.Checked
            m_cls검색조건.b비고포함 = chk비고포함.Checked

            m_cls검색조건.b일계표시 = chk일계표시.Checked
            m_cls검색조건.b월계표시 = chk월계표시.Checked

            m_cls검색조건.b카드매출입금표시 = chk카드매출입금표시.Checked

        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the summary labels from the totals that the load left in m_cls검색조건, then computes the
    ''' expected collection with m_cls거래처원장.get수금예정액.
    ''' </summary>
    Private Sub set검색결과(ByVal n건수 As Integer)
        Dim a미수금titlebar단위금액 As Double = 0
        Dim n여신일수 As Integer = m_여신.여신일수

        lb거래건수.Text = Format(n건수, "#,##0")
        With m_cls검색조건

            lb거래건수.Text = Format(.자료개수, "#,##0")
            lb매출합계금액.Text = cls작업환경.format_internal(.누계.합계매출금액)
            lb매입합계금액.Text = cls작업환경.format_internal(.누계.합계매입금액)
            lb입금합계금액.Text = cls작업환경.format_internal(.누계.합계입금액)
            lb출금합계금액.Text = cls작업환경.format_internal(.누계.합계출금액)

            lb카드외상매출잔액.Text = cls작업환경.format_internal(.누계.카드외상매출잔액)
            lb외상매출잔액.Text = cls작업환경.format_internal(.누계.외상매출잔액)
            lb외상매입잔액.Text = cls작업환경.format_internal(.누계.외상매입잔액)

            ' The net balance is the credit-sales balance minus the credit-purchase balance. For
            ' example, 500,000 − 200,000 = 300,000 is shown in red; 100 − 300 = −200 in blue; zero
            ' in black.
            a미수금titlebar단위금액 = .누계.외상매출잔액 - .누계.외상매입잔액

            lb외상잔액.Text = cls작업환경.format_internal(a미수금titlebar단위금액)
            If a미수금titlebar단위금액 > 0 Then
                lb외상잔액.ForeColor = System.Drawing.Color.Red
            ElseIf a미수금titlebar단위금액 < 0 Then
                lb외상잔액.ForeColor = System.Drawing.Color.Blue
            Else
                lb외상잔액.ForeColor = System.Drawing.Color.Black
            End If

            ' When the box is checked, the typed day count replaces the partner's credit days. For
            ' example, a partner with 30 days and a typed 45 passes 45 to get수금예정액.
            If chk기본여신한도일수.Checked Then _
                n여신일수 = CInt(cls공통.checknull(ed기본여신한도일수.Text, "N"))

            ' Fills m_수금예정액 from the partner code, the end date and the chosen day count. The
            ' label colour below follows the same sign rule as the net balance, but uses RoyalBlue
            ' for negative amounts.
            m_cls거래처원장.get수금예정액(.거래처코드, .종료일자, n여신일수, m_수금예정액)

            lb수금예정액.Text = cls작업환경.format_internal(m_수금예정액.get수금예정액)
            If m_수금예정액.get수금예정액 > 0 Then
                lb수금예정액.ForeColor = System.Drawing.Color.Red
            ElseIf m_수금예정액.get수금예정액 < 0 Then
                lb수금예정액.ForeColor = System.Drawing.Color.RoyalBlue
            Else
                lb수금예정액.ForeColor = System.Drawing.Color.Black
            End If

        End With
    End Sub

    '// 거래처원장 display
    Private Function displaySpread거래처원장() As Boolean
        ' Runs a whole search: it clears the totals, reads the conditions, stops with a message if
        ' no partner is set, loads the grid, fills the totals and shows the balance-confirmation
        ' state for the end date. The wait cursor is reset on every path out of the function.
        Dim bResult As Boolean = True
        Try
            Me.Cursor = Cursors.WaitCursor
            init검색결과()
            Dim nt As Integer = 0
            Dim n수금예정액 As Double = 0
            get검색조건()

            If Trim(Me.m_cls검색조건.거래처코드 = "") Then
                MsgBox("거래처가 지정되지 않았습니다.", vbExclamation)
                ed거래처명.Focus()
                Me.Cursor = Cursors.Default
                ' The early exit resets the cursor itself because it skips the reset near the end.
                Return True
            End If

            bResult = m_cls거래처원장.loadSpread거래처원장(spread거래처원장, strFieldArray, 26, m_cls검색조건, nt, False)

            Call set검색결과(nt)

            ' Shows the end date the balances are counted up to.
            lb잔액기준일자.Text = cls공통.checknull(dt종료일자.Value, "S")

            ' The flag is compared after ToUpper, so "y" and "Y" both count as confirmed. The
            ' panel is RoyalBlue when confirmed and DarkGray otherwise.
            If m_cls거래처원장.get잔액확인여부(m_cls검색조건.거래처코드, m_cls검색조건.종료일자).ToUpper = "Y" Then
                chk잔액확인여부.Checked = True
                pnl잔액확인.BackColor = Color.RoyalBlue
                chk잔액확인여부.ForeColor = Color.White
            Else
                chk잔액확인여부.Checked = False
                pnl잔액확인.BackColor = Color.DarkGray
                chk잔액확인여부.ForeColor = Color.White
            End If

            ' Made visible here, once a search has completed.
            pnl잔액확인.Visible = True

        Catch ex As Exception
            bResult = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Me.Cursor = Cursors.Default

        Return bResult
    End Function

    ''' <summary>
    ''' Resets the shared screen-saver start time on every search. A False result from
    ''' displaySpread거래처원장 leaves through Exit Function, which returns the default False.
    ''' </summary>
    Private Function process검색() As Boolean
        Try
            Common.g_작업환경.화면보호기_시작시간 = Date.Now
            If Not displaySpread거래처원장() Then Exit Function

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return False
    End Function


    '-------------------------------------------------------------------------------------
    '-------------------------------    REPORT    ----------------------------------------
    '-------------------------------------------------------------------------------------
    Private Const FSIZE_제목 As Integer = 5
    ''' <summary>
    ''' All sizes are in millimetres, because each font below is created with
    ''' GraphicsUnit.Millimeter.
    ''' </summary>
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_전화 As Double = 2.8
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single
    Private Const FSIZE_전표종류 As Double = 2.8
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50
    Private Const FSIZE_상품 As Double = 2.8

    ''' <summary>
    ''' Layout state for the printed page. start_y and end_y bound the data area, data_step is the
    ''' row height, and page_no is the current page number.
    ''' </summary>
    Private base_x As Single
    Private base_y As Single
    Private current_row As Integer
    Private start_y As Single  '// 자료의 시작위치
    Private end_y As Single    '// 자료의 종료위치
    Private data_step As Single
    Private page_no As Integer

    Private pen As New System.Drawing.Pen(System.Drawing.Color.Black)
    Private font1 As System.Drawing.Font
    Private font제목 As New System.Drawing.Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Private font거래처 As New System.Drawing.Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전화 As New System.Drawing.Font("돋움", FSIZE_전화, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료타이틀 As New System.Drawing.Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font자료 As System.Drawing.Font
    Private font상품 As New System.Drawing.Font("굴림", FSIZE_상품, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New System.Drawing.Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font페이지 As New System.Drawing.Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private fontDemo As New System.Drawing.Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)

    Private brush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Private lgBrush As System.Drawing.SolidBrush
    Private demoBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightPink)

#Region "update_log"
    Private m_bFirstRun As Boolean

#End Region

    ''' <summary>
    ''' If initForms fails or throws, the form closes before m_bDoEvents is set. That stops the
    ''' Closing handler from saving the config and keeps the search from running.
    ''' </summary>
    Private Sub CustomerLedgerForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_b오류발생 = Not initForms()
        Catch ex As Exception
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If m_b오류발생 Then Me.Close() : Exit Sub
        m_bDoEvents = True
        ' A partner handed over by the caller is searched at once.
        If m_str거래처코드 <> "" Then process검색()
    End Sub

    Private Sub CustomerLedgerForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves the form config only when Load finished without error.
        If m_bDoEvents Then saveFormConfig()
    End Sub

    ''' <summary>
    ''' Dispatches toolbar buttons by their key. A key that is not listed does nothing.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Not m_bDoEvents Then Exit Sub
        Select Case e.Tool.Key
            Case "전표조회" : process전표조회()
            Case "전표수정" : process전표수정()
            Case "수정전전표" : process수정전전표조회()
            Case "계산서발행내역" : process계산서발행내역()
            Case "엑셀파일로저장" : process엑셀파일로저장()
            Case "미리보기" : process인쇄(True)
            Case "인쇄" : process인쇄(False)
            Case "닫기" : process닫기()
        End Select
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If m_bDoEvents Then process검색()
    End Sub

    Private Sub pm전표조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm전표조회.Click
        If m_bDoEvents Then process전표조회()
    End Sub

    Private Sub pm전표수정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm전표수정.Click
        If m_bDoEvents Then process전표수정()
    End Sub

    ' Enter in the partner box picks the partner in 5120, as 2120 does, and searches; Enter in the keyword
    ' box searches; in the grid Space opens and Enter edits the voucher.
    Private Sub ed_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed거래처명.KeyDown, ed검색어.KeyDown
        If Not m_bDoEvents OrElse e.KeyCode <> Keys.Enter Then Exit Sub
        If sender Is ed거래처명 Then
            Dim dlg As New frm5120("")
            dlg.m_strCallerID = cls공통.getScrId(ScreenId)
            dlg.m_str거래처명 = cls공통.getsplitvalue(Trim(ed거래처명.Text), 0)
            dlg.ShowDialog()
            dlg.Dispose()
            ' If the picker is closed without a selection, no partner change and no search happen.
            ' With a selection, initDialogItems(True) keeps the dates and conditions the user set
            ' before the search runs.
            If Not dlg.m_bSelected Then Exit Sub
            m_str거래처코드 = dlg.m_str거래처코드
            initDialogItems(True)
        End If
        process검색()
    End Sub

    ''' <summary>
    ''' Reads the row being entered into m_cls거래처원장 and shows its values in the dialog controls, so
    ''' the controls always reflect the current row.
    ''' </summary>
    Private Sub spread거래처원장_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처원장.LeaveCell
        If Not m_bDoEvents Then Exit Sub
        getValueSpread거래처원장(e.NewRow)
        setValueDialogItems(m_cls거래처원장)
    End Sub

    Private Sub spread거래처원장_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처원장.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode = Keys.Space Then process전표조회()
        If e.KeyCode = Keys.Enter Then process전표수정()
    End Sub

    Private Sub CustomerLedgerForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not m_bDoEvents Then Exit Sub
        If e.KeyCode = Keys.F5 Then process검색()
        If e.KeyCode = Keys.F9 Then process인쇄(False)
        If e.KeyCode = Keys.Escape Then process닫기()
    End Sub

    ''' <summary>
    ''' Any of the column check boxes reapplies column visibility at once, without a new search.
    ''' </summary>
    Private Sub chk열_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk품목포함.CheckedChanged, chk합계금액.CheckedChanged, chk잔액분리인쇄.CheckedChanged, chk외상매출.CheckedChanged, chk카드외상매출.CheckedChanged, chk외상매입.CheckedChanged
        If m_bDoEvents Then setColumnInvisible()
    End Sub

    ''' <summary>
    ''' Handles both boxes, so a change to either one re-syncs the panel visibility and the
    ''' day-count box. It has no m_bDoEvents check, so it also runs while the form is still loading.
    ''' </summary>
    Private Sub chk고급조건_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk고급조건.CheckedChanged, chk기본여신한도일수.CheckedChanged
        pnl고급조건.Visible = chk고급조건.Checked
        ed기본여신한도일수.Enabled = chk기본여신한도일수.Checked
    End Sub

End Class
