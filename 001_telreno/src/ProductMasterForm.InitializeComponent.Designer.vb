Partial Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ProductMasterForm))
        Dim Appearance1 As Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Dim Tool1 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool2 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool3 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool4 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool5 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool6 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool7 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool8 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool9 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool10 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool11 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool12 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool13 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool14 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool15 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool16 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool17 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool18 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool19 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool20 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool21 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool22 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool23 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool24 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool25 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool26 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool27 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Dim Tool28 As Infragistics.Win.UltraWinToolbars.ButtonTool
        Appearance1 = New Infragistics.Win.Appearance
        Appearance2 = New Infragistics.Win.Appearance
        Appearance3 = New Infragistics.Win.Appearance
        UltraToolbar1 = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Tool1 = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Tool2 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Tool3 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Tool4 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Tool5 = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Tool6 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Tool7 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Tool8 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Tool9 = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품분류")
        Tool10 = New Infragistics.Win.UltraWinToolbars.ButtonTool("분류단계")
        Tool11 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Tool12 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Tool13 = New Infragistics.Win.UltraWinToolbars.ButtonTool("추가")
        Appearance4 = New Infragistics.Win.Appearance
        Tool14 = New Infragistics.Win.UltraWinToolbars.ButtonTool("수정")
        Appearance5 = New Infragistics.Win.Appearance
        Tool15 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Appearance6 = New Infragistics.Win.Appearance
        Tool16 = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Appearance7 = New Infragistics.Win.Appearance
        Tool17 = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Appearance8 = New Infragistics.Win.Appearance
        Tool18 = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초재고집계")
        Appearance9 = New Infragistics.Win.Appearance
        Tool19 = New Infragistics.Win.UltraWinToolbars.ButtonTool("현재고집계")
        Appearance10 = New Infragistics.Win.Appearance
        Tool20 = New Infragistics.Win.UltraWinToolbars.ButtonTool("재고일괄조정")
        Appearance11 = New Infragistics.Win.Appearance
        Tool21 = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Appearance12 = New Infragistics.Win.Appearance
        Tool22 = New Infragistics.Win.UltraWinToolbars.ButtonTool("상품분류")
        Appearance13 = New Infragistics.Win.Appearance
        Tool23 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조회")
        Appearance14 = New Infragistics.Win.Appearance
        Tool24 = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Appearance15 = New Infragistics.Win.Appearance
        Tool25 = New Infragistics.Win.UltraWinToolbars.ButtonTool("분류단계")
        Appearance16 = New Infragistics.Win.Appearance
        Tool26 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품")
        Tool27 = New Infragistics.Win.UltraWinToolbars.ButtonTool("조립품분류")
        Tool28 = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Appearance17 = New Infragistics.Win.Appearance
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.cb상품정렬 = New System.Windows.Forms.ComboBox
        Me.cb분류정렬 = New System.Windows.Forms.ComboBox
        Me.cb제조사정렬 = New System.Windows.Forms.ComboBox
        Me.scb상품분류 = New System.Windows.Forms.ComboBox
        Me.ed최대개수 = New System.Windows.Forms.TextBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnlInputItem = New System.Windows.Forms.Panel
        Me.spread매출단가 = New FarPoint.Win.Spread.FpSpread
        Me.spread매출단가_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.chk상품단종여부 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ed상품명 = New System.Windows.Forms.TextBox
        Me.cb상품분류 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed상품규격 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ed상품단위 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ed상품기초재고 = New System.Windows.Forms.TextBox
        Me.ed상품매입가격 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed상품도매출가격 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed상품소매출가격 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed상품코드 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed상품모델명 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed상품제조사 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed상품설명 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed상품검색키워드 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed상품참고링크 = New System.Windows.Forms.TextBox
        Me.ed상품제조사상품링크 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.ed상품제조사링크 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed상품매출계정코드 = New System.Windows.Forms.TextBox
        Me.ed상품카드부가율 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.ed상품현재고 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ed상품등록일자 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ed상품등록자 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ed상품최종수정일자 = New System.Windows.Forms.TextBox
        Me.ed상품최종수정자 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.ed상품단종일자 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.ed상품최대주문허용수량 = New System.Windows.Forms.TextBox
        Me.chk상품폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.edAS기초재고 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.ed데모입고기초재고 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.ed수탁입고기초재고 = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.ed데모출고기초수량 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.ed위탁출고기초수량 = New System.Windows.Forms.TextBox
        Me.ed기초매입가격 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.spread상품마스터 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm상품별재고수불부 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.pm단종 = New System.Windows.Forms.MenuItem
        Me.pm폐기 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.pm영구삭제 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.pm상품분류 = New System.Windows.Forms.MenuItem
        Me.pm분류단계 = New System.Windows.Forms.MenuItem
        Me.spread상품관리_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.opt인쇄포함 = New Infragistics.Win.UltraWinEditors.UltraOptionSet
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.chk상품코드 = New System.Windows.Forms.CheckBox
        Me.chk상품설명 = New System.Windows.Forms.CheckBox
        Me.chk분류 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.schk상품단종여부 = New System.Windows.Forms.CheckBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.chk상품규격 = New System.Windows.Forms.CheckBox
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.schk상품폐기여부 = New System.Windows.Forms.CheckBox
        Me.chk단위 = New System.Windows.Forms.CheckBox
        Me.chk모델명 = New System.Windows.Forms.CheckBox
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl고급 = New System.Windows.Forms.Panel
        Me.Label38 = New System.Windows.Forms.Label
        Me.scb검색항목 = New System.Windows.Forms.ComboBox
        Me.schk고급 = New System.Windows.Forms.CheckBox
        Me.pnlInputItem.SuspendLayout()
        CType(Me.spread매출단가, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread매출단가_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread상품관리_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.opt인쇄포함, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl고급.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(540, 32)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 12
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnAppend.Location = New System.Drawing.Point(832, 204)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 47
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색작업을 실행합니다.")
        Me.btnAppend.Visible = False
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = CType(16, Infragistics.Win.UIElementButtonStyle)
        Me.btnWrite.Location = New System.Drawing.Point(908, 204)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 48
        Me.btnWrite.Text = "기록(F12)"
        Me.ToolTip1.SetToolTip(Me.btnWrite, "검색작업을 실행합니다.")
        Me.btnWrite.Visible = False
        '
        'cb상품정렬
        '
        Me.cb상품정렬.Items.AddRange(New Object() {"품명", "코드", "규격", "단위", ""})
        Me.cb상품정렬.Location = New System.Drawing.Point(248, 8)
        Me.cb상품정렬.Name = "cb상품정렬"
        Me.cb상품정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb상품정렬.TabIndex = 3
        Me.cb상품정렬.Text = "품명"
        Me.ToolTip1.SetToolTip(Me.cb상품정렬, "정렬에 사용될 세번째 기준항목 입니다.")
        '
        'cb분류정렬
        '
        Me.cb분류정렬.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.cb분류정렬.Location = New System.Drawing.Point(72, 8)
        Me.cb분류정렬.Name = "cb분류정렬"
        Me.cb분류정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb분류정렬.TabIndex = 1
        Me.cb분류정렬.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.cb분류정렬, "정렬에 사용될 첫번째 기준항목 입니다.")
        '
        'cb제조사정렬
        '
        Me.cb제조사정렬.Items.AddRange(New Object() {"제조사", "모델명", ""})
        Me.cb제조사정렬.Location = New System.Drawing.Point(160, 8)
        Me.cb제조사정렬.Name = "cb제조사정렬"
        Me.cb제조사정렬.Size = New System.Drawing.Size(84, 행자료_개수)
        Me.cb제조사정렬.TabIndex = 2
        Me.cb제조사정렬.Text = "제조사"
        Me.ToolTip1.SetToolTip(Me.cb제조사정렬, "정렬에 사용될 두번째 기준항목 입니다.")
        '
        'scb상품분류
        '
        Me.scb상품분류.Items.AddRange(New Object() {"분류코드", "분류명", ""})
        Me.scb상품분류.Location = New System.Drawing.Point(72, 32)
        Me.scb상품분류.MaxDropDownItems = 48
        Me.scb상품분류.Name = "scb상품분류"
        Me.scb상품분류.Size = New System.Drawing.Size(260, 행자료_개수)
        Me.scb상품분류.TabIndex = 4
        Me.scb상품분류.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.scb상품분류, "검색할 상품분류를 지정합니다.")
        '
        'ed최대개수
        '
        Me.ed최대개수.Location = New System.Drawing.Point(688, 8)
        Me.ed최대개수.Name = "ed최대개수"
        Me.ed최대개수.Size = New System.Drawing.Size(48, 21)
        Me.ed최대개수.TabIndex = 행자료_개수
        Me.ed최대개수.TabStop = False
        Me.ed최대개수.Text = "TextBox1"
        Me.ed최대개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed최대개수, "검색된 자료의 최대개수입니다. 0을 입력하면 검색된 모든 자료를 표시합니다.")
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 635)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(988, 22)
        Me.StatusBar1.TabIndex = 4
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnlInputItem
        '
        Me.pnlInputItem.Controls.Add(Me.spread매출단가)
        Me.pnlInputItem.Controls.Add(Me.chk상품단종여부)
        Me.pnlInputItem.Controls.Add(Me.Label8)
        Me.pnlInputItem.Controls.Add(Me.ed상품명)
        Me.pnlInputItem.Controls.Add(Me.cb상품분류)
        Me.pnlInputItem.Controls.Add(Me.Label3)
        Me.pnlInputItem.Controls.Add(Me.Label4)
        Me.pnlInputItem.Controls.Add(Me.ed상품규격)
        Me.pnlInputItem.Controls.Add(Me.Label5)
        Me.pnlInputItem.Controls.Add(Me.ed상품단위)
        Me.pnlInputItem.Controls.Add(Me.Label6)
        Me.pnlInputItem.Controls.Add(Me.ed상품기초재고)
        Me.pnlInputItem.Controls.Add(Me.ed상품매입가격)
        Me.pnlInputItem.Controls.Add(Me.Label7)
        Me.pnlInputItem.Controls.Add(Me.ed상품도매출가격)
        Me.pnlInputItem.Controls.Add(Me.Label9)
        Me.pnlInputItem.Controls.Add(Me.Label10)
        Me.pnlInputItem.Controls.Add(Me.ed상품소매출가격)
        Me.pnlInputItem.Controls.Add(Me.Label11)
        Me.pnlInputItem.Controls.Add(Me.ed상품코드)
        Me.pnlInputItem.Controls.Add(Me.Label12)
        Me.pnlInputItem.Controls.Add(Me.ed상품모델명)
        Me.pnlInputItem.Controls.Add(Me.Label13)
        Me.pnlInputItem.Controls.Add(Me.ed상품제조사)
        Me.pnlInputItem.Controls.Add(Me.Label14)
        Me.pnlInputItem.Controls.Add(Me.ed상품설명)
        Me.pnlInputItem.Controls.Add(Me.Label15)
        Me.pnlInputItem.Controls.Add(Me.ed상품검색키워드)
        Me.pnlInputItem.Controls.Add(Me.Label16)
        Me.pnlInputItem.Controls.Add(Me.ed상품참고링크)
        Me.pnlInputItem.Controls.Add(Me.ed상품제조사상품링크)
        Me.pnlInputItem.Controls.Add(Me.Label17)
        Me.pnlInputItem.Controls.Add(Me.Label18)
        Me.pnlInputItem.Controls.Add(Me.ed상품제조사링크)
        Me.pnlInputItem.Controls.Add(Me.Label19)
        Me.pnlInputItem.Controls.Add(Me.ed상품매출계정코드)
        Me.pnlInputItem.Controls.Add(Me.ed상품카드부가율)
        Me.pnlInputItem.Controls.Add(Me.Label20)
        Me.pnlInputItem.Controls.Add(Me.Label21)
        Me.pnlInputItem.Controls.Add(Me.ed상품현재고)
        Me.pnlInputItem.Controls.Add(Me.Label22)
        Me.pnlInputItem.Controls.Add(Me.ed상품등록일자)
        Me.pnlInputItem.Controls.Add(Me.Label23)
        Me.pnlInputItem.Controls.Add(Me.ed상품등록자)
        Me.pnlInputItem.Controls.Add(Me.Label24)
        Me.pnlInputItem.Controls.Add(Me.ed상품최종수정일자)
        Me.pnlInputItem.Controls.Add(Me.ed상품최종수정자)
        Me.pnlInputItem.Controls.Add(Me.Label25)
        Me.pnlInputItem.Controls.Add(Me.ed상품단종일자)
        Me.pnlInputItem.Controls.Add(Me.Label26)
        Me.pnlInputItem.Controls.Add(Me.Label27)
        Me.pnlInputItem.Controls.Add(Me.ed상품최대주문허용수량)
        Me.pnlInputItem.Controls.Add(Me.chk상품폐기여부)
        Me.pnlInputItem.Controls.Add(Me.Label28)
        Me.pnlInputItem.Controls.Add(Me.edAS기초재고)
        Me.pnlInputItem.Controls.Add(Me.Label29)
        Me.pnlInputItem.Controls.Add(Me.ed데모입고기초재고)
        Me.pnlInputItem.Controls.Add(Me.Label30)
        Me.pnlInputItem.Controls.Add(Me.ed수탁입고기초재고)
        Me.pnlInputItem.Controls.Add(Me.Label31)
        Me.pnlInputItem.Controls.Add(Me.ed데모출고기초수량)
        Me.pnlInputItem.Controls.Add(Me.Label32)
        Me.pnlInputItem.Controls.Add(Me.Label33)
        Me.pnlInputItem.Controls.Add(Me.ed위탁출고기초수량)
        Me.pnlInputItem.Controls.Add(Me.btnAppend)
        Me.pnlInputItem.Controls.Add(Me.btnWrite)
        Me.pnlInputItem.Controls.Add(Me.ed기초매입가격)
        Me.pnlInputItem.Controls.Add(Me.Label37)
        Me.pnlInputItem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlInputItem.Location = New System.Drawing.Point(0, 395)
        Me.pnlInputItem.Name = "pnlInputItem"
        Me.pnlInputItem.Size = New System.Drawing.Size(988, 240)
        Me.pnlInputItem.TabIndex = 40
        '
        'spread매출단가
        '
        Me.spread매출단가.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread매출단가.Location = New System.Drawing.Point(836, 60)
        Me.spread매출단가.Name = "spread매출단가"
        Me.spread매출단가.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread매출단가_Sheet1})
        Me.spread매출단가.Size = New System.Drawing.Size(144, 172)
        Me.spread매출단가.TabIndex = 49
        Me.spread매출단가.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread매출단가_Sheet1
        '
        Me.spread매출단가_Sheet1.Reset()
        Me.spread매출단가_Sheet1.ColumnCount = 2
        Me.spread매출단가_Sheet1.RowCount = 10
        Me.spread매출단가_Sheet1.RowHeader.ColumnCount = 0
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "매출단가"
        Me.spread매출단가_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용"
        Me.spread매출단가_Sheet1.Columns.Get(0).Label = "매출단가"
        Me.spread매출단가_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출단가_Sheet1.Columns.Get(0).Width = 80.0!
        Me.spread매출단가_Sheet1.Columns.Get(1).CellType = CellType1
        Me.spread매출단가_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread매출단가_Sheet1.Columns.Get(1).Label = "사용"
        Me.spread매출단가_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread매출단가_Sheet1.Columns.Get(1).Width = 38.0!
        Me.spread매출단가_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread매출단가_Sheet1.SheetName = "Sheet1"
        '
        'chk상품단종여부
        '
        Me.chk상품단종여부.Enabled = False
        Me.chk상품단종여부.Location = New System.Drawing.Point(504, 48)
        Me.chk상품단종여부.Name = "chk상품단종여부"
        Me.chk상품단종여부.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk상품단종여부.TabIndex = 34
        Me.chk상품단종여부.Text = "단종"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "분류:"
        '
        'ed상품명
        '
        Me.ed상품명.BackColor = System.Drawing.Color.White
        Me.ed상품명.Location = New System.Drawing.Point(84, 88)
        Me.ed상품명.Name = "ed상품명"
        Me.ed상품명.ReadOnly = True
        Me.ed상품명.Size = New System.Drawing.Size(564, 21)
        Me.ed상품명.TabIndex = 24
        Me.ed상품명.Text = "TextBox1"
        '
        'cb상품분류
        '
        Me.cb상품분류.Enabled = False
        Me.cb상품분류.Location = New System.Drawing.Point(84, 8)
        Me.cb상품분류.Name = "cb상품분류"
        Me.cb상품분류.Size = New System.Drawing.Size(236, 행자료_개수)
        Me.cb상품분류.TabIndex = 행자료_개수
        Me.cb상품분류.Text = "ComboBox1"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "품명:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "규격:"
        '
        'ed상품규격
        '
        Me.ed상품규격.BackColor = System.Drawing.Color.White
        Me.ed상품규격.Location = New System.Drawing.Point(84, 108)
        Me.ed상품규격.Name = "ed상품규격"
        Me.ed상품규격.ReadOnly = True
        Me.ed상품규격.Size = New System.Drawing.Size(428, 21)
        Me.ed상품규격.TabIndex = 25
        Me.ed상품규격.Text = "TextBox1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(520, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 16)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "단위:"
        '
        'ed상품단위
        '
        Me.ed상품단위.BackColor = System.Drawing.Color.White
        Me.ed상품단위.Location = New System.Drawing.Point(572, 108)
        Me.ed상품단위.Name = "ed상품단위"
        Me.ed상품단위.ReadOnly = True
        Me.ed상품단위.Size = New System.Drawing.Size(76, 21)
        Me.ed상품단위.TabIndex = 26
        Me.ed상품단위.Text = "TextBox1"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(660, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "기초재고:"
        '
        'ed상품기초재고
        '
        Me.ed상품기초재고.BackColor = System.Drawing.Color.White
        Me.ed상품기초재고.Location = New System.Drawing.Point(748, 28)
        Me.ed상품기초재고.Name = "ed상품기초재고"
        Me.ed상품기초재고.ReadOnly = True
        Me.ed상품기초재고.Size = New System.Drawing.Size(76, 21)
        Me.ed상품기초재고.TabIndex = 36
        Me.ed상품기초재고.Text = "TextBox1"
        Me.ed상품기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed상품매입가격
        '
        Me.ed상품매입가격.BackColor = System.Drawing.Color.White
        Me.ed상품매입가격.Location = New System.Drawing.Point(748, 172)
        Me.ed상품매입가격.Name = "ed상품매입가격"
        Me.ed상품매입가격.ReadOnly = True
        Me.ed상품매입가격.Size = New System.Drawing.Size(76, 21)
        Me.ed상품매입가격.TabIndex = 43
        Me.ed상품매입가격.Text = "TextBox1"
        Me.ed상품매입가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(660, 176)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "매입가:"
        '
        'ed상품도매출가격
        '
        Me.ed상품도매출가격.BackColor = System.Drawing.Color.White
        Me.ed상품도매출가격.Location = New System.Drawing.Point(748, 192)
        Me.ed상품도매출가격.Name = "ed상품도매출가격"
        Me.ed상품도매출가격.ReadOnly = True
        Me.ed상품도매출가격.Size = New System.Drawing.Size(76, 21)
        Me.ed상품도매출가격.TabIndex = 44
        Me.ed상품도매출가격.Text = "TextBox1"
        Me.ed상품도매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(660, 196)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "도매출가:"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(660, 216)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "소매출가:"
        '
        'ed상품소매출가격
        '
        Me.ed상품소매출가격.BackColor = System.Drawing.Color.White
        Me.ed상품소매출가격.Location = New System.Drawing.Point(748, 212)
        Me.ed상품소매출가격.Name = "ed상품소매출가격"
        Me.ed상품소매출가격.ReadOnly = True
        Me.ed상품소매출가격.Size = New System.Drawing.Size(76, 21)
        Me.ed상품소매출가격.TabIndex = 45
        Me.ed상품소매출가격.Text = "TextBox1"
        Me.ed상품소매출가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "품번:"
        '
        'ed상품코드
        '
        Me.ed상품코드.BackColor = System.Drawing.Color.White
        Me.ed상품코드.Location = New System.Drawing.Point(84, 28)
        Me.ed상품코드.Name = "ed상품코드"
        Me.ed상품코드.ReadOnly = True
        Me.ed상품코드.Size = New System.Drawing.Size(236, 21)
        Me.ed상품코드.TabIndex = 21
        Me.ed상품코드.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "제조사:"
        '
        'ed상품모델명
        '
        Me.ed상품모델명.BackColor = System.Drawing.Color.White
        Me.ed상품모델명.Location = New System.Drawing.Point(84, 68)
        Me.ed상품모델명.Name = "ed상품모델명"
        Me.ed상품모델명.ReadOnly = True
        Me.ed상품모델명.Size = New System.Drawing.Size(236, 21)
        Me.ed상품모델명.TabIndex = 23
        Me.ed상품모델명.Text = "TextBox1"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "모델명:"
        '
        'ed상품제조사
        '
        Me.ed상품제조사.BackColor = System.Drawing.Color.White
        Me.ed상품제조사.Location = New System.Drawing.Point(84, 48)
        Me.ed상품제조사.Name = "ed상품제조사"
        Me.ed상품제조사.ReadOnly = True
        Me.ed상품제조사.Size = New System.Drawing.Size(236, 21)
        Me.ed상품제조사.TabIndex = 22
        Me.ed상품제조사.Text = "TextBox1"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 132)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 19
        Me.Label14.Text = "상세설명:"
        '
        'ed상품설명
        '
        Me.ed상품설명.BackColor = System.Drawing.Color.White
        Me.ed상품설명.Location = New System.Drawing.Point(84, 128)
        Me.ed상품설명.Name = "ed상품설명"
        Me.ed상품설명.ReadOnly = True
        Me.ed상품설명.Size = New System.Drawing.Size(564, 21)
        Me.ed상품설명.TabIndex = 27
        Me.ed상품설명.Text = "TextBox1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "키워드:"
        '
        'ed상품검색키워드
        '
        Me.ed상품검색키워드.BackColor = System.Drawing.Color.White
        Me.ed상품검색키워드.Location = New System.Drawing.Point(84, 148)
        Me.ed상품검색키워드.Name = "ed상품검색키워드"
        Me.ed상품검색키워드.ReadOnly = True
        Me.ed상품검색키워드.Size = New System.Drawing.Size(564, 21)
        Me.ed상품검색키워드.TabIndex = 28
        Me.ed상품검색키워드.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 176)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "참고링크:"
        '
        'ed상품참고링크
        '
        Me.ed상품참고링크.BackColor = System.Drawing.Color.White
        Me.ed상품참고링크.Location = New System.Drawing.Point(84, 172)
        Me.ed상품참고링크.Name = "ed상품참고링크"
        Me.ed상품참고링크.ReadOnly = True
        Me.ed상품참고링크.Size = New System.Drawing.Size(564, 21)
        Me.ed상품참고링크.TabIndex = 29
        Me.ed상품참고링크.Text = "TextBox1"
        '
        'ed상품제조사상품링크
        '
        Me.ed상품제조사상품링크.BackColor = System.Drawing.Color.White
        Me.ed상품제조사상품링크.Location = New System.Drawing.Point(84, 192)
        Me.ed상품제조사상품링크.Name = "ed상품제조사상품링크"
        Me.ed상품제조사상품링크.ReadOnly = True
        Me.ed상품제조사상품링크.Size = New System.Drawing.Size(564, 21)
        Me.ed상품제조사상품링크.TabIndex = 30
        Me.ed상품제조사상품링크.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 196)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "품목링크:"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(8, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 16)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "제조사링크:"
        '
        'ed상품제조사링크
        '
        Me.ed상품제조사링크.BackColor = System.Drawing.Color.White
        Me.ed상품제조사링크.Location = New System.Drawing.Point(84, 212)
        Me.ed상품제조사링크.Name = "ed상품제조사링크"
        Me.ed상품제조사링크.ReadOnly = True
        Me.ed상품제조사링크.Size = New System.Drawing.Size(564, 21)
        Me.ed상품제조사링크.TabIndex = 31
        Me.ed상품제조사링크.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(332, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "매출계정:"
        '
        'ed상품매출계정코드
        '
        Me.ed상품매출계정코드.BackColor = System.Drawing.Color.White
        Me.ed상품매출계정코드.Location = New System.Drawing.Point(408, 8)
        Me.ed상품매출계정코드.Name = "ed상품매출계정코드"
        Me.ed상품매출계정코드.ReadOnly = True
        Me.ed상품매출계정코드.Size = New System.Drawing.Size(80, 21)
        Me.ed상품매출계정코드.TabIndex = 32
        Me.ed상품매출계정코드.Text = "TextBox1"
        '
        'ed상품카드부가율
        '
        Me.ed상품카드부가율.BackColor = System.Drawing.Color.White
        Me.ed상품카드부가율.Location = New System.Drawing.Point(408, 28)
        Me.ed상품카드부가율.Name = "ed상품카드부가율"
        Me.ed상품카드부가율.ReadOnly = True
        Me.ed상품카드부가율.Size = New System.Drawing.Size(56, 21)
        Me.ed상품카드부가율.TabIndex = 33
        Me.ed상품카드부가율.Text = "TextBox1"
        Me.ed상품카드부가율.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(332, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "카드부가율:"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(660, 156)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 19
        Me.Label21.Text = "현재고:"
        '
        'ed상품현재고
        '
        Me.ed상품현재고.BackColor = System.Drawing.Color.White
        Me.ed상품현재고.Location = New System.Drawing.Point(748, 152)
        Me.ed상품현재고.Name = "ed상품현재고"
        Me.ed상품현재고.ReadOnly = True
        Me.ed상품현재고.Size = New System.Drawing.Size(76, 21)
        Me.ed상품현재고.TabIndex = 42
        Me.ed상품현재고.TabStop = False
        Me.ed상품현재고.Text = "TextBox1"
        Me.ed상품현재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(332, 72)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "등록일자:"
        '
        'ed상품등록일자
        '
        Me.ed상품등록일자.BackColor = System.Drawing.Color.White
        Me.ed상품등록일자.Location = New System.Drawing.Point(408, 68)
        Me.ed상품등록일자.Name = "ed상품등록일자"
        Me.ed상품등록일자.ReadOnly = True
        Me.ed상품등록일자.Size = New System.Drawing.Size(80, 21)
        Me.ed상품등록일자.TabIndex = 21
        Me.ed상품등록일자.Text = "TextBox1"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(332, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "등록자:"
        '
        'ed상품등록자
        '
        Me.ed상품등록자.BackColor = System.Drawing.Color.White
        Me.ed상품등록자.Location = New System.Drawing.Point(408, 48)
        Me.ed상품등록자.Name = "ed상품등록자"
        Me.ed상품등록자.ReadOnly = True
        Me.ed상품등록자.Size = New System.Drawing.Size(80, 21)
        Me.ed상품등록자.TabIndex = 행자료_개수
        Me.ed상품등록자.Text = "TextBox1"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(500, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "수정일자:"
        '
        'ed상품최종수정일자
        '
        Me.ed상품최종수정일자.BackColor = System.Drawing.Color.White
        Me.ed상품최종수정일자.Location = New System.Drawing.Point(568, 28)
        Me.ed상품최종수정일자.Name = "ed상품최종수정일자"
        Me.ed상품최종수정일자.ReadOnly = True
        Me.ed상품최종수정일자.Size = New System.Drawing.Size(80, 21)
        Me.ed상품최종수정일자.TabIndex = 23
        Me.ed상품최종수정일자.Text = "TextBox1"
        '
        'ed상품최종수정자
        '
        Me.ed상품최종수정자.BackColor = System.Drawing.Color.White
        Me.ed상품최종수정자.Location = New System.Drawing.Point(568, 8)
        Me.ed상품최종수정자.Name = "ed상품최종수정자"
        Me.ed상품최종수정자.ReadOnly = True
        Me.ed상품최종수정자.Size = New System.Drawing.Size(80, 21)
        Me.ed상품최종수정자.TabIndex = 22
        Me.ed상품최종수정자.Text = "TextBox1"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(500, 12)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 16)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "수정자:"
        '
        'ed상품단종일자
        '
        Me.ed상품단종일자.BackColor = System.Drawing.Color.White
        Me.ed상품단종일자.Enabled = False
        Me.ed상품단종일자.Location = New System.Drawing.Point(568, 68)
        Me.ed상품단종일자.Name = "ed상품단종일자"
        Me.ed상품단종일자.ReadOnly = True
        Me.ed상품단종일자.Size = New System.Drawing.Size(80, 21)
        Me.ed상품단종일자.TabIndex = 25
        Me.ed상품단종일자.Text = "TextBox1"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(500, 72)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "단종일자:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(836, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 19
        Me.Label27.Text = "주문허용수량:"
        '
        'ed상품최대주문허용수량
        '
        Me.ed상품최대주문허용수량.BackColor = System.Drawing.Color.White
        Me.ed상품최대주문허용수량.Location = New System.Drawing.Point(836, 28)
        Me.ed상품최대주문허용수량.Name = "ed상품최대주문허용수량"
        Me.ed상품최대주문허용수량.ReadOnly = True
        Me.ed상품최대주문허용수량.Size = New System.Drawing.Size(76, 21)
        Me.ed상품최대주문허용수량.TabIndex = 35
        Me.ed상품최대주문허용수량.Text = "TextBox1"
        Me.ed상품최대주문허용수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk상품폐기여부
        '
        Me.chk상품폐기여부.Enabled = False
        Me.chk상품폐기여부.Location = New System.Drawing.Point(568, 48)
        Me.chk상품폐기여부.Name = "chk상품폐기여부"
        Me.chk상품폐기여부.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk상품폐기여부.TabIndex = 35
        Me.chk상품폐기여부.Text = "폐기"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(468, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(행자료_개수, 16)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "%"
        '
        'edAS기초재고
        '
        Me.edAS기초재고.BackColor = System.Drawing.Color.White
        Me.edAS기초재고.Location = New System.Drawing.Point(748, 48)
        Me.edAS기초재고.Name = "edAS기초재고"
        Me.edAS기초재고.ReadOnly = True
        Me.edAS기초재고.Size = New System.Drawing.Size(76, 21)
        Me.edAS기초재고.TabIndex = 37
        Me.edAS기초재고.Text = "TextBox1"
        Me.edAS기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(660, 52)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(76, 16)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "AS기초재고:"
        '
        'ed데모입고기초재고
        '
        Me.ed데모입고기초재고.BackColor = System.Drawing.Color.White
        Me.ed데모입고기초재고.Location = New System.Drawing.Point(748, 68)
        Me.ed데모입고기초재고.Name = "ed데모입고기초재고"
        Me.ed데모입고기초재고.ReadOnly = True
        Me.ed데모입고기초재고.Size = New System.Drawing.Size(76, 21)
        Me.ed데모입고기초재고.TabIndex = 38
        Me.ed데모입고기초재고.Text = "TextBox1"
        Me.ed데모입고기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(660, 72)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 16)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "데모입고기초:"
        '
        'ed수탁입고기초재고
        '
        Me.ed수탁입고기초재고.BackColor = System.Drawing.Color.White
        Me.ed수탁입고기초재고.Location = New System.Drawing.Point(748, 88)
        Me.ed수탁입고기초재고.Name = "ed수탁입고기초재고"
        Me.ed수탁입고기초재고.ReadOnly = True
        Me.ed수탁입고기초재고.Size = New System.Drawing.Size(76, 21)
        Me.ed수탁입고기초재고.TabIndex = 39
        Me.ed수탁입고기초재고.Text = "TextBox1"
        Me.ed수탁입고기초재고.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(660, 92)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(88, 16)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "수탁입고기초:"
        '
        'ed데모출고기초수량
        '
        Me.ed데모출고기초수량.BackColor = System.Drawing.Color.White
        Me.ed데모출고기초수량.Location = New System.Drawing.Point(748, 108)
        Me.ed데모출고기초수량.Name = "ed데모출고기초수량"
        Me.ed데모출고기초수량.ReadOnly = True
        Me.ed데모출고기초수량.Size = New System.Drawing.Size(76, 21)
        Me.ed데모출고기초수량.TabIndex = 40
        Me.ed데모출고기초수량.Text = "TextBox1"
        Me.ed데모출고기초수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(660, 112)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(88, 16)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "데모출고기초:"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(660, 132)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(88, 16)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "위탁출고기초:"
        '
        'ed위탁출고기초수량
        '
        Me.ed위탁출고기초수량.BackColor = System.Drawing.Color.White
        Me.ed위탁출고기초수량.Location = New System.Drawing.Point(748, 128)
        Me.ed위탁출고기초수량.Name = "ed위탁출고기초수량"
        Me.ed위탁출고기초수량.ReadOnly = True
        Me.ed위탁출고기초수량.Size = New System.Drawing.Size(76, 21)
        Me.ed위탁출고기초수량.TabIndex = 41
        Me.ed위탁출고기초수량.Text = "TextBox1"
        Me.ed위탁출고기초수량.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed기초매입가격
        '
        Me.ed기초매입가격.BackColor = System.Drawing.Color.White
        Me.ed기초매입가격.Location = New System.Drawing.Point(748, 8)
        Me.ed기초매입가격.Name = "ed기초매입가격"
        Me.ed기초매입가격.ReadOnly = True
        Me.ed기초매입가격.Size = New System.Drawing.Size(76, 21)
        Me.ed기초매입가격.TabIndex = 43
        Me.ed기초매입가격.Text = "TextBox1"
        Me.ed기초매입가격.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(660, 12)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(80, 16)
        Me.Label37.TabIndex = 19
        Me.Label37.Text = "기초매입가:"
        '
        'spread상품마스터
        '
        Me.spread상품마스터.ContextMenu = Me.ContextMenu1
        Me.spread상품마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread상품마스터.EditModeReplace = True
        Me.spread상품마스터.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread상품마스터.Location = New System.Drawing.Point(0, 124)
        Me.spread상품마스터.Name = "spread상품마스터"
        Me.spread상품마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread상품관리_Sheet1})
        Me.spread상품마스터.Size = New System.Drawing.Size(988, 271)
        Me.spread상품마스터.TabIndex = 30
        Me.spread상품마스터.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm상품별재고수불부, Me.MenuItem2, Me.pm추가, Me.pm수정, Me.pm조회, Me.MenuItem9, Me.pm단종, Me.pm폐기, Me.MenuItem4, Me.pm영구삭제, Me.MenuItem8, Me.pm상품분류, Me.pm분류단계})
        '
        'pm상품별재고수불부
        '
        Me.pm상품별재고수불부.Index = 0
        Me.pm상품별재고수불부.Text = "상품별 재고수불부(4110)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'pm추가
        '
        Me.pm추가.Index = 2
        Me.pm추가.Text = "추가"
        '
        'pm수정
        '
        Me.pm수정.Index = 3
        Me.pm수정.Text = "수정"
        '
        'pm조회
        '
        Me.pm조회.Index = 4
        Me.pm조회.Text = "조회"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        '
        'pm단종
        '
        Me.pm단종.Index = 6
        Me.pm단종.Text = "단종 처리"
        '
        'pm폐기
        '
        Me.pm폐기.Index = 7
        Me.pm폐기.Text = "폐기 처리"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'pm영구삭제
        '
        Me.pm영구삭제.Index = 9
        Me.pm영구삭제.Text = "영구 삭제"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 10
        Me.MenuItem8.Text = "-"
        '
        'pm상품분류
        '
        Me.pm상품분류.Index = 11
        Me.pm상품분류.Text = "상품분류"
        '
        'pm분류단계
        '
        Me.pm분류단계.Index = 12
        Me.pm분류단계.Text = "분류단계"
        '
        'spread상품관리_Sheet1
        '
        Me.spread상품관리_Sheet1.Reset()
        Me.spread상품관리_Sheet1.ColumnCount = 21
        Me.spread상품관리_Sheet1.RowCount = 1
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "분류명"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "품번"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "제조사"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "모델명"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "품명"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "규격"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "단위"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "상세 설명"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "세액포함"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "매입가격"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "세액포함"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "도매출가격"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "소매출가격"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "매출가격3"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "매출가격4"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "매출가격5"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "기초매입가"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "기초재고"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "현재고"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "분류코드"
        Me.spread상품관리_Sheet1.ColumnHeader.Cells.Get(0, 행자료_개수).Text = "SEQ"
        Me.spread상품관리_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread상품관리_Sheet1.Columns.Get(0).Label = "분류명"
        Me.spread상품관리_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(0).Width = 128.0!
        Me.spread상품관리_Sheet1.Columns.Get(1).Label = "품번"
        Me.spread상품관리_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(1).Width = 124.0!
        Me.spread상품관리_Sheet1.Columns.Get(2).Label = "제조사"
        Me.spread상품관리_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(2).Width = 86.0!
        Me.spread상품관리_Sheet1.Columns.Get(3).Label = "모델명"
        Me.spread상품관리_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(4).Label = "품명"
        Me.spread상품관리_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(4).Width = 258.0!
        Me.spread상품관리_Sheet1.Columns.Get(5).Label = "규격"
        Me.spread상품관리_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(5).Width = 133.0!
        Me.spread상품관리_Sheet1.Columns.Get(6).Label = "단위"
        Me.spread상품관리_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(7).Label = "상세 설명"
        Me.spread상품관리_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(7).Width = 164.0!
        Me.spread상품관리_Sheet1.Columns.Get(8).Label = "세액포함"
        Me.spread상품관리_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(8).Width = 36.0!
        Me.spread상품관리_Sheet1.Columns.Get(9).Label = "매입가격"
        Me.spread상품관리_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(9).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(10).Label = "세액포함"
        Me.spread상품관리_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(10).Width = 37.0!
        Me.spread상품관리_Sheet1.Columns.Get(11).Label = "도매출가격"
        Me.spread상품관리_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(11).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(12).Label = "소매출가격"
        Me.spread상품관리_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(12).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(13).Label = "매출가격3"
        Me.spread상품관리_Sheet1.Columns.Get(13).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(14).Label = "매출가격4"
        Me.spread상품관리_Sheet1.Columns.Get(14).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(15).Label = "매출가격5"
        Me.spread상품관리_Sheet1.Columns.Get(15).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(16).Label = "기초매입가"
        Me.spread상품관리_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(16).Width = 80.0!
        Me.spread상품관리_Sheet1.Columns.Get(17).Label = "기초재고"
        Me.spread상품관리_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(18).Label = "현재고"
        Me.spread상품관리_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(19).Label = "분류코드"
        Me.spread상품관리_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.Columns.Get(19).Width = 154.0!
        Me.spread상품관리_Sheet1.Columns.Get(행자료_개수).Label = "SEQ"
        Me.spread상품관리_Sheet1.Columns.Get(행자료_개수).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread상품관리_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread상품관리_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread상품관리_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.GroupBox1)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.cb상품정렬)
        Me.pnl검색조건.Controls.Add(Me.cb분류정렬)
        Me.pnl검색조건.Controls.Add(Me.cb제조사정렬)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.ed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.schk상품단종여부)
        Me.pnl검색조건.Controls.Add(Me.Label34)
        Me.pnl검색조건.Controls.Add(Me.scb상품분류)
        Me.pnl검색조건.Controls.Add(Me.Label35)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.ed최대개수)
        Me.pnl검색조건.Controls.Add(Me.schk상품폐기여부)
        Me.pnl검색조건.Controls.Add(Me.Label38)
        Me.pnl검색조건.Controls.Add(Me.scb검색항목)
        Me.pnl검색조건.Controls.Add(Me.schk고급)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(988, 57)
        Me.pnl검색조건.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.opt인쇄포함)
        Me.GroupBox1.Location = New System.Drawing.Point(804, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 48)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "인쇄작업시 포함"
        '
        'opt인쇄포함
        '
        Appearance1.ForeColor = System.Drawing.Color.Blue
        Me.opt인쇄포함.Appearance = Appearance1
        Me.opt인쇄포함.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.opt인쇄포함.ItemAppearance = Appearance2
        ValueListItem1.DataValue = "기초재고"
        ValueListItem1.DisplayText = "기초재고"
        ValueListItem2.DataValue = "현재고"
        ValueListItem2.DisplayText = "현재고"
        Me.opt인쇄포함.Items.Add(ValueListItem1)
        Me.opt인쇄포함.Items.Add(ValueListItem2)
        Me.opt인쇄포함.Location = New System.Drawing.Point(8, 행자료_개수)
        Me.opt인쇄포함.Name = "opt인쇄포함"
        Me.opt인쇄포함.Size = New System.Drawing.Size(136, 행자료_개수)
        Me.opt인쇄포함.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "정렬항목:"
        '
        'ed검색어
        '
        Me.ed검색어.Location = New System.Drawing.Point(408, 32)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(128, 21)
        Me.ed검색어.TabIndex = 11
        Me.ed검색어.Text = "TextBox1"
        '
        'chk상품코드
        '
        Me.chk상품코드.ForeColor = System.Drawing.Color.Green
        Me.chk상품코드.Location = New System.Drawing.Point(64, 8)
        Me.chk상품코드.Name = "chk상품코드"
        Me.chk상품코드.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.chk상품코드.TabIndex = 2
        Me.chk상품코드.Text = "품번"
        '
        'chk상품설명
        '
        Me.chk상품설명.ForeColor = System.Drawing.Color.Green
        Me.chk상품설명.Location = New System.Drawing.Point(272, 8)
        Me.chk상품설명.Name = "chk상품설명"
        Me.chk상품설명.Size = New System.Drawing.Size(48, 행자료_개수)
        Me.chk상품설명.TabIndex = 6
        Me.chk상품설명.Text = "설명"
        '
        'chk분류
        '
        Me.chk분류.Checked = True
        Me.chk분류.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk분류.ForeColor = System.Drawing.Color.Green
        Me.chk분류.Location = New System.Drawing.Point(12, 8)
        Me.chk분류.Name = "chk분류"
        Me.chk분류.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.chk분류.TabIndex = 1
        Me.chk분류.Text = "분류"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(344, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "검색어:"
        '
        'schk상품단종여부
        '
        Me.schk상품단종여부.Location = New System.Drawing.Point(744, 8)
        Me.schk상품단종여부.Name = "schk상품단종여부"
        Me.schk상품단종여부.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.schk상품단종여부.TabIndex = 22
        Me.schk상품단종여부.Text = "단종"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(12, 36)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 16)
        Me.Label34.TabIndex = 15
        Me.Label34.Text = "분류:"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(624, 36)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(60, 16)
        Me.Label35.TabIndex = 5
        Me.Label35.Text = "자료개수:"
        '
        'chk상품규격
        '
        Me.chk상품규격.ForeColor = System.Drawing.Color.Green
        Me.chk상품규격.Location = New System.Drawing.Point(168, 8)
        Me.chk상품규격.Name = "chk상품규격"
        Me.chk상품규격.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.chk상품규격.TabIndex = 4
        Me.chk상품규격.Text = "규격"
        '
        'ed자료개수
        '
        Me.ed자료개수.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ed자료개수.Location = New System.Drawing.Point(688, 32)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(48, 21)
        Me.ed자료개수.TabIndex = 21
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = "TextBox1"
        Me.ed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(624, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(60, 16)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "조회개수:"
        '
        'schk상품폐기여부
        '
        Me.schk상품폐기여부.Location = New System.Drawing.Point(744, 32)
        Me.schk상품폐기여부.Name = "schk상품폐기여부"
        Me.schk상품폐기여부.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.schk상품폐기여부.TabIndex = 23
        Me.schk상품폐기여부.Text = "폐기"
        '
        'chk단위
        '
        Me.chk단위.ForeColor = System.Drawing.Color.Green
        Me.chk단위.Location = New System.Drawing.Point(220, 8)
        Me.chk단위.Name = "chk단위"
        Me.chk단위.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.chk단위.TabIndex = 5
        Me.chk단위.Text = "단위"
        '
        'chk모델명
        '
        Me.chk모델명.ForeColor = System.Drawing.Color.Green
        Me.chk모델명.Location = New System.Drawing.Point(116, 8)
        Me.chk모델명.Name = "chk모델명"
        Me.chk모델명.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.chk모델명.TabIndex = 3
        Me.chk모델명.Text = "모델"
        '
        'ToolbarsManager
        '
        Appearance3.Image = 7
        Me.ToolbarsManager.Appearance = Appearance3
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.LockToolbars = True
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.ShowQuickCustomizeButton = False
        Me.ToolbarsManager.ShowShortcutsInToolTips = True
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        Tool5.InstanceProps.IsFirstInGroup = True
        Tool6.InstanceProps.IsFirstInGroup = True
        Tool9.InstanceProps.IsFirstInGroup = True
        Tool11.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool1, Tool2, Tool3, Tool4, Tool5, Tool6, Tool7, Tool8, Tool9, Tool10, Tool11, Tool12})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        '
        'Tool13
        '
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        Tool13.SharedProps.AppearancesSmall.Appearance = Appearance4
        Tool13.SharedProps.Caption = "추가(CTRL+N)"
        Tool13.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool14
        '
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        Tool14.SharedProps.AppearancesSmall.Appearance = Appearance5
        Tool14.SharedProps.Caption = "수정(Ent)"
        Tool14.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool15
        '
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        Tool15.SharedProps.AppearancesSmall.Appearance = Appearance6
        Tool15.SharedProps.Caption = "엑셀저장"
        Tool15.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool16
        '
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        Tool16.SharedProps.AppearancesSmall.Appearance = Appearance7
        Tool16.SharedProps.Caption = "인쇄(F9)"
        Tool16.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool17
        '
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        Tool17.SharedProps.AppearancesSmall.Appearance = Appearance8
        Tool17.SharedProps.Caption = "닫기"
        Tool17.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool18
        '
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        Tool18.SharedProps.AppearancesSmall.Appearance = Appearance9
        Tool18.SharedProps.Caption = "기초재고집계"
        Tool18.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool19
        '
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        Tool19.SharedProps.AppearancesSmall.Appearance = Appearance10
        Tool19.SharedProps.Caption = "현재고집계"
        Tool19.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool20
        '
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        Tool20.SharedProps.AppearancesSmall.Appearance = Appearance11
        Tool20.SharedProps.Caption = "재고일괄조정"
        Tool20.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool21
        '
        Appearance12.Image = CType(resources.GetObject("Appearance12.Image"), Object)
        Tool21.SharedProps.AppearancesSmall.Appearance = Appearance12
        Tool21.SharedProps.Caption = "미리보기"
        Tool21.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool22
        '
        Appearance13.Image = CType(resources.GetObject("Appearance13.Image"), Object)
        Tool22.SharedProps.AppearancesSmall.Appearance = Appearance13
        Tool22.SharedProps.Caption = "상품분류"
        Tool22.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool23
        '
        Appearance14.Image = CType(resources.GetObject("Appearance14.Image"), Object)
        Tool23.SharedProps.AppearancesSmall.Appearance = Appearance14
        Tool23.SharedProps.Caption = "조회(SPC)"
        Tool23.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool24
        '
        Appearance15.Image = CType(resources.GetObject("Appearance15.Image"), Object)
        Tool24.SharedProps.AppearancesSmall.Appearance = Appearance15
        Tool24.SharedProps.Caption = "폐기(F4)"
        Tool24.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool25
        '
        Appearance16.Image = CType(resources.GetObject("Appearance16.Image"), Object)
        Tool25.SharedProps.AppearancesSmall.Appearance = Appearance16
        Tool25.SharedProps.Caption = "분류단계"
        Tool25.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool26
        '
        Tool26.SharedProps.Caption = "조립품"
        Tool26.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool27
        '
        Tool27.SharedProps.Caption = "조립품분류"
        Tool27.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        '
        'Tool28
        '
        Appearance17.Image = CType(resources.GetObject("Appearance17.Image"), Object)
        Tool28.SharedProps.AppearancesSmall.Appearance = Appearance17
        Tool28.SharedProps.Caption = "엑셀가져오기"
        Tool28.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {Tool13, Tool14, Tool15, Tool16, Tool17, Tool18, Tool19, Tool20, Tool21, Tool22, Tool23, Tool24, Tool25, Tool26, Tool27, Tool28})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = CType(행자료_개수, System.Windows.Forms.AccessibleRole)
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(988, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = CType(행자료_개수, System.Windows.Forms.AccessibleRole)
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 635)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(988, 0)
        Me._frm3010_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Left
        '
        Me._frm3010_Toolbars_Dock_Area_Left.AccessibleRole = CType(행자료_개수, System.Windows.Forms.AccessibleRole)
        Me._frm3010_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm3010_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm3010_Toolbars_Dock_Area_Left.Name = "_frm3010_Toolbars_Dock_Area_Left"
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 608)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = CType(행자료_개수, System.Windows.Forms.AccessibleRole)
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(988, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 608)
        Me._frm3010_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(154, 154)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'pnl고급
        '
        Me.pnl고급.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl고급.Controls.Add(Me.chk모델명)
        Me.pnl고급.Controls.Add(Me.chk상품코드)
        Me.pnl고급.Controls.Add(Me.chk상품규격)
        Me.pnl고급.Controls.Add(Me.chk상품설명)
        Me.pnl고급.Controls.Add(Me.chk단위)
        Me.pnl고급.Controls.Add(Me.chk분류)
        Me.pnl고급.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl고급.Location = New System.Drawing.Point(0, 84)
        Me.pnl고급.Name = "pnl고급"
        Me.pnl고급.Size = New System.Drawing.Size(988, 40)
        Me.pnl고급.TabIndex = 45
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(344, 12)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(60, 16)
        Me.Label38.TabIndex = 15
        Me.Label38.Text = "검색항목:"
        '
        'scb검색항목
        '
        Me.scb검색항목.Items.AddRange(New Object() {"상품코드", "상품명", "제조사", "모델명", "규격", "키워드", "설명"})
        Me.scb검색항목.Location = New System.Drawing.Point(408, 8)
        Me.scb검색항목.Name = "scb검색항목"
        Me.scb검색항목.Size = New System.Drawing.Size(128, 행자료_개수)
        Me.scb검색항목.TabIndex = 10
        Me.scb검색항목.Text = "분류코드"
        Me.ToolTip1.SetToolTip(Me.scb검색항목, "검색 대상 항목을 지정합니다.")
        '
        'schk고급
        '
        Me.schk고급.ForeColor = System.Drawing.Color.Blue
        Me.schk고급.Location = New System.Drawing.Point(544, 8)
        Me.schk고급.Name = "schk고급"
        Me.schk고급.Size = New System.Drawing.Size(52, 행자료_개수)
        Me.schk고급.TabIndex = 13
        Me.schk고급.Text = "고급"
        Me.ToolTip1.SetToolTip(Me.schk고급, "기타 고급기능 설정 패널을 표시합니다.")
        '
        'ProductMasterForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(988, 657)
        Me.Controls.Add(Me.spread상품마스터)
        Me.Controls.Add(Me.pnl고급)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnlInputItem)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm6100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = SCR_ID
        Me.pnlInputItem.ResumeLayout(False)
        CType(Me.spread매출단가, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread매출단가_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread상품관리_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.opt인쇄포함, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl고급.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
