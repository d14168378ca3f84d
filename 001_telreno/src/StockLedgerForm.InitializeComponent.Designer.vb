Partial Class StockLedgerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StockLedgerForm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고수불부")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("기초재고등록", "")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm품목정보수정 = New System.Windows.Forms.MenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.MainStatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.dt기준일자 = New System.Windows.Forms.DateTimePicker
        Me.scb상품분류 = New System.Windows.Forms.ComboBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.chk수량0포함 = New System.Windows.Forms.CheckBox
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.chk분류명 = New System.Windows.Forms.CheckBox
        Me.chk규격 = New System.Windows.Forms.CheckBox
        Me.chk재고금액 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chk단종포함 = New System.Windows.Forms.CheckBox
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.chk세액포함 = New System.Windows.Forms.CheckBox
        Me.chk분류코드 = New System.Windows.Forms.CheckBox
        Me.chk음수수량 = New System.Windows.Forms.CheckBox
        Me.chk양수수량 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cb상품정렬 = New System.Windows.Forms.ComboBox
        Me.cb분류정렬 = New System.Windows.Forms.ComboBox
        Me.cb제조사정렬 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chk분류별인쇄 = New System.Windows.Forms.CheckBox
        Me.chk기타재고 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chk품번 = New System.Windows.Forms.CheckBox
        Me.chk등록일자 = New System.Windows.Forms.CheckBox
        Me.chk소매출가 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chk위탁출고수량차감 = New System.Windows.Forms.CheckBox
        Me.chk가로줄인쇄 = New System.Windows.Forms.CheckBox
        Me.spread상품재고장 = New FarPoint.Win.Spread.FpSpread
        Me.spread상품재고장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb재고금액세액포함 = New System.Windows.Forms.Label
        Me.lb자료개수 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb합계수량 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lb재고금액세액미포함 = New System.Windows.Forms.Label
        Me.lb기초재고등록_주의 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label8 = New System.Windows.Forms.Label
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread상품재고장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품재고장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm품목정보수정})
        '
        'pm품목정보수정
        '
        Me.pm품목정보수정.Index = 0
        Me.pm품목정보수정.Text = "상품정보 수정"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList2
        '
        Me.ImageList2.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 551)
        Me.MainStatusBar.Name = "sb1"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(992, 22)
        Me.MainStatusBar.TabIndex = 82
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "<CTRL+F12>키를 누르면 재고일괄조정에 필요한 실사재고수량 입력항목이 표시됩니다."
        Me.StatusBarPanel1.Width = 976
        '
        'pnl검색조건
        '
        Me.pnl검색조건.ContextMenu = Me.ContextMenu1
        Me.pnl검색조건.Controls.Add(Me.dt기준일자)
        Me.pnl검색조건.Controls.Add(Me.scb상품분류)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.chk수량0포함)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.chk분류명)
        Me.pnl검색조건.Controls.Add(Me.chk규격)
        Me.pnl검색조건.Controls.Add(Me.chk재고금액)
        Me.pnl검색조건.Controls.Add(Me.chk모델명)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.chk단종포함)
        Me.pnl검색조건.Controls.Add(Me.chk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.chk세액포함)
        Me.pnl검색조건.Controls.Add(Me.chk분류코드)
        Me.pnl검색조건.Controls.Add(Me.chk음수수량)
        Me.pnl검색조건.Controls.Add(Me.chk양수수량)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.cb상품정렬)
        Me.pnl검색조건.Controls.Add(Me.cb분류정렬)
        Me.pnl검색조건.Controls.Add(Me.cb제조사정렬)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Controls.Add(Me.chk분류별인쇄)
        Me.pnl검색조건.Controls.Add(Me.chk기타재고)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.chk품번)
        Me.pnl검색조건.Controls.Add(Me.chk등록일자)
        Me.pnl검색조건.Controls.Add(Me.chk소매출가)
        Me.pnl검색조건.Controls.Add(Me.chk단위)
        Me.pnl검색조건.Controls.Add(Me.Label5)
        Me.pnl검색조건.Controls.Add(Me.chk위탁출고수량차감)
        Me.pnl검색조건.Controls.Add(Me.chk가로줄인쇄)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(992, 77)
        Me.pnl검색조건.TabIndex = 86
        '
        'dt기준일자
        '
        Me.dt기준일자.Checked = False
        Me.dt기준일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt기준일자.Location = New System.Drawing.Point(392, 28)
        Me.dt기준일자.Name = "dt기준일자"
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Size = New System.Drawing.Size(120, 21)
        Me.dt기준일자.TabIndex = 행자료_개수
        '
        'scb상품분류
        '
        Me.scb상품분류.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scb상품분류.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.scb상품분류.Location = New System.Drawing.Point(68, 52)
        Me.scb상품분류.MaxDropDownItems = 48
        Me.scb상품분류.Name = "scb상품분류"
        Me.scb상품분류.Size = New System.Drawing.Size(260, 행자료_개수)
        Me.scb상품분류.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.scb상품분류, "검색할 상품의 분류를 지정합니다.")
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(516, FSIZE_DEMO)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(72, 24)
        Me.btn검색.TabIndex = 22
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'chk수량0포함
        '
        Me.chk수량0포함.ForeColor = System.Drawing.Color.Blue
        Me.chk수량0포함.Location = New System.Drawing.Point(84, 4)
        Me.chk수량0포함.Name = "chk수량0포함"
        Me.chk수량0포함.Size = New System.Drawing.Size(72, 행자료_개수)
        Me.chk수량0포함.TabIndex = 2
        Me.chk수량0포함.Text = "수량=0"
        Me.ToolTip1.SetToolTip(Me.chk수량0포함, "재고 수량이 0인 자료를 포함합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(392, 52)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(120, 21)
        Me.ed검색어.TabIndex = 21
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르면 해당 단어가 포함된 자료를 검색합니다.")
        '
        'chk분류명
        '
        Me.chk분류명.Checked = True
        Me.chk분류명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(388, 4)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(64, 행자료_개수)
        Me.chk분류명.TabIndex = 31
        Me.chk분류명.Text = "분류명"
        Me.ToolTip1.SetToolTip(Me.chk분류명, "분류명 표시 여부입니다.")
        '
        'chk규격
        '
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(564, 4)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk규격.TabIndex = 34
        Me.chk규격.Text = "규격"
        Me.ToolTip1.SetToolTip(Me.chk규격, "규격 표시 여부입니다.")
        '
        'chk재고금액
        '
        Me.chk재고금액.Checked = True
        Me.chk재고금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk재고금액.ForeColor = System.Drawing.Color.Green
        Me.chk재고금액.Location = New System.Drawing.Point(660, 4)
        Me.chk재고금액.Name = "chk재고금액"
        Me.chk재고금액.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk재고금액.TabIndex = 36
        Me.chk재고금액.Text = "재고금액"
        Me.ToolTip1.SetToolTip(Me.chk재고금액, "재고금액 표시 여부입니다.")
        '
        'chk모델명
        '
        Me.chk모델명.Checked = True
        Me.chk모델명.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(452, 4)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 행자료_개수)
        Me.chk모델명.TabIndex = 32
        Me.chk모델명.Text = "모델명"
        Me.ToolTip1.SetToolTip(Me.chk모델명, "모델명 표시 여부입니다.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(332, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색어:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk단종포함
        '
        Me.chk단종포함.Checked = True
        Me.chk단종포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk단종포함.Location = New System.Drawing.Point(228, 4)
        Me.chk단종포함.Name = "chk단종포함"
        Me.chk단종포함.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk단종포함.TabIndex = 4
        Me.chk단종포함.Text = "단종포함"
        Me.ToolTip1.SetToolTip(Me.chk단종포함, "단종 상품을 포함합니다.")
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Location = New System.Drawing.Point(516, 28)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(92, 행자료_개수)
        Me.chk폐기여부.TabIndex = 23
        Me.chk폐기여부.Text = "폐기된 상품"
        Me.ToolTip1.SetToolTip(Me.chk폐기여부, "폐기된 자료를 검색합니다.")
        '
        'chk세액포함
        '
        Me.chk세액포함.Checked = True
        Me.chk세액포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk세액포함.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk세액포함.Location = New System.Drawing.Point(728, 52)
        Me.chk세액포함.Name = "chk세액포함"
        Me.chk세액포함.Size = New System.Drawing.Size(100, 행자료_개수)
        Me.chk세액포함.TabIndex = 26
        Me.chk세액포함.Text = "세액포함단가"
        Me.ToolTip1.SetToolTip(Me.chk세액포함, "매입단가의 세액포함 여부를 지정합니다.(이 화면에서만 해당됩니다.)")
        '
        'chk분류코드
        '
        Me.chk분류코드.Checked = True
        Me.chk분류코드.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류코드.ForeColor = System.Drawing.Color.Green
        Me.chk분류코드.Location = New System.Drawing.Point(312, 4)
        Me.chk분류코드.Name = "chk분류코드"
        Me.chk분류코드.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk분류코드.TabIndex = 30
        Me.chk분류코드.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.chk분류코드, "분류코드 표시 여부입니다.")
        '
        'chk음수수량
        '
        Me.chk음수수량.Checked = True
        Me.chk음수수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk음수수량.Location = New System.Drawing.Point(156, 4)
        Me.chk음수수량.Name = "chk음수수량"
        Me.chk음수수량.Size = New System.Drawing.Size(72, 행자료_개수)
        Me.chk음수수량.TabIndex = 3
        Me.chk음수수량.Text = "수량 < 0"
        Me.ToolTip1.SetToolTip(Me.chk음수수량, "재고수량이 0보다 작은 자료를 포함합니다.")
        '
        'chk양수수량
        '
        Me.chk양수수량.Checked = True
        Me.chk양수수량.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk양수수량.Location = New System.Drawing.Point(8, 4)
        Me.chk양수수량.Name = "chk양수수량"
        Me.chk양수수량.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk양수수량.TabIndex = 1
        Me.chk양수수량.Text = "수량 > 0"
        Me.ToolTip1.SetToolTip(Me.chk양수수량, "재고 수량이 0 보다 큰 자료를 포함합니다.")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 행자료_개수)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "정렬항목:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cb상품정렬
        '
        Me.cb상품정렬.Items.AddRange(New Object() {"품명", "코드", "규격", "단위", ""})
        Me.cb상품정렬.Location = New System.Drawing.Point(244, 28)
        Me.cb상품정렬.Name = "cb상품정렬"
        Me.cb상품정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb상품정렬.TabIndex = 12
        Me.cb상품정렬.Text = "품명"
        Me.ToolTip1.SetToolTip(Me.cb상품정렬, "정렬에 사용될 세번째 기준항목 입니다.")
        '
        'cb분류정렬
        '
        Me.cb분류정렬.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.cb분류정렬.Location = New System.Drawing.Point(68, 28)
        Me.cb분류정렬.Name = "cb분류정렬"
        Me.cb분류정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb분류정렬.TabIndex = 10
        Me.cb분류정렬.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.cb분류정렬, "정렬에 사용될 첫번째 기준항목 입니다.")
        '
        'cb제조사정렬
        '
        Me.cb제조사정렬.Items.AddRange(New Object() {"제조사", "모델명", ""})
        Me.cb제조사정렬.Location = New System.Drawing.Point(156, 28)
        Me.cb제조사정렬.Name = "cb제조사정렬"
        Me.cb제조사정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb제조사정렬.TabIndex = 11
        Me.cb제조사정렬.Text = "제조사"
        Me.ToolTip1.SetToolTip(Me.cb제조사정렬, "정렬에 사용될 두번째 기준항목 입니다.")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 행자료_개수)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "상품분류:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk분류별인쇄
        '
        Me.chk분류별인쇄.Location = New System.Drawing.Point(608, 28)
        Me.chk분류별인쇄.Name = "chk분류별인쇄"
        Me.chk분류별인쇄.Size = New System.Drawing.Size(100, 행자료_개수)
        Me.chk분류별인쇄.TabIndex = 24
        Me.chk분류별인쇄.Text = "분류별 인쇄"
        Me.ToolTip1.SetToolTip(Me.chk분류별인쇄, "분류별로 페이지를 분리하여 인쇄합니다.")
        '
        'chk기타재고
        '
        Me.chk기타재고.ForeColor = System.Drawing.Color.Green
        Me.chk기타재고.Location = New System.Drawing.Point(736, 4)
        Me.chk기타재고.Name = "chk기타재고"
        Me.chk기타재고.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk기타재고.TabIndex = 37
        Me.chk기타재고.Text = "기타재고"
        Me.ToolTip1.SetToolTip(Me.chk기타재고, "기초매입가, 기초재고, A/S재고 등의 표시 여부입니다.")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(332, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 행자료_개수)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "기준일자:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk품번
        '
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(516, 4)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk품번.TabIndex = 33
        Me.chk품번.Text = "품번"
        Me.ToolTip1.SetToolTip(Me.chk품번, "품번 표시 여부입니다.")
        '
        'chk등록일자
        '
        Me.chk등록일자.ForeColor = System.Drawing.Color.Green
        Me.chk등록일자.Location = New System.Drawing.Point(812, 4)
        Me.chk등록일자.Name = "chk등록일자"
        Me.chk등록일자.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk등록일자.TabIndex = 8
        Me.chk등록일자.Text = "등록일자"
        Me.ToolTip1.SetToolTip(Me.chk등록일자, "등록일자 표시 여부입니다.")
        '
        'chk소매출가
        '
        Me.chk소매출가.ForeColor = System.Drawing.Color.Green
        Me.chk소매출가.Location = New System.Drawing.Point(888, 4)
        Me.chk소매출가.Name = "chk소매출가"
        Me.chk소매출가.Size = New System.Drawing.Size(76, 행자료_개수)
        Me.chk소매출가.TabIndex = 39
        Me.chk소매출가.Text = "소매출가"
        Me.ToolTip1.SetToolTip(Me.chk소매출가, "소매출가 표시 여부입니다.")
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(612, 4)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk단위.TabIndex = 35
        Me.chk단위.Text = "단위"
        Me.ToolTip1.SetToolTip(Me.chk단위, "단위 표시 여부입니다.")
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(728, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(252, 28)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "% 수량=0 검색 시 기초재고<>0인 상품 또는 거래가 발생된 상품만 표시됩니다."
        '
        'chk위탁출고수량차감
        '
        Me.chk위탁출고수량차감.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk위탁출고수량차감.Location = New System.Drawing.Point(832, 52)
        Me.chk위탁출고수량차감.Name = "chk위탁출고수량차감"
        Me.chk위탁출고수량차감.Size = New System.Drawing.Size(124, 행자료_개수)
        Me.chk위탁출고수량차감.TabIndex = 27
        Me.chk위탁출고수량차감.Text = "위탁출고수량차감"
        Me.ToolTip1.SetToolTip(Me.chk위탁출고수량차감, "위탁 출고된 수량이 차감된 재고수량을 조회합니다.")
        '
        'chk가로줄인쇄
        '
        Me.chk가로줄인쇄.Location = New System.Drawing.Point(608, 52)
        Me.chk가로줄인쇄.Name = "chk가로줄인쇄"
        Me.chk가로줄인쇄.Size = New System.Drawing.Size(100, 행자료_개수)
        Me.chk가로줄인쇄.TabIndex = 25
        Me.chk가로줄인쇄.Text = "가로줄 인쇄"
        Me.ToolTip1.SetToolTip(Me.chk가로줄인쇄, "5행마다 가로줄을 인쇄하여 식별이 쉽도록합니다.")
        '
        'spread상품재고장
        '
        Me.spread상품재고장.ContextMenu = Me.ContextMenu1
        Me.spread상품재고장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품재고장.EditModeReplace = True
        Me.spread상품재고장.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread상품재고장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품재고장.Location = New System.Drawing.Point(0, 104)
        Me.spread상품재고장.Name = "spread상품재고장"
        Me.spread상품재고장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품재고장_Sheet1})
        Me.spread상품재고장.Size = New System.Drawing.Size(992, 399)
        Me.spread상품재고장.TabIndex = FSIZE_DEMO
        Me.spread상품재고장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread상품재고장_Sheet1
        '
        Me.spread상품재고장_Sheet1.Reset()
        Me.spread상품재고장_Sheet1.ColumnCount = 23
        Me.spread상품재고장_Sheet1.RowCount = 1
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류코드"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품번"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "세액포함"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "최근 매입가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "소매출가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "기초 매입가"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "기초재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "재고수량"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "실사재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "조정수량"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "조정완료여부"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "재고금액"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "A/S재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "데모수탁재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "판매수탁재고"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "단종여부"
        Me.spread상품재고장_Sheet1.ColumnHeader.Cells.Get(0, 22).Text = "등록일자"
        Me.spread상품재고장_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread상품재고장_Sheet1.Columns.Get(0).Label = "분류코드"
        Me.spread상품재고장_Sheet1.Columns.Get(0).Width = 61.0!
        Me.spread상품재고장_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread상품재고장_Sheet1.Columns.Get(1).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(1).Width = 81.0!
        Me.spread상품재고장_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread상품재고장_Sheet1.Columns.Get(2).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(2).Width = 80.0!
        Me.spread상품재고장_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품재고장_Sheet1.Columns.Get(3).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(3).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread상품재고장_Sheet1.Columns.Get(4).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(4).Width = 213.0!
        Me.spread상품재고장_Sheet1.Columns.Get(5).Label = "품번"
        Me.spread상품재고장_Sheet1.Columns.Get(5).Width = 120.0!
        Me.spread상품재고장_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread상품재고장_Sheet1.Columns.Get(6).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(6).Width = 153.0!
        Me.spread상품재고장_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread상품재고장_Sheet1.Columns.Get(7).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.Ascending
        Me.spread상품재고장_Sheet1.Columns.Get(7).Width = 63.0!
        Me.spread상품재고장_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread상품재고장_Sheet1.Columns.Get(8).Label = "세액포함"
        Me.spread상품재고장_Sheet1.Columns.Get(8).Width = 42.0!
        Me.spread상품재고장_Sheet1.Columns.Get(9).Label = "최근 매입가"
        Me.spread상품재고장_Sheet1.Columns.Get(9).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(10).Label = "소매출가"
        Me.spread상품재고장_Sheet1.Columns.Get(10).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread상품재고장_Sheet1.Columns.Get(11).ForeColor = System.Drawing.Color.Green
        Me.spread상품재고장_Sheet1.Columns.Get(11).Label = "기초 매입가"
        Me.spread상품재고장_Sheet1.Columns.Get(11).Width = 76.0!
        Me.spread상품재고장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.PapayaWhip
        Me.spread상품재고장_Sheet1.Columns.Get(12).ForeColor = System.Drawing.Color.Green
        Me.spread상품재고장_Sheet1.Columns.Get(12).Label = "기초재고"
        Me.spread상품재고장_Sheet1.Columns.Get(17).Label = "재고금액"
        Me.spread상품재고장_Sheet1.Columns.Get(17).Width = 107.0!
        Me.spread상품재고장_Sheet1.Columns.Get(21).Label = "단종여부"
        Me.spread상품재고장_Sheet1.Columns.Get(21).Width = 42.0!
        Me.spread상품재고장_Sheet1.Columns.Get(22).Label = "등록일자"
        Me.spread상품재고장_Sheet1.Columns.Get(22).Width = 77.0!
        Me.spread상품재고장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품재고장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품재고장_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.lb기초재고등록_주의)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 503)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(992, 48)
        Me.Panel2.TabIndex = 98
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.lb재고금액세액포함)
        Me.Panel3.Controls.Add(Me.lb자료개수)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.lb합계수량)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.lb재고금액세액미포함)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(488, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(504, 48)
        Me.Panel3.TabIndex = 8
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(212, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(164, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "재고 평가금액(세액 포함):"
        '
        'lb재고금액세액포함
        '
        Me.lb재고금액세액포함.Location = New System.Drawing.Point(384, 28)
        Me.lb재고금액세액포함.Name = "lb재고금액세액포함"
        Me.lb재고금액세액포함.Size = New System.Drawing.Size(104, 16)
        Me.lb재고금액세액포함.TabIndex = 7
        Me.lb재고금액세액포함.Text = "123,456,789,012"
        '
        'lb자료개수
        '
        Me.lb자료개수.Location = New System.Drawing.Point(76, 8)
        Me.lb자료개수.Name = "lb자료개수"
        Me.lb자료개수.Size = New System.Drawing.Size(72, 16)
        Me.lb자료개수.TabIndex = 7
        Me.lb자료개수.Text = "12,345,678"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "자료 개수:"
        '
        'lb합계수량
        '
        Me.lb합계수량.Location = New System.Drawing.Point(76, 28)
        Me.lb합계수량.Name = "lb합계수량"
        Me.lb합계수량.Size = New System.Drawing.Size(72, 16)
        Me.lb합계수량.TabIndex = 7
        Me.lb합계수량.Text = "12,345,678"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "합계 수량:"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(212, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(164, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "재고 평가금액(세액 미포함):"
        '
        'lb재고금액세액미포함
        '
        Me.lb재고금액세액미포함.ForeColor = System.Drawing.Color.Blue
        Me.lb재고금액세액미포함.Location = New System.Drawing.Point(384, 8)
        Me.lb재고금액세액미포함.Name = "lb재고금액세액미포함"
        Me.lb재고금액세액미포함.Size = New System.Drawing.Size(104, 16)
        Me.lb재고금액세액미포함.TabIndex = 7
        Me.lb재고금액세액미포함.Text = "123,456,789,012"
        '
        'lb기초재고등록_주의
        '
        Me.lb기초재고등록_주의.ForeColor = System.Drawing.Color.Red
        Me.lb기초재고등록_주의.Location = New System.Drawing.Point(12, 8)
        Me.lb기초재고등록_주의.Name = "lb기초재고등록_주의"
        Me.lb기초재고등록_주의.Size = New System.Drawing.Size(464, 16)
        Me.lb기초재고등록_주의.TabIndex = 0
        Me.lb기초재고등록_주의.Text = "% 주의! 기초재고 입력 시 기초매입가도 입력해야 합니다."
        Me.lb기초재고등록_주의.Visible = False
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
        ButtonTool8.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        ButtonTool15.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, ButtonTool8, StateButtonTool1, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        '
        'ButtonTool1
        '
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool1.SharedProps.Caption = "재고수불부(SPC)"
        ButtonTool1.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool1.SharedProps.ToolTipText = "선택한 상품의 입출고 내역 및 재고수량을 조회합니다."
        '
        'ButtonTool2
        '
        ButtonTool2.SharedProps.Caption = "재고조정(Ent)"
        ButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool2.SharedProps.ToolTipText = "재고조정 화면으로 이동합니다,."
        '
        'ButtonTool3
        '
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool3.SharedProps.Caption = "엑셀저장"
        ButtonTool3.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool3.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        '
        'ButtonTool4
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        ButtonTool4.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedProps.Caption = "인쇄(F9)"
        ButtonTool4.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool4.SharedProps.ToolTipText = "자료를 인쇄합니다."
        '
        'ButtonTool6
        '
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool6.SharedProps.Caption = "닫기"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool6.SharedProps.ToolTipText = "이 화면을 종료합니다."
        '
        'ButtonTool7
        '
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool7.SharedProps.Caption = "기초재고집계"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool7.SharedProps.ToolTipText = "상품별로 등록된 기초재고를 집계하여 재고자산으로 등록합니다."
        '
        'ButtonTool27
        '
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        ButtonTool27.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool27.SharedProps.Caption = "현재고집계"
        ButtonTool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool27.SharedProps.ToolTipText = "상품별로 현재고를 다시계산합니다."
        '
        'ButtonTool28
        '
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        ButtonTool28.SharedProps.AppearancesSmall.Appearance = Appearance8
        ButtonTool28.SharedProps.Caption = "재고일괄조정"
        ButtonTool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool28.SharedProps.ToolTipText = "이 화면에서 재고조정을 일괄처리합니다. "
        '
        'StateButtonTool2
        '
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        StateButtonTool2.SharedProps.AppearancesSmall.Appearance = Appearance9
        StateButtonTool2.SharedProps.Caption = "기초재고등록"
        StateButtonTool2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.SharedProps.ToolTipText = "선택한 상품의 기초재고를 등록합니다."
        '
        'ButtonTool16
        '
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool16.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool16.SharedProps.Caption = "미리보기"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.ToolTipText = "자료를 인쇄하기 전에 화면에 표시하는 미리보기입니다."
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool6, ButtonTool7, ButtonTool27, ButtonTool28, StateButtonTool2, ButtonTool16})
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
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 551)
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
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 524)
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
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 524)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(66, 66)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 행자료_개수
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Green
        Me.Label8.Location = New System.Drawing.Point(12, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(464, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "재고일괄조정을 실행하려면 <CTRL+F12>키를 누르십시오."
        Me.Label8.Visible = False
        '
        'StockLedgerForm
        '
        Me.AcceptButton = Me.btn검색
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(992, 573)
        Me.Controls.Add(Me.spread상품재고장)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm4100"
        Me.Text = "4100-상품 재고장"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread상품재고장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품재고장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


End Class
