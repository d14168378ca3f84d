Partial Class CustomerLedgerForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CustomerLedgerForm))
        Dim koreanCulture As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ko-KR", False)
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행내역")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표조회")
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("전표수정")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정전전표")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("계산서발행내역")
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.chk품목포함 = New System.Windows.Forms.CheckBox
        Me.ucb전표종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.chk고급조건 = New System.Windows.Forms.CheckBox
        Me.chk제조사포함 = New System.Windows.Forms.CheckBox
        Me.chk기본여신한도일수 = New System.Windows.Forms.CheckBox
        Me.ed기본여신한도일수 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chk잔액분리인쇄 = New System.Windows.Forms.CheckBox
        Me.chk외상매입 = New System.Windows.Forms.CheckBox
        Me.chk외상매출 = New System.Windows.Forms.CheckBox
        Me.chk카드외상매출 = New System.Windows.Forms.CheckBox
        Me.chk합계금액 = New System.Windows.Forms.CheckBox
        Me.chk누계인쇄 = New System.Windows.Forms.CheckBox
        Me.chk비고포함 = New System.Windows.Forms.CheckBox
        Me.chk총액인쇄 = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb거래건수 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnl잔액확인 = New System.Windows.Forms.Panel
        Me.lb잔액기준일자 = New System.Windows.Forms.Label
        Me.chk잔액확인여부 = New System.Windows.Forms.CheckBox
        Me.ed적요 = New System.Windows.Forms.TextBox
        Me.lb외상매출잔액 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lb외상매입잔액 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb외상잔액 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lb카드외상매출잔액 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lb여신한도액 = New System.Windows.Forms.Label
        Me.lb여신일수 = New System.Windows.Forms.Label
        Me.lb매출합계금액 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lb매입합계금액 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lb입금합계금액 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lb출금합계금액 = New System.Windows.Forms.Label
        Me.lb수금예정액 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm전표조회 = New System.Windows.Forms.MenuItem
        Me.pm전표수정 = New System.Windows.Forms.MenuItem
        Me.spread거래처원장 = New FarPoint.Win.Spread.FpSpread
        Me.spread거래처원장_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl고급조건 = New System.Windows.Forms.Panel
        Me.chk일계표시 = New System.Windows.Forms.CheckBox
        Me.chk월계표시 = New System.Windows.Forms.CheckBox
        Me.chk카드매출입금표시 = New System.Windows.Forms.CheckBox
        Me.llb거래처정보 = New System.Windows.Forms.LinkLabel
        Me.llb계정별원장 = New System.Windows.Forms.LinkLabel
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnl잔액확인.SuspendLayout()
        CType(Me.spread거래처원장, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처원장_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급조건.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.llb거래처정보)
        Me.pnl검색조건.Controls.Add(Me.chk품목포함)
        Me.pnl검색조건.Controls.Add(Me.ucb전표종류)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.Label9)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label10)
        Me.pnl검색조건.Controls.Add(Me.Label11)
        Me.pnl검색조건.Controls.Add(Me.Label4)
        Me.pnl검색조건.Controls.Add(Me.ed거래처명)
        Me.pnl검색조건.Controls.Add(Me.chk고급조건)
        Me.pnl검색조건.Controls.Add(Me.chk제조사포함)
        Me.pnl검색조건.Controls.Add(Me.chk기본여신한도일수)
        Me.pnl검색조건.Controls.Add(Me.ed기본여신한도일수)
        Me.pnl검색조건.Controls.Add(Me.Label7)
        Me.pnl검색조건.Controls.Add(Me.llb계정별원장)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1012, 61)
        Me.pnl검색조건.TabIndex = 1
        '
        'chk품목포함
        '
        Me.chk품목포함.Checked = True
        Me.chk품목포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk품목포함.Location = New System.Drawing.Point(572, 8)
        Me.chk품목포함.Name = "chk품목포함"
        Me.chk품목포함.Size = New System.Drawing.Size(76, 20)
        Me.chk품목포함.TabIndex = 15
        Me.chk품목포함.Text = "품목포함"
        '
        'ucb전표종류
        '
        Me.ucb전표종류.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.ucb전표종류.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem2.Appearance = Appearance1
        ValueListItem2.DataValue = "3"
        ValueListItem2.DisplayText = "매입"
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem3.Appearance = Appearance2
        ValueListItem3.DataValue = "4"
        ValueListItem3.DisplayText = "매출"
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance3.ForeColor = System.Drawing.Color.Red
        Dim ValueListItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem4.Appearance = Appearance3
        ValueListItem4.DataValue = "1"
        ValueListItem4.DisplayText = "입금"
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance4.ForeColor = System.Drawing.Color.Blue
        Dim ValueListItem5 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem5.Appearance = Appearance4
        ValueListItem5.DataValue = "2"
        ValueListItem5.DisplayText = "출금"
        Dim ValueListItem6 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem6.DataValue = "5"
        ValueListItem6.DisplayText = "대체"
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance5.BackColor = System.Drawing.Color.Orange
        Dim ValueListItem7 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem7.Appearance = Appearance5
        ValueListItem7.DataValue = "99"
        ValueListItem7.DisplayText = "재고조정"
        Dim ValueListItem8 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem8.DataValue = "6"
        ValueListItem8.DisplayText = "AS입고"
        Dim ValueListItem9 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem9.DataValue = "7"
        ValueListItem9.DisplayText = "AS출고"
        Dim ValueListItem10 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem10.DataValue = "8"
        ValueListItem10.DisplayText = "AS교체"
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Dim ValueListItem11 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem11.Appearance = Appearance6
        ValueListItem11.DataValue = "9"
        ValueListItem11.DisplayText = "AS선출고"
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance7.BackColor = System.Drawing.Color.MediumAquamarine
        Dim ValueListItem12 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem12.Appearance = Appearance7
        ValueListItem12.DataValue = "A"
        ValueListItem12.DisplayText = "데모수탁"
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance8.BackColor = System.Drawing.Color.MediumAquamarine
        Dim ValueListItem13 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem13.Appearance = Appearance8
        ValueListItem13.DataValue = "C"
        ValueListItem13.DisplayText = "판매수탁"
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance9.BackColor = System.Drawing.Color.Plum
        Dim ValueListItem14 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem14.Appearance = Appearance9
        ValueListItem14.DataValue = "B"
        ValueListItem14.DisplayText = "데모위탁"
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance10.BackColor = System.Drawing.Color.Plum
        Dim ValueListItem15 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        ValueListItem15.Appearance = Appearance10
        ValueListItem15.DataValue = "D"
        ValueListItem15.DisplayText = "판매위탁"
        Me.ucb전표종류.Items.Add(ValueListItem1)
        Me.ucb전표종류.Items.Add(ValueListItem2)
        Me.ucb전표종류.Items.Add(ValueListItem3)
        Me.ucb전표종류.Items.Add(ValueListItem4)
        Me.ucb전표종류.Items.Add(ValueListItem5)
        Me.ucb전표종류.Items.Add(ValueListItem6)
        Me.ucb전표종류.Items.Add(ValueListItem7)
        Me.ucb전표종류.Items.Add(ValueListItem8)
        Me.ucb전표종류.Items.Add(ValueListItem9)
        Me.ucb전표종류.Items.Add(ValueListItem10)
        Me.ucb전표종류.Items.Add(ValueListItem11)
        Me.ucb전표종류.Items.Add(ValueListItem12)
        Me.ucb전표종류.Items.Add(ValueListItem13)
        Me.ucb전표종류.Items.Add(ValueListItem14)
        Me.ucb전표종류.Items.Add(ValueListItem15)
        Me.ucb전표종류.Location = New System.Drawing.Point(452, 8)
        Me.ucb전표종류.MaxDropDownItems = 24
        Me.ucb전표종류.Name = "ucb전표종류"
        Me.ucb전표종류.Size = New System.Drawing.Size(116, 21)
        Me.ucb전표종류.TabIndex = 5
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn검색.Location = New System.Drawing.Point(568, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(76, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(452, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(116, 21)
        Me.ed검색어.TabIndex = 6
        Me.ed검색어.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(296, 8)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(92, 21)
        Me.dt시작일자.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dt시작일자, "검색할 기간의 시작일자입니다.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(236, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "대상기간:"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(296, 32)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(92, 21)
        Me.dt종료일자.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dt종료일자, "검색할 기간의 종료일자입니다.")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(284, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "~"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(392, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "검색어:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(392, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "전표종류:"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(88, 8)
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(140, 21)
        Me.ed거래처명.TabIndex = 2
        Me.ed거래처명.Text = "TextBox1"
        Me.ToolTip1.SetToolTip(Me.ed거래처명, "찾으려면 거래처와 관련된 단어를 입력한 후 엔터키를 누르고 거래처를 선택하십시오.")
        '
        'chk고급조건
        '
        Me.chk고급조건.ForeColor = System.Drawing.Color.Blue
        Me.chk고급조건.Location = New System.Drawing.Point(652, 36)
        Me.chk고급조건.Name = "chk고급조건"
        Me.chk고급조건.Size = New System.Drawing.Size(52, 20)
        Me.chk고급조건.TabIndex = 15
        Me.chk고급조건.Text = "고급"
        '
        'chk제조사포함
        '
        Me.chk제조사포함.Checked = True
        Me.chk제조사포함.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk제조사포함.Location = New System.Drawing.Point(652, 8)
        Me.chk제조사포함.Name = "chk제조사포함"
        Me.chk제조사포함.Size = New System.Drawing.Size(88, 20)
        Me.chk제조사포함.TabIndex = 15
        Me.chk제조사포함.Text = "제조사포함"
        '
        'chk기본여신한도일수
        '
        Me.chk기본여신한도일수.Location = New System.Drawing.Point(716, 36)
        Me.chk기본여신한도일수.Name = "chk기본여신한도일수"
        Me.chk기본여신한도일수.Size = New System.Drawing.Size(132, 20)
        Me.chk기본여신한도일수.TabIndex = 15
        Me.chk기본여신한도일수.Text = "기본 여신한도일수"
        '
        'ed기본여신한도일수
        '
        Me.ed기본여신한도일수.Location = New System.Drawing.Point(848, 36)
        Me.ed기본여신한도일수.Name = "ed기본여신한도일수"
        Me.ed기본여신한도일수.Size = New System.Drawing.Size(36, 21)
        Me.ed기본여신한도일수.TabIndex = 6
        Me.ed기본여신한도일수.Text = "7"
        Me.ed기본여신한도일수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed기본여신한도일수, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오.")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(884, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "일"
        '
        'chk잔액분리인쇄
        '
        Me.chk잔액분리인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk잔액분리인쇄.Location = New System.Drawing.Point(868, 4)
        Me.chk잔액분리인쇄.Name = "chk잔액분리인쇄"
        Me.chk잔액분리인쇄.Size = New System.Drawing.Size(100, 20)
        Me.chk잔액분리인쇄.TabIndex = 32
        Me.chk잔액분리인쇄.Text = "잔액분리인쇄"
        '
        'chk외상매입
        '
        Me.chk외상매입.ForeColor = System.Drawing.Color.Green
        Me.chk외상매입.Location = New System.Drawing.Point(312, 4)
        Me.chk외상매입.Name = "chk외상매입"
        Me.chk외상매입.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매입.TabIndex = 14
        Me.chk외상매입.TabStop = False
        Me.chk외상매입.Text = "매입세부"
        '
        'chk외상매출
        '
        Me.chk외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk외상매출.Location = New System.Drawing.Point(136, 4)
        Me.chk외상매출.Name = "chk외상매출"
        Me.chk외상매출.Size = New System.Drawing.Size(76, 20)
        Me.chk외상매출.TabIndex = 12
        Me.chk외상매출.TabStop = False
        Me.chk외상매출.Text = "매출세부"
        '
        'chk카드외상매출
        '
        Me.chk카드외상매출.ForeColor = System.Drawing.Color.Green
        Me.chk카드외상매출.Location = New System.Drawing.Point(212, 4)
        Me.chk카드외상매출.Name = "chk카드외상매출"
        Me.chk카드외상매출.Size = New System.Drawing.Size(100, 20)
        Me.chk카드외상매출.TabIndex = 13
        Me.chk카드외상매출.TabStop = False
        Me.chk카드외상매출.Text = "카드외상매출"
        '
        'chk합계금액
        '
        Me.chk합계금액.ForeColor = System.Drawing.Color.Green
        Me.chk합계금액.Location = New System.Drawing.Point(84, 4)
        Me.chk합계금액.Name = "chk합계금액"
        Me.chk합계금액.Size = New System.Drawing.Size(52, 20)
        Me.chk합계금액.TabIndex = 11
        Me.chk합계금액.TabStop = False
        Me.chk합계금액.Text = "금액"
        '
        'chk누계인쇄
        '
        Me.chk누계인쇄.Checked = True
        Me.chk누계인쇄.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk누계인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk누계인쇄.Location = New System.Drawing.Point(692, 4)
        Me.chk누계인쇄.Name = "chk누계인쇄"
        Me.chk누계인쇄.Size = New System.Drawing.Size(76, 20)
        Me.chk누계인쇄.TabIndex = 30
        Me.chk누계인쇄.Text = "누계인쇄"
        '
        'chk비고포함
        '
        Me.chk비고포함.ForeColor = System.Drawing.Color.Green
        Me.chk비고포함.Location = New System.Drawing.Point(8, 4)
        Me.chk비고포함.Name = "chk비고포함"
        Me.chk비고포함.Size = New System.Drawing.Size(76, 20)
        Me.chk비고포함.TabIndex = 10
        Me.chk비고포함.TabStop = False
        Me.chk비고포함.Text = "비고포함"
        '
        'chk총액인쇄
        '
        Me.chk총액인쇄.Checked = True
        Me.chk총액인쇄.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk총액인쇄.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chk총액인쇄.Location = New System.Drawing.Point(768, 4)
        Me.chk총액인쇄.Name = "chk총액인쇄"
        Me.chk총액인쇄.Size = New System.Drawing.Size(100, 20)
        Me.chk총액인쇄.TabIndex = 31
        Me.chk총액인쇄.Text = "매출총계인쇄"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "거래 건수:"
        '
        'lb거래건수
        '
        Me.lb거래건수.Location = New System.Drawing.Point(140, 28)
        Me.lb거래건수.Name = "lb거래건수"
        Me.lb거래건수.Size = New System.Drawing.Size(56, 16)
        Me.lb거래건수.TabIndex = 7
        Me.lb거래건수.Text = "123,456"
        Me.lb거래건수.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 601)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(1012, 22)
        Me.StatusBar1.TabIndex = 17
        Me.StatusBar1.Text = "StatusBar1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pnl잔액확인)
        Me.Panel2.Controls.Add(Me.ed적요)
        Me.Panel2.Controls.Add(Me.lb외상매출잔액)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.lb외상매입잔액)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lb외상잔액)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.lb카드외상매출잔액)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.lb거래건수)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.lb여신한도액)
        Me.Panel2.Controls.Add(Me.lb여신일수)
        Me.Panel2.Controls.Add(Me.lb매출합계금액)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.lb매입합계금액)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.lb입금합계금액)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.lb출금합계금액)
        Me.Panel2.Controls.Add(Me.lb수금예정액)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 521)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1012, 80)
        Me.Panel2.TabIndex = 4
        '
        'pnl잔액확인
        '
        Me.pnl잔액확인.BackColor = System.Drawing.Color.DarkGray
        Me.pnl잔액확인.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl잔액확인.Controls.Add(Me.lb잔액기준일자)
        Me.pnl잔액확인.Controls.Add(Me.chk잔액확인여부)
        Me.pnl잔액확인.Location = New System.Drawing.Point(860, 24)
        Me.pnl잔액확인.Name = "pnl잔액확인"
        Me.pnl잔액확인.Size = New System.Drawing.Size(112, 52)
        Me.pnl잔액확인.TabIndex = 9
        Me.pnl잔액확인.Visible = False
        '
        'lb잔액기준일자
        '
        Me.lb잔액기준일자.Font = New System.Drawing.Font("굴림체", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lb잔액기준일자.ForeColor = System.Drawing.Color.White
        Me.lb잔액기준일자.Location = New System.Drawing.Point(8, 4)
        Me.lb잔액기준일자.Name = "lb잔액기준일자"
        Me.lb잔액기준일자.Size = New System.Drawing.Size(96, 16)
        Me.lb잔액기준일자.TabIndex = 7
        Me.lb잔액기준일자.Text = "2008-11-24"
        '
        'chk잔액확인여부
        '
        Me.chk잔액확인여부.Font = New System.Drawing.Font("굴림체", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chk잔액확인여부.ForeColor = System.Drawing.Color.White
        Me.chk잔액확인여부.Location = New System.Drawing.Point(8, 24)
        Me.chk잔액확인여부.Name = "chk잔액확인여부"
        Me.chk잔액확인여부.Size = New System.Drawing.Size(96, 24)
        Me.chk잔액확인여부.TabIndex = 8
        Me.chk잔액확인여부.Text = "잔액확인"
        Me.ToolTip1.SetToolTip(Me.chk잔액확인여부, "거래처의 외상잔액 확인 여부를 지정합니다.")
        '
        'ed적요
        '
        Me.ed적요.Dock = System.Windows.Forms.DockStyle.Top
        Me.ed적요.Location = New System.Drawing.Point(0, 0)
        Me.ed적요.Name = "ed적요"
        Me.ed적요.ReadOnly = True
        Me.ed적요.Size = New System.Drawing.Size(1012, 21)
        Me.ed적요.TabIndex = 3
        Me.ed적요.TabStop = False
        Me.ed적요.Text = "TextBox1"
        '
        'lb외상매출잔액
        '
        Me.lb외상매출잔액.Location = New System.Drawing.Point(532, 28)
        Me.lb외상매출잔액.Name = "lb외상매출잔액"
        Me.lb외상매출잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb외상매출잔액.TabIndex = 7
        Me.lb외상매출잔액.Text = "-12,345,678,901"
        Me.lb외상매출잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(408, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "외상매출잔액:"
        '
        'lb외상매입잔액
        '
        Me.lb외상매입잔액.Location = New System.Drawing.Point(532, 44)
        Me.lb외상매입잔액.Name = "lb외상매입잔액"
        Me.lb외상매입잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb외상매입잔액.TabIndex = 7
        Me.lb외상매입잔액.Text = "-12,345,678,901"
        Me.lb외상매입잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(408, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "외상매입잔액:"
        '
        'lb외상잔액
        '
        Me.lb외상잔액.Location = New System.Drawing.Point(536, 60)
        Me.lb외상잔액.Name = "lb외상잔액"
        Me.lb외상잔액.Size = New System.Drawing.Size(100, 16)
        Me.lb외상잔액.TabIndex = 7
        Me.lb외상잔액.Text = "-12,345,678,901"
        Me.lb외상잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(408, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "외상잔액(매출-매입):"
        '
        'lb카드외상매출잔액
        '
        Me.lb카드외상매출잔액.Location = New System.Drawing.Point(296, 60)
        Me.lb카드외상매출잔액.Name = "lb카드외상매출잔액"
        Me.lb카드외상매출잔액.Size = New System.Drawing.Size(104, 16)
        Me.lb카드외상매출잔액.TabIndex = 7
        Me.lb카드외상매출잔액.Text = "-12,345,678,901"
        Me.lb카드외상매출잔액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(204, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "카드매출잔액:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(644, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "여신한도액:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(644, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "여신한도일수:"
        '
        'lb여신한도액
        '
        Me.lb여신한도액.Location = New System.Drawing.Point(748, 44)
        Me.lb여신한도액.Name = "lb여신한도액"
        Me.lb여신한도액.Size = New System.Drawing.Size(100, 16)
        Me.lb여신한도액.TabIndex = 7
        Me.lb여신한도액.Text = "-12,345,678,901"
        Me.lb여신한도액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb여신일수
        '
        Me.lb여신일수.Location = New System.Drawing.Point(788, 28)
        Me.lb여신일수.Name = "lb여신일수"
        Me.lb여신일수.Size = New System.Drawing.Size(60, 16)
        Me.lb여신일수.TabIndex = 7
        Me.lb여신일수.Text = "123"
        Me.lb여신일수.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb매출합계금액
        '
        Me.lb매출합계금액.Location = New System.Drawing.Point(96, 44)
        Me.lb매출합계금액.Name = "lb매출합계금액"
        Me.lb매출합계금액.Size = New System.Drawing.Size(100, 16)
        Me.lb매출합계금액.TabIndex = 7
        Me.lb매출합계금액.Text = "-12,345,678,901"
        Me.lb매출합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "매출합계금액:"
        '
        'lb매입합계금액
        '
        Me.lb매입합계금액.Location = New System.Drawing.Point(96, 60)
        Me.lb매입합계금액.Name = "lb매입합계금액"
        Me.lb매입합계금액.Size = New System.Drawing.Size(100, 16)
        Me.lb매입합계금액.TabIndex = 7
        Me.lb매입합계금액.Text = "-12,345,678,901"
        Me.lb매입합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "매입합계금액:"
        '
        'lb입금합계금액
        '
        Me.lb입금합계금액.ForeColor = System.Drawing.Color.Red
        Me.lb입금합계금액.Location = New System.Drawing.Point(296, 28)
        Me.lb입금합계금액.Name = "lb입금합계금액"
        Me.lb입금합계금액.Size = New System.Drawing.Size(104, 16)
        Me.lb입금합계금액.TabIndex = 7
        Me.lb입금합계금액.Text = "-12,345,678,901"
        Me.lb입금합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(204, 28)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "입금합계금액:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(204, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "출금합계금액:"
        '
        'lb출금합계금액
        '
        Me.lb출금합계금액.ForeColor = System.Drawing.Color.Blue
        Me.lb출금합계금액.Location = New System.Drawing.Point(296, 44)
        Me.lb출금합계금액.Name = "lb출금합계금액"
        Me.lb출금합계금액.Size = New System.Drawing.Size(104, 16)
        Me.lb출금합계금액.TabIndex = 7
        Me.lb출금합계금액.Text = "-12,345,678,901"
        Me.lb출금합계금액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lb수금예정액
        '
        Me.lb수금예정액.Location = New System.Drawing.Point(748, 60)
        Me.lb수금예정액.Name = "lb수금예정액"
        Me.lb수금예정액.Size = New System.Drawing.Size(100, 16)
        Me.lb수금예정액.TabIndex = 7
        Me.lb수금예정액.Text = "-12,345,678,901"
        Me.lb수금예정액.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Red
        Me.Label23.Location = New System.Drawing.Point(644, 60)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(104, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "수금/지급예정액:"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm전표조회, Me.pm전표수정})
        '
        'pm전표조회
        '
        Me.pm전표조회.Index = 0
        Me.pm전표조회.Text = "전표 조회"
        '
        'pm전표수정
        '
        Me.pm전표수정.Index = 1
        Me.pm전표수정.Text = "전표 수정"
        '
        'spread거래처원장
        '
        Me.spread거래처원장.ContextMenu = Me.ContextMenu1
        Me.spread거래처원장.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처원장.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread거래처원장.Location = New System.Drawing.Point(0, 120)
        Me.spread거래처원장.Name = "spread거래처원장"
        Me.spread거래처원장.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처원장_Sheet1})
        Me.spread거래처원장.Size = New System.Drawing.Size(1012, 401)
        Me.spread거래처원장.TabIndex = 3
        Me.spread거래처원장.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread거래처원장_Sheet1
        '
        Me.spread거래처원장_Sheet1.Reset()
        Me.spread거래처원장_Sheet1.ColumnCount = 26
        Me.spread거래처원장_Sheet1.RowCount = 1
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo = CType(koreanCulture.DateTimeFormat.Clone, System.Globalization.DateTimeFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).FullDateTimePattern = "dddd, dd MMMM yyyy tt h:mm:ss"
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).LongDatePattern = "dddd, dd MMMM yyyy"
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).MonthDayPattern = "MMMM dd"
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).ShortDatePattern = "MM/dd/yyyy"
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatInfo, System.Globalization.DateTimeFormatInfo).YearMonthPattern = "yyyy MMMM"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).ParseFormatString = "yyyy-MM-dd"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 0).Text = "2004-12-31"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 6).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 6).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 6).Text = "123,456,789"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 8).ParseFormatString = "G"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 8).Text = "현"
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 9).CellType = NumberCellType1
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 9).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 9).ParseFormatString = "E"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 9).Text = "12,345,678,901"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 12).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 12).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 12).Text = "123,456,789"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 13).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 13).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 13).Text = "123,456,789"
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 14).CellType = NumberCellType2
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 14).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 14).ParseFormatString = "E"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 14).Text = "12,345,678,901"
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 15).CellType = NumberCellType3
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 15).Text = "123,456,789"
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).CellType = NumberCellType4
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 16).Text = "123,456,789"
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 17).CellType = NumberCellType5
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 17).Text = "12,345,678,901"
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 18).CellType = NumberCellType6
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 18).Text = "123,456,789"
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).CellType = NumberCellType7
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).ParseFormatInfo = CType(koreanCulture.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        CType(Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberGroupSizes = New Integer() {0}
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).ParseFormatString = "n"
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 19).Text = "123,456,789"
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 20).CellType = NumberCellType8
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 20).Text = "12,345,678,901"
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 21).CellType = NumberCellType9
        Me.spread거래처원장_Sheet1.Cells.[Get](0, 21).Text = "12,345,678,901"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 0).Text = "거래일자"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 1).Text = "전표번호"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 2).Text = "수정전"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 3).Text = "종류"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 4).Text = "적요 (비고)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 5).Text = "수량"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 6).Text = "단가"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 7).Text = "합계금액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 8).Text = "결제방법"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 9).Text = "거래금액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 10).Text = "외상매출금/(지급액)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 11).Text = "외상매입금/(수금액)"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 12).Text = "외상매출금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 13).Text = "외상매출금입금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 14).Text = "외상매출금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 15).Text = "카드외상매출금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 16).Text = "카드외상매출금입금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 17).Text = "카드외상매출금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 18).Text = "외상매입금출금"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 19).Text = "외상매입금발생"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 20).Text = "외상매입금잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 21).Text = "외상잔액"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 22).Text = "이전거래일자"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 23).Text = "이전전표종류"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 24).Text = "ID"
        Me.spread거래처원장_Sheet1.ColumnHeader.Cells.[Get](0, 25).Text = "행구분"
        Me.spread거래처원장_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        Me.spread거래처원장_Sheet1.Columns.Get(0).Label = "거래일자"
        Me.spread거래처원장_Sheet1.Columns.Get(0).Width = 71.0!
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Me.spread거래처원장_Sheet1.Columns.Get(1).CellType = NumberCellType11
        Me.spread거래처원장_Sheet1.Columns.Get(1).Label = "전표번호"
        Me.spread거래처원장_Sheet1.Columns.Get(1).Width = 37.0!
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Me.spread거래처원장_Sheet1.Columns.Get(2).CellType = NumberCellType12
        Me.spread거래처원장_Sheet1.Columns.Get(2).Label = "수정전"
        Me.spread거래처원장_Sheet1.Columns.Get(2).Width = 35.0!
        Me.spread거래처원장_Sheet1.Columns.Get(3).Label = "종류"
        Me.spread거래처원장_Sheet1.Columns.Get(3).Width = 47.0!
        Me.spread거래처원장_Sheet1.Columns.Get(4).Label = "적요 (비고)"
        Me.spread거래처원장_Sheet1.Columns.Get(4).Width = 224.0!
        Me.spread거래처원장_Sheet1.Columns.Get(6).Label = "단가"
        Me.spread거래처원장_Sheet1.Columns.Get(6).Width = 71.0!
        Me.spread거래처원장_Sheet1.Columns.Get(7).Label = "합계금액"
        Me.spread거래처원장_Sheet1.Columns.Get(7).Width = 80.0!
        Me.spread거래처원장_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread거래처원장_Sheet1.Columns.Get(8).Label = "결제방법"
        Me.spread거래처원장_Sheet1.Columns.Get(8).Width = 34.0!
        Me.spread거래처원장_Sheet1.Columns.Get(9).Label = "거래금액"
        Me.spread거래처원장_Sheet1.Columns.Get(9).Width = 92.0!
        Me.spread거래처원장_Sheet1.Columns.Get(10).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(10).Label = "외상매출금/(지급액)"
        Me.spread거래처원장_Sheet1.Columns.Get(10).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(11).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(11).Label = "외상매입금/(수금액)"
        Me.spread거래처원장_Sheet1.Columns.Get(11).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(12).Label = "외상매출금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(12).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(13).Label = "외상매출금입금"
        Me.spread거래처원장_Sheet1.Columns.Get(13).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(14).Label = "외상매출금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(14).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(15).Label = "카드외상매출금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(15).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(16).Label = "카드외상매출금입금"
        Me.spread거래처원장_Sheet1.Columns.Get(16).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(17).Label = "카드외상매출금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(17).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(18).Label = "외상매입금출금"
        Me.spread거래처원장_Sheet1.Columns.Get(18).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(19).Label = "외상매입금발생"
        Me.spread거래처원장_Sheet1.Columns.Get(19).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(20).Label = "외상매입금잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(20).Width = 78.0!
        Me.spread거래처원장_Sheet1.Columns.Get(21).BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.spread거래처원장_Sheet1.Columns.Get(21).Label = "외상잔액"
        Me.spread거래처원장_Sheet1.Columns.Get(21).Width = 95.0!
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.MaximumValue = 999999999999.99
        NumberCellType10.MinimumValue = -999999999999.99
        Me.spread거래처원장_Sheet1.Columns.Get(24).CellType = NumberCellType10
        Me.spread거래처원장_Sheet1.Columns.Get(24).Label = "ID"
        Me.spread거래처원장_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처원장_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처원장_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Appearance11.Image = 7
        Me.ToolbarsManager.Appearance = Appearance11
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        ButtonTool3.InstanceProps.IsFirstInGroup = True
        ButtonTool4.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5, ButtonTool6, ButtonTool7, ButtonTool8})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance12.Image = resources.GetObject("Appearance12.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance12
        ButtonTool9.SharedProps.Caption = "전표조회(SPC)"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool9.SharedProps.ToolTipText = "선택한 자료의 전표를 조회합니다."
        ButtonTool10.SharedProps.Caption = "전표수정(Ent)"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool10.SharedProps.ToolTipText = "선택한 자료의 전표를 수정합니다."
        Appearance13.Image = resources.GetObject("Appearance13.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance13
        ButtonTool11.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool11.SharedProps.ToolTipText = "검색된 자료를 엑셀파일로 저장합니다."
        Appearance14.Image = resources.GetObject("Appearance14.Image")
        ButtonTool12.SharedProps.AppearancesSmall.Appearance = Appearance14
        ButtonTool12.SharedProps.Caption = "인쇄(F9)"
        ButtonTool12.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool12.SharedProps.ToolTipText = "검색된 자료를 인쇄합니다."
        Appearance15.Image = resources.GetObject("Appearance15.Image")
        ButtonTool13.SharedProps.AppearancesSmall.Appearance = Appearance15
        ButtonTool13.SharedProps.Caption = "닫기"
        ButtonTool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool13.SharedProps.ToolTipText = "이 화면을 닫습니다."
        Appearance16.Image = resources.GetObject("Appearance16.Image")
        ButtonTool14.SharedProps.AppearancesSmall.Appearance = Appearance16
        ButtonTool14.SharedProps.Caption = "미리보기"
        ButtonTool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool14.SharedProps.ToolTipText = "미리보기 실행"
        Appearance17.Image = resources.GetObject("Appearance17.Image")
        ButtonTool15.SharedProps.AppearancesSmall.Appearance = Appearance17
        ButtonTool15.SharedProps.Caption = "수정전전표조회"
        ButtonTool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool15.SharedProps.ToolTipText = "선택한 전표의 수정하기 전의 전표를 조회합니다."
        ButtonTool16.SharedProps.Caption = "계산서발행내역(F10)"
        ButtonTool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonTool16.SharedProps.Shortcut = System.Windows.Forms.Shortcut.F10
        ButtonTool16.SharedProps.ToolTipText = "[세금계산서 발행 내역] 으로 이동합니다."
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1012, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 601)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1012, 0)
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
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 574)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1012, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 574)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'PrintDialog1
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(132, 132)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'pnl고급조건
        '
        Me.pnl고급조건.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급조건.Controls.Add(Me.chk비고포함)
        Me.pnl고급조건.Controls.Add(Me.chk외상매입)
        Me.pnl고급조건.Controls.Add(Me.chk외상매출)
        Me.pnl고급조건.Controls.Add(Me.chk카드외상매출)
        Me.pnl고급조건.Controls.Add(Me.chk합계금액)
        Me.pnl고급조건.Controls.Add(Me.chk누계인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk잔액분리인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk총액인쇄)
        Me.pnl고급조건.Controls.Add(Me.chk일계표시)
        Me.pnl고급조건.Controls.Add(Me.chk월계표시)
        Me.pnl고급조건.Controls.Add(Me.chk카드매출입금표시)
        Me.pnl고급조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급조건.Location = New System.Drawing.Point(0, 88)
        Me.pnl고급조건.Name = "pnl고급조건"
        Me.pnl고급조건.Size = New System.Drawing.Size(1012, 32)
        Me.pnl고급조건.TabIndex = 2
        '
        'chk일계표시
        '
        Me.chk일계표시.Checked = True
        Me.chk일계표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk일계표시.ForeColor = System.Drawing.Color.Blue
        Me.chk일계표시.Location = New System.Drawing.Point(524, 4)
        Me.chk일계표시.Name = "chk일계표시"
        Me.chk일계표시.Size = New System.Drawing.Size(76, 20)
        Me.chk일계표시.TabIndex = 21
        Me.chk일계표시.Text = "일계표시"
        '
        'chk월계표시
        '
        Me.chk월계표시.Checked = True
        Me.chk월계표시.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk월계표시.ForeColor = System.Drawing.Color.Blue
        Me.chk월계표시.Location = New System.Drawing.Point(600, 4)
        Me.chk월계표시.Name = "chk월계표시"
        Me.chk월계표시.Size = New System.Drawing.Size(76, 20)
        Me.chk월계표시.TabIndex = 22
        Me.chk월계표시.Text = "월계표시"
        '
        'chk카드매출입금표시
        '
        Me.chk카드매출입금표시.ForeColor = System.Drawing.Color.Blue
        Me.chk카드매출입금표시.Location = New System.Drawing.Point(400, 4)
        Me.chk카드매출입금표시.Name = "chk카드매출입금표시"
        Me.chk카드매출입금표시.Size = New System.Drawing.Size(124, 20)
        Me.chk카드매출입금표시.TabIndex = 20
        Me.chk카드매출입금표시.Text = "카드매출입금표시"
        '
        'llb거래처정보
        '
        Me.llb거래처정보.Location = New System.Drawing.Point(20, 12)
        Me.llb거래처정보.Name = "llb거래처정보"
        Me.llb거래처정보.Size = New System.Drawing.Size(60, 16)
        Me.llb거래처정보.TabIndex = 28
        Me.llb거래처정보.TabStop = True
        Me.llb거래처정보.Text = "거래처명"
        '
        'llb계정별원장
        '
        Me.llb계정별원장.Location = New System.Drawing.Point(20, 36)
        Me.llb계정별원장.Name = "llb계정별원장"
        Me.llb계정별원장.Size = New System.Drawing.Size(68, 16)
        Me.llb계정별원장.TabIndex = 28
        Me.llb계정별원장.TabStop = True
        Me.llb계정별원장.Text = "계정별원장"
        '
        'CustomerLedgerForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1012, 623)
        Me.Controls.Add(Me.spread거래처원장)
        Me.Controls.Add(Me.pnl고급조건)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5310"
        Me.Text = ScreenId
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ucb전표종류, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.pnl잔액확인.ResumeLayout(False)
        CType(Me.spread거래처원장, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처원장_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급조건.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
