Partial Class SupplierBalanceForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents pm거래처원장조회 As System.Windows.Forms.MenuItem
    Friend WithEvents pm기초잔액수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm인쇄 As System.Windows.Forms.MenuItem
    Friend WithEvents chk대표자 As System.Windows.Forms.CheckBox
    Friend WithEvents cb거래처구분 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chk외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents chk외상매입 As System.Windows.Forms.CheckBox
    Friend WithEvents spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래처외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed검색어 As System.Windows.Forms.TextBox
    Friend WithEvents chk카드외상매출 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents spread외상잔액 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread외상잔액_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument
    Friend WithEvents dt기준일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk잔액기준 As System.Windows.Forms.CheckBox
    Friend WithEvents chk기초잔액 As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents timerFirstTime As System.Windows.Forms.Timer
    Friend WithEvents pnl검색조건 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk여신한도 As System.Windows.Forms.CheckBox
    Friend WithEvents chk상호 As System.Windows.Forms.CheckBox
    Friend WithEvents chk거래처코드 As System.Windows.Forms.CheckBox
    Friend WithEvents chk수금예정액 As System.Windows.Forms.CheckBox
    Friend WithEvents ed여신한도일수기본값 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SupplierBalanceForm))
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처원장조회")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액수정")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현잔액집계")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk잔액기준 = New System.Windows.Forms.CheckBox
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cb거래처구분 = New System.Windows.Forms.ComboBox
        Me.chk대표자 = New System.Windows.Forms.CheckBox
        Me.chk기초잔액 = New System.Windows.Forms.CheckBox
        Me.chk외상매출 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chk외상매입 = New System.Windows.Forms.CheckBox
        Me.chk카드외상매출 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk여신한도 = New System.Windows.Forms.CheckBox
        Me.chk상호 = New System.Windows.Forms.CheckBox
        Me.chk거래처코드 = New System.Windows.Forms.CheckBox
        Me.chk수금예정액 = New System.Windows.Forms.CheckBox
        Me.ed여신한도일수기본값 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.spread거래처외상잔액 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래처외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm거래처원장조회 = New System.Windows.Forms.MenuItem
        Me.pm기초잔액수정 = New System.Windows.Forms.MenuItem
        Me.pm인쇄 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.spread외상잔액 = New FarPoint.Win.Spread.FpSpread
        Me.spread외상잔액_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.timerFirstTime = New System.Windows.Forms.Timer(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread거래처외상잔액, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread외상잔액, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.chk잔액기준)
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.cb거래처구분)
        Me.pnl검색조건.Controls.Add(Me.chk대표자)
        Me.pnl검색조건.Controls.Add(Me.chk기초잔액)
        Me.pnl검색조건.Controls.Add(Me.chk외상매출)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.chk외상매입)
        Me.pnl검색조건.Controls.Add(Me.chk카드외상매출)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.chk여신한도)
        Me.pnl검색조건.Controls.Add(Me.chk상호)
        Me.pnl검색조건.Controls.Add(Me.chk거래처코드)
        Me.pnl검색조건.Controls.Add(Me.chk수금예정액)
        Me.pnl검색조건.Controls.Add(Me.ed여신한도일수기본값)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.Label6)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 57)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk잔액기준
        '
        Me.chk잔액기준.Checked = True
        Me.chk잔액기준.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk잔액기준.ForeColor = System.Drawing.Color.Blue
        Me.chk잔액기준.Location = New System.Drawing.Point(12, 32)
        Me.chk잔액기준.Name = "chk잔액기준"
        Me.chk잔액기준.Size = New System.Drawing.Size(76, 20)
        Me.chk잔액기준.TabIndex = 30
        Me.chk잔액기준.Text = "잔액기준"
        '
        'dt기준일자
        '
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt기준일자.Location = New System.Drawing.Point(332, 32)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Size = New System.Drawing.Size(104, 21)
        Me.dt기준일자.TabIndex = 32
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003ToolbarButton
        Me.btn검색.Location = New System.Drawing.Point(600, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(60, 24)
        Me.btn검색.TabIndex = 34
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(496, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.TabIndex = 33
        Me.ed검색어.Text = "TextBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(448, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "검색어:"
        '
        'cb거래처구분
        '
        Me.cb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래처구분.Location = New System.Drawing.Point(156, 32)
        Me.cb거래처구분.Name = "cb거래처구분"
        Me.cb거래처구분.Size = New System.Drawing.Size(108, 20)
        Me.cb거래처구분.TabIndex = 31
        '
        'chk대표자
        '
        Me.chk대표자.ForeColor = System.Drawing.Color.Green
        Me.chk대표자.Location = New System.Drawing.Point(152, 8)
        Me.chk대표자.Name = "chk대표자"
        Me.chk대표자.Size = New System.Drawing.Size(68, 20)
        Me.chk대표자.TabIndex = 22
        Me.chk대표자.Text = "대표자"
        '
        'chk기초잔액
        '
        Me.chk기초잔액.ForeColor = System.Drawing.Color.Green
        Me.chk기초잔액.Location = New System.Drawing.Point(220, 8)
        Me.chk기초잔액.Name = "chk기초잔액"
        Me.chk기초잔액.Size = New System.Drawing.Size(76, 20)
        Me.chk기초잔액.TabIndex = 23
        Me.chk기초잔액.Text = "기초잔액"
        '
        'chk외상매출
        '
        Me.chk외상매출.Checked = True
        Me.chk외상매출.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk외상매출.Location = New System.Drawing.Point(296, 8)
        Me.chk외상매출.Name = "chk외상매출"
        Me.chk외상매출.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매출.TabIndex = 24
        Me.chk외상매출.Text = "외상매출"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(92, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "외상구분:"
        '
        'chk외상매입
        '
        Me.chk외상매입.Checked = True
        Me.chk외상매입.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk외상매입.ForeColor = System.Drawing.Color.Green
        Me.chk외상매입.Location = New System.Drawing.Point(448, 8)
        Me.chk외상매입.Name = "chk외상매입"
        Me.chk외상매입.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매입.TabIndex = 26
        Me.chk외상매입.Text = "외상매입"
        '
        'chk카드외상매출
        '
        Me.chk카드외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk카드외상매출.Location = New System.Drawing.Point(372, 8)
        Me.chk카드외상매출.Name = "chk카드외상매출"
        Me.chk카드외상매출.Size = New System.Drawing.Size(76, 20)
        Me.chk카드외상매출.TabIndex = 25
        Me.chk카드외상매출.Text = "카드외상"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(272, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "기준일자:"
        '
        'chk여신한도
        '
        Me.chk여신한도.Checked = True
        Me.chk여신한도.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk여신한도.ForeColor = System.Drawing.Color.Green
        Me.chk여신한도.Location = New System.Drawing.Point(624, 8)
        Me.chk여신한도.Name = "chk여신한도"
        Me.chk여신한도.Size = New System.Drawing.Size(76, 20)
        Me.chk여신한도.TabIndex = 28
        Me.chk여신한도.Text = "여신한도"
        '
        'chk상호
        '
        Me.chk상호.ForeColor = System.Drawing.Color.Green
        Me.chk상호.Location = New System.Drawing.Point(12, 8)
        Me.chk상호.Name = "chk상호"
        Me.chk상호.Size = New System.Drawing.Size(52, 20)
        Me.chk상호.TabIndex = 20
        Me.chk상호.Text = "상호"
        '
        'chk거래처코드
        '
        Me.chk거래처코드.ForeColor = System.Drawing.Color.Green
        Me.chk거래처코드.Location = New System.Drawing.Point(64, 8)
        Me.chk거래처코드.Name = "chk거래처코드"
        Me.chk거래처코드.Size = New System.Drawing.Size(88, 20)
        Me.chk거래처코드.TabIndex = 21
        Me.chk거래처코드.Text = "거래처코드"
        '
        'chk수금예정액
        '
        Me.chk수금예정액.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(128, Byte), CType(128, Byte))
        Me.chk수금예정액.Location = New System.Drawing.Point(524, 8)
        Me.chk수금예정액.Name = "chk수금예정액"
        Me.chk수금예정액.Size = New System.Drawing.Size(100, 20)
        Me.chk수금예정액.TabIndex = 27
        Me.chk수금예정액.Text = "수금예정금액"
        '
        'ed여신한도일수기본값
        '
        Me.ed여신한도일수기본값.Location = New System.Drawing.Point(828, 32)
        Me.ed여신한도일수기본값.Name = "ed여신한도일수기본값"
        Me.ed여신한도일수기본값.Size = New System.Drawing.Size(36, 21)
        Me.ed여신한도일수기본값.TabIndex = 33
        Me.ed여신한도일수기본값.Text = "7"
        Me.ed여신한도일수기본값.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed여신한도일수기본값, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(712, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "기본 여신한도일수:"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(712, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(240, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "% 여신한도일수=0인 거래처에 적용됨"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(864, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "일"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 571)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(992, 22)
        Me.StatusBar.TabIndex = 12
        Me.StatusBar.Text = "StatusBar1"
        '
        'spread거래처외상잔액
        '
        Me.spread거래처외상잔액.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처외상잔액.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처외상잔액.Location = New System.Drawing.Point(0, 84)
        Me.spread거래처외상잔액.Name = "spread거래처외상잔액"
        Me.spread거래처외상잔액.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처외상잔액_Sheet1})
        Me.spread거래처외상잔액.Size = New System.Drawing.Size(992, 419)
        Me.spread거래처외상잔액.TabIndex = 2
        Me.spread거래처외상잔액.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread거래처외상잔액_Sheet1
        '
        Me.spread거래처외상잔액_Sheet1.Reset()
        Me.spread거래처외상잔액_Sheet1.ColumnCount = 20
        Me.spread거래처외상잔액_Sheet1.RowCount = 1
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).ParseFormatString = "G"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 4).Text = "123-1234-1234"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatString = "G"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 5).Text = "123-1234-1234"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 7).ParseFormatString = "G"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 7).Text = "123-1234-1234"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).CellType = NumberCellType1
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 8).Text = "12,345,678,901"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).CellType = NumberCellType2
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 9).Text = "12,345,678,901"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).CellType = NumberCellType3
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 10).Text = "12,345,678,901"
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).CellType = NumberCellType4
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 11).Text = "12,345,678,901"
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).CellType = NumberCellType5
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 12).Text = "12,345,678,901"
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).CellType = NumberCellType6
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 13).Text = "12,345,678,901"
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).CellType = NumberCellType7
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 14).Text = "12,345,678,901"
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).CellType = NumberCellType8
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).ParseFormatString = "n"
        Me.spread거래처외상잔액_Sheet1.Cells.Get(0, 15).Text = "12,345,678,901"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "거래처명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "상호"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처코드"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "대표자명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "대표자 전화"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "전화번호"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "담당자명"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "담당자 전화"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "기초 외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "기초 카드외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "기초 외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기초외상잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "카드외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "외상잔액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "  수금예정액   (지급예정액)"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "여신한도금액"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "여신한도일수"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "주소"
        Me.spread거래처외상잔액_Sheet1.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Label = "거래처명"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(0).Width = 109.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Label = "상호"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(1).Width = 100.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Label = "거래처코드"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(2).Width = 90.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Label = "대표자 전화"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(4).Width = 93.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(5).Label = "전화번호"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(5).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Label = "담당자 전화"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(7).Width = 90.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).Label = "기초 외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(8).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(9).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(9).Label = "기초 카드외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(9).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Label = "기초 외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(10).Width = 97.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).ForeColor = System.Drawing.Color.Green
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Label = "기초외상잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(11).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Label = "외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(12).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Label = "카드외상매출금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(13).Width = 96.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Label = "외상매입금잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(14).Width = 94.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Label = "외상잔액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(15).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(16).BackColor = System.Drawing.Color.FromArgb(CType(240, Byte), CType(200, Byte), CType(200, Byte))
        Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Label = "  수금예정액   (지급예정액)"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(16).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Label = "여신한도금액"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(17).Width = 95.0!
        Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Label = "주소"
        Me.spread거래처외상잔액_Sheet1.Columns.Get(19).Width = 320.0!
        Me.spread거래처외상잔액_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처외상잔액_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처외상잔액_Sheet1.SheetName = "Sheet1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm거래처원장조회, Me.pm기초잔액수정, Me.pm인쇄})
        '
        'pm거래처원장조회
        '
        Me.pm거래처원장조회.Index = 0
        Me.pm거래처원장조회.Text = "거래처원장 조회"
        '
        'pm기초잔액수정
        '
        Me.pm기초잔액수정.Index = 1
        Me.pm기초잔액수정.Text = "기초잔액수정"
        '
        'pm인쇄
        '
        Me.pm인쇄.Index = 2
        Me.pm인쇄.Text = "인쇄"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'spread외상잔액
        '
        Me.spread외상잔액.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.spread외상잔액.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread외상잔액.Location = New System.Drawing.Point(0, 503)
        Me.spread외상잔액.Name = "spread외상잔액"
        Me.spread외상잔액.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread외상잔액_Sheet1})
        Me.spread외상잔액.Size = New System.Drawing.Size(992, 68)
        Me.spread외상잔액.TabIndex = 3
        Me.spread외상잔액.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread외상잔액_Sheet1
        '
        Me.spread외상잔액_Sheet1.Reset()
        Me.spread외상잔액_Sheet1.ColumnCount = 9
        Me.spread외상잔액_Sheet1.RowCount = 2
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(225, Byte), CType(225, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).ParseFormatString = "n"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 0).Text = "123,456"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(225, Byte), CType(225, Byte))
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).CellType = NumberCellType9
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 1).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.FromArgb(CType(227, Byte), CType(227, Byte), CType(227, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(227, Byte), CType(227, Byte), CType(227, Byte))
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.Separator = ","
        NumberCellType10.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).CellType = NumberCellType10
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 3).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(200, Byte), CType(200, Byte), CType(255, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(200, Byte), CType(200, Byte), CType(255, Byte))
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.Separator = ","
        NumberCellType11.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).CellType = NumberCellType11
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 5).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(253, Byte), CType(254, Byte), CType(197, Byte))
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).CellType = NumberCellType12
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).ParseFormatInfo = CType(cultureInfo.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread외상잔액_Sheet1.Cells.Get(0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).ParseFormatString = "E"
        Me.spread외상잔액_Sheet1.Cells.Get(0, 6).Text = "123,456,789,012"
        Me.spread외상잔액_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(225, Byte), CType(225, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(225, Byte), CType(225, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.FromArgb(CType(227, Byte), CType(227, Byte), CType(227, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 3).BackColor = System.Drawing.Color.FromArgb(CType(227, Byte), CType(227, Byte), CType(227, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 4).BackColor = System.Drawing.Color.FromArgb(CType(200, Byte), CType(200, Byte), CType(255, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 5).BackColor = System.Drawing.Color.FromArgb(CType(200, Byte), CType(200, Byte), CType(255, Byte))
        Me.spread외상잔액_Sheet1.Cells.Get(1, 6).BackColor = System.Drawing.Color.FromArgb(CType(253, Byte), CType(254, Byte), CType(197, Byte))
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "개수"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "외상매출잔액"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "개수"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "카드외상잔액"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "개수"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "외상매입잔액"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "외상잔액"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "외상매출+카드외상"
        Me.spread외상잔액_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "비고"
        Me.spread외상잔액_Sheet1.Columns.Get(0).Label = "개수"
        Me.spread외상잔액_Sheet1.Columns.Get(0).Width = 53.0!
        Me.spread외상잔액_Sheet1.Columns.Get(1).Label = "외상매출잔액"
        Me.spread외상잔액_Sheet1.Columns.Get(1).Width = 112.0!
        Me.spread외상잔액_Sheet1.Columns.Get(3).Label = "카드외상잔액"
        Me.spread외상잔액_Sheet1.Columns.Get(3).Width = 107.0!
        Me.spread외상잔액_Sheet1.Columns.Get(5).Label = "외상매입잔액"
        Me.spread외상잔액_Sheet1.Columns.Get(5).Width = 106.0!
        Me.spread외상잔액_Sheet1.Columns.Get(6).Label = "외상잔액"
        Me.spread외상잔액_Sheet1.Columns.Get(6).Width = 105.0!
        Me.spread외상잔액_Sheet1.Columns.Get(7).Label = "외상매출+카드외상"
        Me.spread외상잔액_Sheet1.Columns.Get(7).Width = 136.0!
        Me.spread외상잔액_Sheet1.Columns.Get(8).Label = "비고"
        Me.spread외상잔액_Sheet1.Columns.Get(8).Width = 79.0!
        Me.spread외상잔액_Sheet1.RowHeader.Cells.Get(0, 0).Text = "기초"
        Me.spread외상잔액_Sheet1.RowHeader.Cells.Get(1, 0).Text = "현재"
        Me.spread외상잔액_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread외상잔액_Sheet1.RowHeader.Columns.Get(0).Width = 57.0!
        Me.spread외상잔액_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool9.SharedProps.Caption = "거래처원장 조회(SPC)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "선택한 거래처의 거래내역을 및 외상잔액을 조회합니다."
        ButtonTool10.SharedProps.Caption = "기초잔액 수정(Ent)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "재고조정 화면으로 이동합니다,."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool11.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool12.SharedProps.Caption = "인쇄(F9)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "자료를 인쇄합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool13.SharedProps.Caption = "닫기"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool14.SharedProps.Caption = "기초잔액집계"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool15.SharedProps.Caption = "현잔액집계"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool16.SharedProps.Caption = "재고일괄조정"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance9
        StateButtonTool1.SharedProps.Caption = "기초재고등록"
        StateButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool1.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool17.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool17.SharedProps.Caption = "미리보기"
        ButtonTool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, StateButtonTool1, ButtonTool17})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(992, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 571)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(992, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 544)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(992, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 544)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(198, 198)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'SupplierBalanceForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 593)
        Me.Controls.Add(Me.spread거래처외상잔액)
        Me.Controls.Add(Me.spread외상잔액)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SupplierBalanceForm"
        Me.Text = ScreenId
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread거래처외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread외상잔액, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread외상잔액_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
