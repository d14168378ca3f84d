Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim cultureInfo As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SalesPurchaseVoucherForm))
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("명세서")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("일마감")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("신규")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("입금전표")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("출금전표")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매입전표")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출전표")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("대체전표")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS입고")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS출고")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS교체")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AS선출고")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모입출")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("데모출입")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수탁입출")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("위탁출입")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고조정")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후명세서출력")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("저장후닫기")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("품목별거래내역")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.pnl전표기준내용등록 = New System.Windows.Forms.Panel()
        Me.cb거래처코드 = New System.Windows.Forms.ComboBox()
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.chk품번 = New System.Windows.Forms.CheckBox()
        Me.llb거래처 = New System.Windows.Forms.LinkLabel()
        Me.chk부가세계산 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dt거래일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ed전표번호 = New System.Windows.Forms.TextBox()
        Me.ed외상잔액 = New System.Windows.Forms.TextBox()
        Me.llb외상잔액 = New System.Windows.Forms.LinkLabel()
        Me.chk규격 = New System.Windows.Forms.CheckBox()
        Me.chk거래처최근단가사용 = New System.Windows.Forms.CheckBox()
        Me.chk모델명 = New System.Windows.Forms.CheckBox()
        Me.chk단위 = New System.Windows.Forms.CheckBox()
        Me.chk분류명 = New System.Windows.Forms.CheckBox()
        Me.chk제조사 = New System.Windows.Forms.CheckBox()
        Me.chk상계후잔액 = New System.Windows.Forms.CheckBox()
        Me.chk손익금액 = New System.Windows.Forms.CheckBox()
        Me.MainStatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.pnl전표내용등록 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cb영업담당자 = New System.Windows.Forms.ComboBox()
        Me.lb상태 = New System.Windows.Forms.Label()
        Me.llb어음금액 = New System.Windows.Forms.LinkLabel()
        Me.llb카드금액 = New System.Windows.Forms.LinkLabel()
        Me.llb은행금액 = New System.Windows.Forms.LinkLabel()
        Me.btn저장후계속 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장후닫기 = New Infragistics.Win.Misc.UltraButton()
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton()
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox()
        Me.lb은행명 = New System.Windows.Forms.Label()
        Me.cb계좌번호 = New System.Windows.Forms.ComboBox()
        Me.btn카드금액대입 = New System.Windows.Forms.Button()
        Me.btn은행금액대입 = New System.Windows.Forms.Button()
        Me.ed부가세 = New System.Windows.Forms.TextBox()
        Me.ed공급가액 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ed합계금액 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ed현금금액 = New System.Windows.Forms.TextBox()
        Me.ed외상금액 = New System.Windows.Forms.TextBox()
        Me.ed은행금액 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ed카드금액 = New System.Windows.Forms.TextBox()
        Me.ed어음금액 = New System.Windows.Forms.TextBox()
        Me.ed적요 = New System.Windows.Forms.TextBox()
        Me.ed어음번호 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ed운반비 = New System.Windows.Forms.TextBox()
        Me.ed비고 = New System.Windows.Forms.TextBox()
        Me.btn어음금액대입 = New System.Windows.Forms.Button()
        Me.cb카드번호 = New System.Windows.Forms.ComboBox()
        Me.lb카드은행명 = New System.Windows.Forms.Label()
        Me.lb카드수수료율 = New System.Windows.Forms.Label()
        Me.lb매출손익 = New System.Windows.Forms.Label()
        Me.ed매출손익 = New System.Windows.Forms.TextBox()
        Me.lb매출손익2 = New System.Windows.Forms.Label()
        Me.ed매출손익2 = New System.Windows.Forms.TextBox()
        Me.ed내부전달사항 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lb2매출손익2 = New System.Windows.Forms.Label()
        Me.lb2매출손익 = New System.Windows.Forms.Label()
        Me.lb매출손익3 = New System.Windows.Forms.Label()
        Me.ed매출손익3 = New System.Windows.Forms.TextBox()
        Me.lb2매출손익3 = New System.Windows.Forms.Label()
        Me.chk매입세금계산서수령여부 = New System.Windows.Forms.CheckBox()
        Me.spread매입매출장 = New FarPoint.Win.Spread.FpSpread()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm행추가 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.pm행삭제 = New System.Windows.Forms.MenuItem()
        Me.spread매입매출장_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lb품명 = New System.Windows.Forms.Label()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2100_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2100_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk툴팁표시 = New System.Windows.Forms.CheckBox()
        Me.pnl전표기준내용등록.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl전표내용등록.SuspendLayout()
        CType(Me.spread매입매출장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매입매출장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'pnl전표기준내용등록
        Me.pnl전표기준내용등록.Controls.Add(Me.cb거래처코드)
        Me.pnl전표기준내용등록.Controls.Add(Me.ucb전표종류)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk품번)
        Me.pnl전표기준내용등록.Controls.Add(Me.llb거래처)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk부가세계산)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label2)
        Me.pnl전표기준내용등록.Controls.Add(Me.dt거래일자)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label1)
        Me.pnl전표기준내용등록.Controls.Add(Me.Label10)
        Me.pnl전표기준내용등록.Controls.Add(Me.ed전표번호)
        Me.pnl전표기준내용등록.Controls.Add(Me.ed외상잔액)
        Me.pnl전표기준내용등록.Controls.Add(Me.llb외상잔액)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk규격)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk거래처최근단가사용)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk모델명)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk단위)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk분류명)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk제조사)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk상계후잔액)
        Me.pnl전표기준내용등록.Controls.Add(Me.chk손익금액)
        Me.pnl전표기준내용등록.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl전표기준내용등록.Location = New System.Drawing.Point(0, 27)
        Me.pnl전표기준내용등록.Name = "pnl전표기준내용등록"
        Me.pnl전표기준내용등록.Size = New System.Drawing.Size(824, 53)
        Me.pnl전표기준내용등록.TabIndex = 11
        'cb거래처코드
        Me.cb거래처코드.Location = New System.Drawing.Point(72, 28)
        Me.cb거래처코드.Name = "cb거래처코드"
        Me.cb거래처코드.Size = New System.Drawing.Size(208, 20)
        Me.cb거래처코드.TabIndex = 5
        Me.cb거래처코드.Text = "ComboBox4"
        'ucb전표종류
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Appearance1.BackColor = System.Drawing.Color.Azure
        ValueListItem1.Appearance = Appearance1
        ValueListItem1.DataValue = "3"
        ValueListItem1.DisplayText = "매입"
        Appearance8.BackColor = System.Drawing.Color.Linen
        ValueListItem2.Appearance = Appearance8
        ValueListItem2.DataValue = "4"
        ValueListItem2.DisplayText = "매출"
        Appearance9.BackColor = System.Drawing.Color.Orange
        ValueListItem3.Appearance = Appearance9
        ValueListItem3.DataValue = "99"
        ValueListItem3.DisplayText = "재고조정"
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ValueListItem4.Appearance = Appearance12
        ValueListItem4.DataValue = "9"
        ValueListItem4.DisplayText = "AS선출고"
        Appearance13.BackColor = System.Drawing.Color.PowderBlue
        ValueListItem5.Appearance = Appearance13
        ValueListItem5.DataValue = "A"
        ValueListItem5.DisplayText = "데모수탁"
        Appearance14.BackColor = System.Drawing.Color.PowderBlue
        ValueListItem6.Appearance = Appearance14
        ValueListItem6.DataValue = "C"
        ValueListItem6.DisplayText = "판매수탁"
        Appearance15.BackColor = System.Drawing.Color.Thistle
        ValueListItem7.Appearance = Appearance15
        ValueListItem7.DataValue = "B"
        ValueListItem7.DisplayText = "데모위탁"
        Appearance16.BackColor = System.Drawing.Color.Thistle
        ValueListItem8.Appearance = Appearance16
        ValueListItem8.DataValue = "D"
        ValueListItem8.DisplayText = "판매위탁"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Location = New System.Drawing.Point(368, 4)
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(100, 21)
        Me.ucb전표종류.TabIndex = 3
        'chk품번
        Me.chk품번.ForeColor = System.Drawing.Color.Green
        Me.chk품번.Location = New System.Drawing.Point(652, 4)
        Me.chk품번.Name = "chk품번"
        Me.chk품번.Size = New System.Drawing.Size(48, 20)
        Me.chk품번.TabIndex = 13
        Me.chk품번.Text = "품번"
        'llb거래처
        Me.llb거래처.Location = New System.Drawing.Point(8, 32)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(64, 16)
        Me.llb거래처.TabIndex = 4
        Me.llb거래처.TabStop = True
        Me.llb거래처.Text = "거래처(&1)"
        'chk부가세계산
        Me.chk부가세계산.ForeColor = System.Drawing.Color.Red
        Me.chk부가세계산.Location = New System.Drawing.Point(564, 28)
        Me.chk부가세계산.Name = "chk부가세계산"
        Me.chk부가세계산.Size = New System.Drawing.Size(76, 20)
        Me.chk부가세계산.TabIndex = 21
        Me.chk부가세계산.Text = "세액포함"
        'Label2
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(292, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "전표종류:"
        'dt거래일자
        Me.dt거래일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt거래일자.Location = New System.Drawing.Point(72, 4)
        Me.dt거래일자.Name = "dt거래일자"
        Me.dt거래일자.Size = New System.Drawing.Size(92, 21)
        Me.dt거래일자.TabIndex = 1
        Me.dt거래일자.Value = New Date(2004, 5, 13, 0, 0, 0, 0)
        'Label1
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "거래일자:"
        'Label10
        Me.Label10.Location = New System.Drawing.Point(168, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "전표번호:"
        'ed전표번호
        Me.ed전표번호.Location = New System.Drawing.Point(232, 4)
        Me.ed전표번호.Name = "ed전표번호"
        Me.ed전표번호.ReadOnly = True
        Me.ed전표번호.Size = New System.Drawing.Size(56, 21)
        Me.ed전표번호.TabIndex = 2
        Me.ed전표번호.TabStop = False
        Me.ed전표번호.Text = "TextBox3"
        'ed외상잔액
        Me.ed외상잔액.Location = New System.Drawing.Point(368, 28)
        Me.ed외상잔액.Name = "ed외상잔액"
        Me.ed외상잔액.ReadOnly = True
        Me.ed외상잔액.TabIndex = 7
        Me.ed외상잔액.TabStop = False
        Me.ed외상잔액.Text = "TextBox3"
        'llb외상잔액
        Me.llb외상잔액.Location = New System.Drawing.Point(292, 32)
        Me.llb외상잔액.Name = "llb외상잔액"
        Me.llb외상잔액.Size = New System.Drawing.Size(76, 16)
        Me.llb외상잔액.TabIndex = 6
        Me.llb외상잔액.TabStop = True
        Me.llb외상잔액.Text = "외상잔액(&2)"
        'chk규격
        Me.chk규격.ForeColor = System.Drawing.Color.Green
        Me.chk규격.Location = New System.Drawing.Point(700, 4)
        Me.chk규격.Name = "chk규격"
        Me.chk규격.Size = New System.Drawing.Size(52, 20)
        Me.chk규격.TabIndex = 14
        Me.chk규격.Text = "규격"
        'chk거래처최근단가사용
        Me.chk거래처최근단가사용.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk거래처최근단가사용.Location = New System.Drawing.Point(640, 28)
        Me.chk거래처최근단가사용.Name = "chk거래처최근단가사용"
        Me.chk거래처최근단가사용.Size = New System.Drawing.Size(100, 20)
        Me.chk거래처최근단가사용.TabIndex = 22
        Me.chk거래처최근단가사용.Text = "최근단가사용"
        'chk모델명
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(588, 4)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(64, 20)
        Me.chk모델명.TabIndex = 12
        Me.chk모델명.Text = "모델명"
        'chk단위
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(752, 4)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(52, 20)
        Me.chk단위.TabIndex = 15
        Me.chk단위.Text = "단위"
        'chk분류명
        Me.chk분류명.ForeColor = System.Drawing.Color.Green
        Me.chk분류명.Location = New System.Drawing.Point(476, 4)
        Me.chk분류명.Name = "chk분류명"
        Me.chk분류명.Size = New System.Drawing.Size(48, 20)
        Me.chk분류명.TabIndex = 10
        Me.chk분류명.Text = "분류"
        'chk제조사
        Me.chk제조사.ForeColor = System.Drawing.Color.Green
        Me.chk제조사.Location = New System.Drawing.Point(524, 4)
        Me.chk제조사.Name = "chk제조사"
        Me.chk제조사.Size = New System.Drawing.Size(64, 20)
        Me.chk제조사.TabIndex = 11
        Me.chk제조사.Text = "제조사"
        'chk상계후잔액
        Me.chk상계후잔액.ForeColor = System.Drawing.Color.Blue
        Me.chk상계후잔액.Location = New System.Drawing.Point(476, 28)
        Me.chk상계후잔액.Name = "chk상계후잔액"
        Me.chk상계후잔액.Size = New System.Drawing.Size(88, 20)
        Me.chk상계후잔액.TabIndex = 20
        Me.chk상계후잔액.Text = "상계후잔액"
        'chk손익금액
        Me.chk손익금액.Checked = True
        Me.chk손익금액.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk손익금액.ForeColor = System.Drawing.Color.Green
        Me.chk손익금액.Location = New System.Drawing.Point(740, 28)
        Me.chk손익금액.Name = "chk손익금액"
        Me.chk손익금액.Size = New System.Drawing.Size(76, 20)
        Me.chk손익금액.TabIndex = 16
        Me.chk손익금액.Text = "손익금액"
        'MainStatusBar
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 539)
        Me.MainStatusBar.Name = "sb1"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(824, 22)
        Me.MainStatusBar.TabIndex = 13
        'StatusBarPanel1
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 808
        'pnl전표내용등록
        Me.pnl전표내용등록.Controls.Add(Me.Label3)
        Me.pnl전표내용등록.Controls.Add(Me.cb영업담당자)
        Me.pnl전표내용등록.Controls.Add(Me.lb상태)
        Me.pnl전표내용등록.Controls.Add(Me.llb어음금액)
        Me.pnl전표내용등록.Controls.Add(Me.llb카드금액)
        Me.pnl전표내용등록.Controls.Add(Me.llb은행금액)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후계속)
        Me.pnl전표내용등록.Controls.Add(Me.btn저장후닫기)
        Me.pnl전표내용등록.Controls.Add(Me.btn취소)
        Me.pnl전표내용등록.Controls.Add(Me.chk폐기여부)
        Me.pnl전표내용등록.Controls.Add(Me.lb은행명)
        Me.pnl전표내용등록.Controls.Add(Me.cb계좌번호)
        Me.pnl전표내용등록.Controls.Add(Me.btn카드금액대입)
        Me.pnl전표내용등록.Controls.Add(Me.btn은행금액대입)
        Me.pnl전표내용등록.Controls.Add(Me.ed부가세)
        Me.pnl전표내용등록.Controls.Add(Me.ed공급가액)
        Me.pnl전표내용등록.Controls.Add(Me.Label4)
        Me.pnl전표내용등록.Controls.Add(Me.Label5)
        Me.pnl전표내용등록.Controls.Add(Me.Label7)
        Me.pnl전표내용등록.Controls.Add(Me.ed합계금액)
        Me.pnl전표내용등록.Controls.Add(Me.Label8)
        Me.pnl전표내용등록.Controls.Add(Me.Label9)
        Me.pnl전표내용등록.Controls.Add(Me.ed현금금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed외상금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed은행금액)
        Me.pnl전표내용등록.Controls.Add(Me.Label12)
        Me.pnl전표내용등록.Controls.Add(Me.ed카드금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed어음금액)
        Me.pnl전표내용등록.Controls.Add(Me.ed적요)
        Me.pnl전표내용등록.Controls.Add(Me.ed어음번호)
        Me.pnl전표내용등록.Controls.Add(Me.Label11)
        Me.pnl전표내용등록.Controls.Add(Me.Label13)
        Me.pnl전표내용등록.Controls.Add(Me.ed운반비)
        Me.pnl전표내용등록.Controls.Add(Me.ed비고)
        Me.pnl전표내용등록.Controls.Add(Me.btn어음금액대입)
        Me.pnl전표내용등록.Controls.Add(Me.cb카드번호)
        Me.pnl전표내용등록.Controls.Add(Me.lb카드은행명)
        Me.pnl전표내용등록.Controls.Add(Me.lb카드수수료율)
        Me.pnl전표내용등록.Controls.Add(Me.lb매출손익)
        Me.pnl전표내용등록.Controls.Add(Me.ed매출손익)
        Me.pnl전표내용등록.Controls.Add(Me.lb매출손익2)
        Me.pnl전표내용등록.Controls.Add(Me.ed매출손익2)
        Me.pnl전표내용등록.Controls.Add(Me.ed내부전달사항)
        Me.pnl전표내용등록.Controls.Add(Me.Label14)
        Me.pnl전표내용등록.Controls.Add(Me.lb2매출손익2)
        Me.pnl전표내용등록.Controls.Add(Me.lb2매출손익)
        Me.pnl전표내용등록.Controls.Add(Me.lb매출손익3)
        Me.pnl전표내용등록.Controls.Add(Me.ed매출손익3)
        Me.pnl전표내용등록.Controls.Add(Me.lb2매출손익3)
        Me.pnl전표내용등록.Controls.Add(Me.chk매입세금계산서수령여부)
        Me.pnl전표내용등록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl전표내용등록.DockPadding.Bottom = 20
        Me.pnl전표내용등록.Location = New System.Drawing.Point(0, 343)
        Me.pnl전표내용등록.Name = "pnl전표내용등록"
        Me.pnl전표내용등록.Size = New System.Drawing.Size(824, 196)
        Me.pnl전표내용등록.TabIndex = 60
        'Label3
        Me.Label3.Location = New System.Drawing.Point(244, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "영업담당자:"
        'cb영업담당자
        Me.cb영업담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb영업담당자.Items.AddRange(New Object() {"매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb영업담당자.Location = New System.Drawing.Point(320, 148)
        Me.cb영업담당자.MaxDropDownItems = 16
        Me.cb영업담당자.Name = "cb영업담당자"
        Me.cb영업담당자.Size = New System.Drawing.Size(104, 20)
        Me.cb영업담당자.TabIndex = 40
        'lb상태
        Me.lb상태.Font = New System.Drawing.Font("굴림체", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb상태.Location = New System.Drawing.Point(244, 128)
        Me.lb상태.Name = "lb상태"
        Me.lb상태.Size = New System.Drawing.Size(556, 16)
        Me.lb상태.TabIndex = 53
        Me.lb상태.Text = "lb상태"
        'llb어음금액
        Me.llb어음금액.LinkColor = System.Drawing.Color.Green
        Me.llb어음금액.Location = New System.Drawing.Point(564, 8)
        Me.llb어음금액.Name = "llb어음금액"
        Me.llb어음금액.Size = New System.Drawing.Size(64, 16)
        Me.llb어음금액.TabIndex = 33
        Me.llb어음금액.TabStop = True
        Me.llb어음금액.Text = "어음(F8):"
        'llb카드금액
        Me.llb카드금액.LinkColor = System.Drawing.Color.Green
        Me.llb카드금액.Location = New System.Drawing.Point(372, 8)
        Me.llb카드금액.Name = "llb카드금액"
        Me.llb카드금액.Size = New System.Drawing.Size(60, 16)
        Me.llb카드금액.TabIndex = 30
        Me.llb카드금액.TabStop = True
        Me.llb카드금액.Text = "카드(F7):"
        'llb은행금액
        Me.llb은행금액.LinkColor = System.Drawing.Color.Green
        Me.llb은행금액.Location = New System.Drawing.Point(180, 8)
        Me.llb은행금액.Name = "llb은행금액"
        Me.llb은행금액.Size = New System.Drawing.Size(64, 16)
        Me.llb은행금액.TabIndex = 27
        Me.llb은행금액.TabStop = True
        Me.llb은행금액.Text = "은행(F6):"
        'btn저장후계속
        Me.btn저장후계속.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn저장후계속.Location = New System.Drawing.Point(464, 168)
        Me.btn저장후계속.Name = "btn저장후계속"
        Me.btn저장후계속.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후계속.TabIndex = 50
        Me.btn저장후계속.Text = "저장 후 계속(F11)"
        'btn저장후닫기
        Me.btn저장후닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn저장후닫기.Location = New System.Drawing.Point(588, 168)
        Me.btn저장후닫기.Name = "btn저장후닫기"
        Me.btn저장후닫기.Size = New System.Drawing.Size(120, 24)
        Me.btn저장후닫기.TabIndex = 51
        Me.btn저장후닫기.Text = "저장 후 닫기(F12)"
        'btn취소
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn취소.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn취소.Location = New System.Drawing.Point(720, 168)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(80, 24)
        Me.btn취소.TabIndex = 52
        Me.btn취소.Text = "취소"
        'chk폐기여부
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(760, 4)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(48, 20)
        Me.chk폐기여부.TabIndex = 39
        Me.chk폐기여부.TabStop = False
        Me.chk폐기여부.Text = "폐기"
        'lb은행명
        Me.lb은행명.Location = New System.Drawing.Point(180, 48)
        Me.lb은행명.Name = "lb은행명"
        Me.lb은행명.Size = New System.Drawing.Size(184, 16)
        Me.lb은행명.TabIndex = 27
        Me.lb은행명.Text = "Label6"
        'cb계좌번호
        Me.cb계좌번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb계좌번호.Location = New System.Drawing.Point(180, 24)
        Me.cb계좌번호.MaxDropDownItems = 24
        Me.cb계좌번호.Name = "cb계좌번호"
        Me.cb계좌번호.Size = New System.Drawing.Size(184, 20)
        Me.cb계좌번호.TabIndex = 29
        'btn카드금액대입
        Me.btn카드금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn카드금액대입.Location = New System.Drawing.Point(536, 4)
        Me.btn카드금액대입.Name = "btn카드금액대입"
        Me.btn카드금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn카드금액대입.TabIndex = 18
        Me.btn카드금액대입.TabStop = False
        Me.btn카드금액대입.Text = "<"
        'btn은행금액대입
        Me.btn은행금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn은행금액대입.Location = New System.Drawing.Point(344, 4)
        Me.btn은행금액대입.Name = "btn은행금액대입"
        Me.btn은행금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn은행금액대입.TabIndex = 15
        Me.btn은행금액대입.TabStop = False
        Me.btn은행금액대입.Text = "<"
        'ed부가세
        Me.ed부가세.Location = New System.Drawing.Point(76, 24)
        Me.ed부가세.Name = "ed부가세"
        Me.ed부가세.Size = New System.Drawing.Size(96, 21)
        Me.ed부가세.TabIndex = 21
        Me.ed부가세.Text = "TextBox2"
        Me.ed부가세.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed공급가액
        Me.ed공급가액.Location = New System.Drawing.Point(76, 4)
        Me.ed공급가액.Name = "ed공급가액"
        Me.ed공급가액.Size = New System.Drawing.Size(96, 21)
        Me.ed공급가액.TabIndex = 20
        Me.ed공급가액.Text = "12,345,678,901"
        Me.ed공급가액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label4
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "공급가액:"
        'Label5
        Me.Label5.Location = New System.Drawing.Point(8, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "세액:"
        'Label7
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "합계금액:"
        'ed합계금액
        Me.ed합계금액.ForeColor = System.Drawing.Color.Blue
        Me.ed합계금액.Location = New System.Drawing.Point(76, 44)
        Me.ed합계금액.Name = "ed합계금액"
        Me.ed합계금액.Size = New System.Drawing.Size(96, 21)
        Me.ed합계금액.TabIndex = 22
        Me.ed합계금액.Text = "TextBox1"
        Me.ed합계금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label8
        Me.Label8.Location = New System.Drawing.Point(8, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "현금(F5):"
        'Label9
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(8, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "외상:"
        'ed현금금액
        Me.ed현금금액.Location = New System.Drawing.Point(76, 104)
        Me.ed현금금액.Name = "ed현금금액"
        Me.ed현금금액.Size = New System.Drawing.Size(96, 21)
        Me.ed현금금액.TabIndex = 26
        Me.ed현금금액.Text = "TextBox1"
        Me.ed현금금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed외상금액
        Me.ed외상금액.ForeColor = System.Drawing.Color.Red
        Me.ed외상금액.Location = New System.Drawing.Point(76, 84)
        Me.ed외상금액.Name = "ed외상금액"
        Me.ed외상금액.Size = New System.Drawing.Size(96, 21)
        Me.ed외상금액.TabIndex = 25
        Me.ed외상금액.Text = "TextBox1"
        Me.ed외상금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed은행금액
        Me.ed은행금액.Location = New System.Drawing.Point(244, 4)
        Me.ed은행금액.Name = "ed은행금액"
        Me.ed은행금액.TabIndex = 28
        Me.ed은행금액.Text = "TextBox1"
        Me.ed은행금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label12
        Me.Label12.Location = New System.Drawing.Point(180, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "적요:"
        'ed카드금액
        Me.ed카드금액.Location = New System.Drawing.Point(436, 4)
        Me.ed카드금액.Name = "ed카드금액"
        Me.ed카드금액.TabIndex = 31
        Me.ed카드금액.Text = "TextBox1"
        Me.ed카드금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed어음금액
        Me.ed어음금액.Enabled = False
        Me.ed어음금액.Location = New System.Drawing.Point(628, 4)
        Me.ed어음금액.Name = "ed어음금액"
        Me.ed어음금액.ReadOnly = True
        Me.ed어음금액.TabIndex = 34
        Me.ed어음금액.Text = "TextBox1"
        Me.ed어음금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed적요
        Me.ed적요.Location = New System.Drawing.Point(244, 64)
        Me.ed적요.MaxLength = 1024
        Me.ed적요.Name = "ed적요"
        Me.ed적요.Size = New System.Drawing.Size(556, 21)
        Me.ed적요.TabIndex = 36
        Me.ed적요.Text = "TextBox1"
        'ed어음번호
        Me.ed어음번호.Location = New System.Drawing.Point(564, 24)
        Me.ed어음번호.Name = "ed어음번호"
        Me.ed어음번호.ReadOnly = True
        Me.ed어음번호.Size = New System.Drawing.Size(184, 21)
        Me.ed어음번호.TabIndex = 35
        Me.ed어음번호.TabStop = False
        Me.ed어음번호.Text = "TextBox1"
        'Label11
        Me.Label11.Location = New System.Drawing.Point(180, 88)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "비고:"
        'Label13
        Me.Label13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label13.Location = New System.Drawing.Point(8, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "운반비(예수금):"
        'ed운반비
        Me.ed운반비.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ed운반비.Location = New System.Drawing.Point(112, 64)
        Me.ed운반비.Name = "ed운반비"
        Me.ed운반비.Size = New System.Drawing.Size(60, 21)
        Me.ed운반비.TabIndex = 24
        Me.ed운반비.Text = "TextBox1"
        Me.ed운반비.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed비고
        Me.ed비고.Location = New System.Drawing.Point(244, 84)
        Me.ed비고.MaxLength = 255
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(556, 21)
        Me.ed비고.TabIndex = 37
        Me.ed비고.Text = "TextBox1"
        'btn어음금액대입
        Me.btn어음금액대입.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn어음금액대입.Location = New System.Drawing.Point(728, 4)
        Me.btn어음금액대입.Name = "btn어음금액대입"
        Me.btn어음금액대입.Size = New System.Drawing.Size(20, 23)
        Me.btn어음금액대입.TabIndex = 21
        Me.btn어음금액대입.TabStop = False
        Me.btn어음금액대입.Text = "<"
        'cb카드번호
        Me.cb카드번호.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb카드번호.Location = New System.Drawing.Point(372, 24)
        Me.cb카드번호.MaxDropDownItems = 24
        Me.cb카드번호.Name = "cb카드번호"
        Me.cb카드번호.Size = New System.Drawing.Size(184, 20)
        Me.cb카드번호.TabIndex = 32
        'lb카드은행명
        Me.lb카드은행명.Location = New System.Drawing.Point(372, 48)
        Me.lb카드은행명.Name = "lb카드은행명"
        Me.lb카드은행명.Size = New System.Drawing.Size(128, 16)
        Me.lb카드은행명.TabIndex = 27
        Me.lb카드은행명.Text = "Label6"
        'lb카드수수료율
        Me.lb카드수수료율.Location = New System.Drawing.Point(504, 48)
        Me.lb카드수수료율.Name = "lb카드수수료율"
        Me.lb카드수수료율.Size = New System.Drawing.Size(52, 16)
        Me.lb카드수수료율.TabIndex = 27
        Me.lb카드수수료율.Text = "Label6"
        'lb매출손익
        Me.lb매출손익.Location = New System.Drawing.Point(8, 132)
        Me.lb매출손익.Name = "lb매출손익"
        Me.lb매출손익.Size = New System.Drawing.Size(64, 16)
        Me.lb매출손익.TabIndex = 0
        Me.lb매출손익.Text = "매출손익:"
        'ed매출손익
        Me.ed매출손익.BackColor = System.Drawing.Color.Ivory
        Me.ed매출손익.Location = New System.Drawing.Point(76, 128)
        Me.ed매출손익.Name = "ed매출손익"
        Me.ed매출손익.ReadOnly = True
        Me.ed매출손익.Size = New System.Drawing.Size(96, 21)
        Me.ed매출손익.TabIndex = 26
        Me.ed매출손익.TabStop = False
        Me.ed매출손익.Text = "1,234,567,890"
        Me.ed매출손익.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lb매출손익2
        Me.lb매출손익2.Location = New System.Drawing.Point(8, 152)
        Me.lb매출손익2.Name = "lb매출손익2"
        Me.lb매출손익2.Size = New System.Drawing.Size(68, 16)
        Me.lb매출손익2.TabIndex = 0
        Me.lb매출손익2.Text = "매출손익2:"
        'ed매출손익2
        Me.ed매출손익2.BackColor = System.Drawing.Color.Ivory
        Me.ed매출손익2.Location = New System.Drawing.Point(76, 148)
        Me.ed매출손익2.Name = "ed매출손익2"
        Me.ed매출손익2.ReadOnly = True
        Me.ed매출손익2.Size = New System.Drawing.Size(96, 21)
        Me.ed매출손익2.TabIndex = 26
        Me.ed매출손익2.TabStop = False
        Me.ed매출손익2.Text = "TextBox1"
        Me.ed매출손익2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ed내부전달사항
        Me.ed내부전달사항.Location = New System.Drawing.Point(244, 104)
        Me.ed내부전달사항.MaxLength = 1024
        Me.ed내부전달사항.Name = "ed내부전달사항"
        Me.ed내부전달사항.Size = New System.Drawing.Size(556, 21)
        Me.ed내부전달사항.TabIndex = 38
        Me.ed내부전달사항.Text = "TextBox1"
        'Label14
        Me.Label14.Location = New System.Drawing.Point(180, 108)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "전달사항:"
        'lb2매출손익2
        Me.lb2매출손익2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb2매출손익2.ForeColor = System.Drawing.Color.Red
        Me.lb2매출손익2.Location = New System.Drawing.Point(172, 152)
        Me.lb2매출손익2.Name = "lb2매출손익2"
        Me.lb2매출손익2.Size = New System.Drawing.Size(52, 16)
        Me.lb2매출손익2.TabIndex = 0
        Me.lb2매출손익2.Text = "(+세액)"
        'lb2매출손익
        Me.lb2매출손익.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb2매출손익.ForeColor = System.Drawing.Color.Blue
        Me.lb2매출손익.Location = New System.Drawing.Point(172, 132)
        Me.lb2매출손익.Name = "lb2매출손익"
        Me.lb2매출손익.Size = New System.Drawing.Size(52, 16)
        Me.lb2매출손익.TabIndex = 0
        Me.lb2매출손익.Text = "(-세액)"
        'lb매출손익3
        Me.lb매출손익3.Location = New System.Drawing.Point(8, 172)
        Me.lb매출손익3.Name = "lb매출손익3"
        Me.lb매출손익3.Size = New System.Drawing.Size(68, 16)
        Me.lb매출손익3.TabIndex = 0
        Me.lb매출손익3.Text = "매출손익3:"
        'ed매출손익3
        Me.ed매출손익3.BackColor = System.Drawing.Color.Ivory
        Me.ed매출손익3.Location = New System.Drawing.Point(76, 168)
        Me.ed매출손익3.Name = "ed매출손익3"
        Me.ed매출손익3.ReadOnly = True
        Me.ed매출손익3.Size = New System.Drawing.Size(96, 21)
        Me.ed매출손익3.TabIndex = 26
        Me.ed매출손익3.TabStop = False
        Me.ed매출손익3.Text = "TextBox1"
        Me.ed매출손익3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lb2매출손익3
        Me.lb2매출손익3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb2매출손익3.ForeColor = System.Drawing.Color.DarkGreen
        Me.lb2매출손익3.Location = New System.Drawing.Point(172, 172)
        Me.lb2매출손익3.Name = "lb2매출손익3"
        Me.lb2매출손익3.Size = New System.Drawing.Size(64, 16)
        Me.lb2매출손익3.TabIndex = 0
        Me.lb2매출손익3.Text = "(카드적용)"
        'chk매입세금계산서수령여부
        Me.chk매입세금계산서수령여부.Location = New System.Drawing.Point(464, 144)
        Me.chk매입세금계산서수령여부.Name = "chk매입세금계산서수령여부"
        Me.chk매입세금계산서수령여부.Size = New System.Drawing.Size(148, 20)
        Me.chk매입세금계산서수령여부.TabIndex = 41
        Me.chk매입세금계산서수령여부.TabStop = False
        Me.chk매입세금계산서수령여부.Text = "매입 세금계산서 수령"
        'spread매입매출장
        Me.spread매입매출장.BackColor = System.Drawing.Color.Linen
        Me.spread매입매출장.ContextMenu = Me.ContextMenu1
        Me.spread매입매출장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread매입매출장.EditModeReplace = True
        Me.spread매입매출장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매입매출장.Location = New System.Drawing.Point(0, 80)
        Me.spread매입매출장.Name = "spread매입매출장"
        Me.spread매입매출장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매입매출장_Sheet1})
        Me.spread매입매출장.Size = New System.Drawing.Size(824, 239)
        Me.spread매입매출장.TabIndex = 50
        Me.spread매입매출장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        'ContextMenu1
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm행추가, Me.MenuItem3, Me.pm행삭제})
        'pm행추가
        Me.pm행추가.Index = 0
        Me.pm행추가.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        Me.pm행추가.Text = "행 추가"
        'MenuItem3
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        'pm행삭제
        Me.pm행삭제.Index = 2
        Me.pm행삭제.Shortcut = System.Windows.Forms.Shortcut.CtrlY
        Me.pm행삭제.Text = "행 삭제"
        'spread매입매출장_Sheet1
        Me.spread매입매출장_Sheet1.Reset()
        Me.spread매입매출장_Sheet1.ColumnCount = 22
        Me.spread매입매출장_Sheet1.RowCount = 1
        Me.spread매입매출장_Sheet1.AutoSortColumns = CType(resources.GetObject("spread매입매출장_Sheet1.AutoSortColumns"), FarPoint.Win.Spread.SheetView.SaveAutoSortColumns)
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 8).Text = "123"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).CellType = NumberCellType1
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 11).Text = "123,456,789"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).CellType = NumberCellType2
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 13).Text = "1,234,567,890"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).ParseFormatString = "n"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 14).Text = "123,456,789"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).CellType = NumberCellType3
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatInfo = CType(CultureInfo.NumberFormat.Clone, System.IFormatProvider)
        CType(Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).ParseFormatString = "E"
        Me.spread매입매출장_Sheet1.Cells.Get(0, 15).Text = "12,345,678,901"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "순서"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "분류명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품번"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "품명"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "규격"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "단위"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "현재고"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "(이전 매입단가)"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "수량"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "단가"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "손익금액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "공급가액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "세액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "합계금액"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "비고"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "매입가격세액포함여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "수정전매입단가"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "수정전매입단가세액포함여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 20).Text = "수정전품번"
        Me.spread매입매출장_Sheet1.ColumnHeader.Cells.Get(0, 21).Text = "수정여부"
        Me.spread매입매출장_Sheet1.ColumnHeader.Rows.Get(0).Height = 28.0!
        Me.spread매입매출장_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(0).Label = "순서"
        Me.spread매입매출장_Sheet1.Columns.Get(0).ShowSortIndicator = False
        Me.spread매입매출장_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(0).Width = 25.0!
        Me.spread매입매출장_Sheet1.Columns.Get(1).Label = "분류명"
        Me.spread매입매출장_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(1).Width = 78.0!
        Me.spread매입매출장_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread매입매출장_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(2).Width = 75.0!
        Me.spread매입매출장_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread매입매출장_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(3).Width = 71.0!
        Me.spread매입매출장_Sheet1.Columns.Get(4).Label = "품번"
        Me.spread매입매출장_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(4).Width = 104.0!
        Me.spread매입매출장_Sheet1.Columns.Get(5).AllowAutoSort = True
        Me.spread매입매출장_Sheet1.Columns.Get(5).Label = "품명"
        Me.spread매입매출장_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(5).Width = 224.0!
        Me.spread매입매출장_Sheet1.Columns.Get(6).AllowAutoSort = True
        Me.spread매입매출장_Sheet1.Columns.Get(6).Label = "규격"
        Me.spread매입매출장_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(6).Width = 101.0!
        Me.spread매입매출장_Sheet1.Columns.Get(7).Label = "단위"
        Me.spread매입매출장_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(7).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(8).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(8).Label = "현재고"
        Me.spread매입매출장_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(8).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(9).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(9).Label = "(이전 매입단가)"
        Me.spread매입매출장_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(9).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(10).Label = "수량"
        Me.spread매입매출장_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(10).Width = 50.0!
        Me.spread매입매출장_Sheet1.Columns.Get(11).Label = "단가"
        Me.spread매입매출장_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(11).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(12).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(12).Label = "손익금액"
        Me.spread매입매출장_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(12).Width = 70.0!
        Me.spread매입매출장_Sheet1.Columns.Get(13).Label = "공급가액"
        Me.spread매입매출장_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(13).Width = 90.0!
        Me.spread매입매출장_Sheet1.Columns.Get(14).Label = "세액"
        Me.spread매입매출장_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(14).Width = 79.0!
        Me.spread매입매출장_Sheet1.Columns.Get(15).Label = "합계금액"
        Me.spread매입매출장_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(15).Width = 99.0!
        Me.spread매입매출장_Sheet1.Columns.Get(16).Label = "비고"
        Me.spread매입매출장_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(16).Width = 117.0!
        Me.spread매입매출장_Sheet1.Columns.Get(17).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(17).Label = "매입가격세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(17).Width = 72.0!
        Me.spread매입매출장_Sheet1.Columns.Get(18).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(18).Label = "수정전매입단가"
        Me.spread매입매출장_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(18).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(19).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(19).Label = "수정전매입단가세액포함여부"
        Me.spread매입매출장_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(20).Label = "수정전품번"
        Me.spread매입매출장_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.Columns.Get(20).Width = 73.0!
        Me.spread매입매출장_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.spread매입매출장_Sheet1.Columns.Get(21).Label = "수정여부"
        Me.spread매입매출장_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매입매출장_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.Window
        Me.spread매입매출장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매입매출장_Sheet1.SheetName = "Sheet1"
        'Panel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lb품명)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 319)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(824, 24)
        Me.Panel1.TabIndex = 13
        'lb품명
        Me.lb품명.Location = New System.Drawing.Point(8, 4)
        Me.lb품명.Name = "lb품명"
        Me.lb품명.Size = New System.Drawing.Size(812, 16)
        Me.lb품명.TabIndex = 0
        'ToolbarsManager
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utbm1"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool51, ButtonTool50, ButtonTool53, ButtonTool54, ButtonTool58, ButtonTool59})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance17.Image = 7
        ButtonTool61.SharedProps.AppearancesLarge.Appearance = Appearance17
        Appearance2.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        ButtonTool61.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool61.SharedProps.Caption = "수정(Ent)"
        ButtonTool61.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        ButtonTool60.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool60.SharedProps.Caption = "조회(Spc)"
        ButtonTool60.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        ButtonTool62.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool62.SharedProps.Caption = "폐기(F4)"
        ButtonTool62.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        ButtonTool55.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool55.SharedProps.Caption = "수정전전표"
        ButtonTool55.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        ButtonTool124.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool124.SharedProps.Caption = "엑셀저장"
        ButtonTool124.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance7.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        ButtonTool125.SharedProps.AppearancesSmall.Appearance = Appearance7
        ButtonTool125.SharedProps.Caption = "명세서(F9)"
        ButtonTool125.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool125.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F9
        Appearance10.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        ButtonTool66.SharedProps.AppearancesSmall.Appearance = Appearance10
        ButtonTool66.SharedProps.Caption = "계산서(F10)"
        ButtonTool66.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool66.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool64.SharedProps.Caption = "일마감(F12)"
        ButtonTool64.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        ButtonTool65.SharedProps.AppearancesSmall.Appearance = Appearance11
        ButtonTool65.SharedProps.Caption = "닫기"
        ButtonTool65.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance18.Image = CType(resources.GetObject("Appearance18.Image"), Object)
        PopupMenuTool18.SharedProps.AppearancesSmall.Appearance = Appearance18
        PopupMenuTool18.SharedProps.Caption = "신규"
        PopupMenuTool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool45.InstanceProps.IsFirstInGroup = True
        ButtonTool19.InstanceProps.IsFirstInGroup = True
        ButtonTool21.InstanceProps.IsFirstInGroup = True
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22})
        Appearance19.ForeColor = System.Drawing.Color.Red
        ButtonTool1.SharedProps.AppearancesSmall.Appearance = Appearance19
        ButtonTool1.SharedProps.Caption = "입금전표"
        ButtonTool1.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Appearance20.ForeColor = System.Drawing.Color.Blue
        ButtonTool3.SharedProps.AppearancesSmall.Appearance = Appearance20
        ButtonTool3.SharedProps.Caption = "출금전표"
        ButtonTool3.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF6
        ButtonTool10.SharedProps.Caption = "매입전표"
        ButtonTool10.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF7
        ButtonTool8.SharedProps.Caption = "매출전표"
        ButtonTool8.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF8
        ButtonTool11.SharedProps.Caption = "대체전표"
        ButtonTool13.SharedProps.Caption = "AS입고"
        ButtonTool14.SharedProps.Caption = "AS출고"
        ButtonTool15.SharedProps.Caption = "AS교체"
        ButtonTool16.SharedProps.Caption = "AS선출고"
        ButtonTool17.SharedProps.Caption = "데모수탁"
        ButtonTool2.SharedProps.Caption = "데모위탁"
        ButtonTool4.SharedProps.Caption = "판매수탁"
        ButtonTool9.SharedProps.Caption = "판매위탁"
        ButtonTool34.SharedProps.Caption = "재고조정"
        Appearance21.Image = CType(resources.GetObject("Appearance21.Image"), Object)
        ButtonTool52.SharedProps.AppearancesSmall.Appearance = Appearance21
        ButtonTool52.SharedProps.Caption = "저장 후 명세서출력(CTRL+F12)"
        ButtonTool52.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool52.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlF12
        Appearance22.Image = CType(resources.GetObject("Appearance22.Image"), Object)
        ButtonTool56.SharedProps.AppearancesSmall.Appearance = Appearance22
        ButtonTool56.SharedProps.Caption = "저장 후 닫기(F12)"
        ButtonTool56.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool56.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F12
        Appearance23.Image = CType(resources.GetObject("Appearance23.Image"), Object)
        ButtonTool37.SharedProps.AppearancesSmall.Appearance = Appearance23
        ButtonTool37.SharedProps.Caption = "품목별거래내역"
        ButtonTool37.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool61, ButtonTool60, ButtonTool62, ButtonTool55, ButtonTool124, ButtonTool125, ButtonTool66, ButtonTool64, ButtonTool65, PopupMenuTool18, ButtonTool1, ButtonTool3, ButtonTool10, ButtonTool8, ButtonTool11, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool2, ButtonTool4, ButtonTool9, ButtonTool34, ButtonTool52, ButtonTool56, ButtonTool37})
        '_frm2100_Toolbars_Dock_Area_Top
        Me._frm2100_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2100_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2100_Toolbars_Dock_Area_Top.Name = "_frm2100_Toolbars_Dock_Area_Top"
        Me._frm2100_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(824, 27)
        Me._frm2100_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '_frm2100_Toolbars_Dock_Area_Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2100_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 539)
        Me._frm2100_Toolbars_Dock_Area_Bottom.Name = "_frm2100_Toolbars_Dock_Area_Bottom"
        Me._frm2100_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(824, 0)
        Me._frm2100_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '_frm2100_Toolbars_Dock_Area_Left
        Me._frm2100_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2100_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2100_Toolbars_Dock_Area_Left.Name = "_frm2100_Toolbars_Dock_Area_Left"
        Me._frm2100_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 512)
        Me._frm2100_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '_frm2100_Toolbars_Dock_Area_Right
        Me._frm2100_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm2100_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(215, Byte), Integer))
        Me._frm2100_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2100_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2100_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(824, 27)
        Me._frm2100_Toolbars_Dock_Area_Right.Name = "_frm2100_Toolbars_Dock_Area_Right"
        Me._frm2100_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 512)
        Me._frm2100_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        'ToolTip1
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 4000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        'chk툴팁표시
        Me.chk툴팁표시.Checked = True
        Me.chk툴팁표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk툴팁표시.ForeColor = System.Drawing.Color.Blue
        Me.chk툴팁표시.Location = New System.Drawing.Point(732, 4)
        Me.chk툴팁표시.Name = "chk툴팁표시"
        Me.chk툴팁표시.Size = New System.Drawing.Size(76, 20)
        Me.chk툴팁표시.TabIndex = 30
        Me.chk툴팁표시.Text = "툴팁표시"
        Me.ToolTip1.SetToolTip(Me.chk툴팁표시, "각 항목에 대한 툴팁(도움말) 표시 여부를 지정합니다.")
        'SalesPurchaseVoucherForm
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Linen
        Me.CancelButton = Me.btn취소
        Me.ClientSize = New System.Drawing.Size(824, 561)
        Me.Controls.Add(Me.spread매입매출장)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnl전표내용등록)
        Me.Controls.Add(Me.pnl전표기준내용등록)
        Me.Controls.Add(Me.chk툴팁표시)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2100_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2120"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "2120-매입/매출 전표 입력"
        Me.pnl전표기준내용등록.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl전표내용등록.ResumeLayout(False)
        CType(Me.spread매입매출장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매입매출장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
