Partial Class ClientInfoForm
    Inherits System.Windows.Forms.Form

    'Windows 폼 디자이너에 필요합니다.
    '개체를 수정하려면 Windows 폼 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim _0_btn추가 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim _1_btn수정 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim _2_btn조회 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim btprint_스프레드 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim btprint_기간외상 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim bt거래처마스터_엑셀파일로저장 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim btprint_거래처마스터 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보인쇄")
        Dim btprint_사업자정보 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업자정보인쇄")
        Dim btClose10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim bt거래처마스터_엑셀가져오기 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim bt거래처마스터_엑셀파일로저장_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ClientInfoForm))
        Dim btprint_거래처마스터_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("거래처정보인쇄")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btClose10_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btprint_스프레드_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("폐기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim bst거래처마스터_추가 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("추가", "")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim bst거래처마스터_수정 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("수정", "")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim bst거래처마스터_조회 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("조회", "")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btprint_사업자정보_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("사업자정보인쇄")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim btprint_기간외상_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("기초잔액집계")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim bt거래처마스터_엑셀가져오기_2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀가져오기")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.tp기본정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed팩스 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.ed주민등록번호 = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ed긴급전화 = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ed사용자아이디 = New System.Windows.Forms.TextBox
        Me.ed적립포인트 = New System.Windows.Forms.TextBox
        Me.ed사용자암호 = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.ed암호힌트1 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.dt고객등급유효시작일자 = New System.Windows.Forms.DateTimePicker
        Me.cb고객등급 = New System.Windows.Forms.ComboBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cb거래처구분 = New System.Windows.Forms.ComboBox
        Me.ed전자우편 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.ed상가명_동 = New System.Windows.Forms.TextBox
        Me.cb상태 = New System.Windows.Forms.ComboBox
        Me.chk메일수신여부 = New System.Windows.Forms.CheckBox
        Me.btn우편번호 = New System.Windows.Forms.Button
        Me.ed암호힌트2 = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.dt고객등급유효종료일자 = New System.Windows.Forms.DateTimePicker
        Me.ed거래처코드 = New System.Windows.Forms.TextBox
        Me.ed여신한도액 = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.ed탈퇴일자 = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.btn적립포인트 = New System.Windows.Forms.Button
        Me.btn신규거래처코드 = New System.Windows.Forms.Button
        Me.ed결제계좌 = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.ed예금주 = New System.Windows.Forms.TextBox
        Me.ed여신일수 = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ucb결제은행 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.ed기초외상매입금액 = New System.Windows.Forms.TextBox
        Me.ed기초외상매출금액 = New System.Windows.Forms.TextBox
        Me.ed기초카드외상매출금액 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ed거래처명 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed주소 = New System.Windows.Forms.TextBox
        Me.ed우편번호 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed전화 = New System.Windows.Forms.TextBox
        Me.Label53 = New System.Windows.Forms.Label
        Me.cb고객담당자 = New System.Windows.Forms.ComboBox
        Me.chk계산서발행여부 = New System.Windows.Forms.CheckBox
        Me.tp사업자정보 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.Label9 = New System.Windows.Forms.Label
        Me.ed업태 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed업종 = New System.Windows.Forms.TextBox
        Me.ed주거래품목 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.ed상품DC율 = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ed홈페이지 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed비고 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ed사업자번호 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ed상호 = New System.Windows.Forms.TextBox
        Me.ed사업장주소 = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.ed사업장상가명_동 = New System.Windows.Forms.TextBox
        Me.btn사업장우편번호 = New System.Windows.Forms.Button
        Me.ed사업장우편번호 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ed담당자내선번호 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed담당자명 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ed담당자전자우편 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ed담당자긴급전화 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ed대표자명 = New System.Windows.Forms.TextBox
        Me.ed대표자전자우편 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed대표자내선번호 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.ed대표자긴급전화 = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.ed등록자 = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.ed등록일시 = New System.Windows.Forms.TextBox
        Me.ed수정자 = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.ed수정일시 = New System.Windows.Forms.TextBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ed여신한도수정일시 = New System.Windows.Forms.TextBox
        Me.ed여신한도수정자 = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.pnl기록 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnAppend = New Infragistics.Win.Misc.UltraButton
        Me.btnWrite = New Infragistics.Win.Misc.UltraButton
        Me.chk폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.ed외상매입잔액 = New System.Windows.Forms.TextBox
        Me.ed외상매출잔액 = New System.Windows.Forms.TextBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.chk항목초기화 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.sed검색어 = New System.Windows.Forms.TextBox
        Me.schk폐기여부 = New System.Windows.Forms.CheckBox
        Me.ed자료개수 = New System.Windows.Forms.TextBox
        Me.ed최대개수 = New System.Windows.Forms.TextBox
        Me.spread거래처마스터 = New FarPoint.Win.Spread.FpSpread
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm추가 = New System.Windows.Forms.MenuItem
        Me.pm수정 = New System.Windows.Forms.MenuItem
        Me.pm조회 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.pm폐기 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm영구삭제 = New System.Windows.Forms.MenuItem
        Me.spread거래처마스터_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl검색조건 = New System.Windows.Forms.Panel
        Me.Label44 = New System.Windows.Forms.Label
        Me.scb거래처구분 = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.schk사업자 = New System.Windows.Forms.CheckBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm3010_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frm3010_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.MainTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tp기본정보.SuspendLayout()
        CType(Me.ucb결제은행, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.tp사업자정보.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnl기록.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.spread거래처마스터, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread거래처마스터_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl검색조건.SuspendLayout()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainTabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'tp기본정보
        '
        Me.tp기본정보.Controls.Add(Me.Label14)
        Me.tp기본정보.Controls.Add(Me.ed팩스)
        Me.tp기본정보.Controls.Add(Me.Label22)
        Me.tp기본정보.Controls.Add(Me.ed주민등록번호)
        Me.tp기본정보.Controls.Add(Me.Label24)
        Me.tp기본정보.Controls.Add(Me.ed긴급전화)
        Me.tp기본정보.Controls.Add(Me.Label26)
        Me.tp기본정보.Controls.Add(Me.ed사용자아이디)
        Me.tp기본정보.Controls.Add(Me.ed적립포인트)
        Me.tp기본정보.Controls.Add(Me.ed사용자암호)
        Me.tp기본정보.Controls.Add(Me.Label27)
        Me.tp기본정보.Controls.Add(Me.ed암호힌트1)
        Me.tp기본정보.Controls.Add(Me.Label28)
        Me.tp기본정보.Controls.Add(Me.dt고객등급유효시작일자)
        Me.tp기본정보.Controls.Add(Me.cb고객등급)
        Me.tp기본정보.Controls.Add(Me.Label30)
        Me.tp기본정보.Controls.Add(Me.Label35)
        Me.tp기본정보.Controls.Add(Me.Label5)
        Me.tp기본정보.Controls.Add(Me.cb거래처구분)
        Me.tp기본정보.Controls.Add(Me.ed전자우편)
        Me.tp기본정보.Controls.Add(Me.Label32)
        Me.tp기본정보.Controls.Add(Me.Label29)
        Me.tp기본정보.Controls.Add(Me.ed상가명_동)
        Me.tp기본정보.Controls.Add(Me.cb상태)
        Me.tp기본정보.Controls.Add(Me.chk메일수신여부)
        Me.tp기본정보.Controls.Add(Me.btn우편번호)
        Me.tp기본정보.Controls.Add(Me.ed암호힌트2)
        Me.tp기본정보.Controls.Add(Me.Label33)
        Me.tp기본정보.Controls.Add(Me.Label8)
        Me.tp기본정보.Controls.Add(Me.dt고객등급유효종료일자)
        Me.tp기본정보.Controls.Add(Me.ed거래처코드)
        Me.tp기본정보.Controls.Add(Me.ed여신한도액)
        Me.tp기본정보.Controls.Add(Me.Label34)
        Me.tp기본정보.Controls.Add(Me.ed탈퇴일자)
        Me.tp기본정보.Controls.Add(Me.Label46)
        Me.tp기본정보.Controls.Add(Me.btn적립포인트)
        Me.tp기본정보.Controls.Add(Me.btn신규거래처코드)
        Me.tp기본정보.Controls.Add(Me.ed결제계좌)
        Me.tp기본정보.Controls.Add(Me.Label45)
        Me.tp기본정보.Controls.Add(Me.Label47)
        Me.tp기본정보.Controls.Add(Me.Label48)
        Me.tp기본정보.Controls.Add(Me.Label49)
        Me.tp기본정보.Controls.Add(Me.ed예금주)
        Me.tp기본정보.Controls.Add(Me.ed여신일수)
        Me.tp기본정보.Controls.Add(Me.Label50)
        Me.tp기본정보.Controls.Add(Me.Label6)
        Me.tp기본정보.Controls.Add(Me.ucb결제은행)
        Me.tp기본정보.Controls.Add(Me.GroupBox3)
        Me.tp기본정보.Controls.Add(Me.Label1)
        Me.tp기본정보.Controls.Add(Me.ed거래처명)
        Me.tp기본정보.Controls.Add(Me.Label3)
        Me.tp기본정보.Controls.Add(Me.ed주소)
        Me.tp기본정보.Controls.Add(Me.ed우편번호)
        Me.tp기본정보.Controls.Add(Me.Label13)
        Me.tp기본정보.Controls.Add(Me.ed전화)
        Me.tp기본정보.Controls.Add(Me.Label53)
        Me.tp기본정보.Controls.Add(Me.cb고객담당자)
        Me.tp기본정보.Controls.Add(Me.chk계산서발행여부)
        Me.tp기본정보.Location = New System.Drawing.Point(2, 21)
        Me.tp기본정보.Name = "tp기본정보"
        Me.tp기본정보.Size = New System.Drawing.Size(944, 229)
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(12, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 16)
        Me.Label14.TabIndex = 25
        Me.Label14.Text = "팩스:"
        '
        'ed팩스
        '
        Me.ed팩스.Location = New System.Drawing.Point(92, 156)
        Me.ed팩스.MaxLength = 32
        Me.ed팩스.Name = "ed팩스"
        Me.ed팩스.Size = New System.Drawing.Size(152, 21)
        Me.ed팩스.TabIndex = 27
        Me.ed팩스.Text = "1234-1234-1234"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(12, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 16)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "주민번호:"
        '
        'ed주민등록번호
        '
        Me.ed주민등록번호.Location = New System.Drawing.Point(92, 84)
        Me.ed주민등록번호.MaxLength = 14
        Me.ed주민등록번호.Name = "ed주민등록번호"
        Me.ed주민등록번호.Size = New System.Drawing.Size(152, 21)
        Me.ed주민등록번호.TabIndex = 24
        Me.ed주민등록번호.Text = "123456-1234567"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(12, 136)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 16)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "긴급 전화:"
        '
        'ed긴급전화
        '
        Me.ed긴급전화.Location = New System.Drawing.Point(92, 132)
        Me.ed긴급전화.MaxLength = 32
        Me.ed긴급전화.Name = "ed긴급전화"
        Me.ed긴급전화.Size = New System.Drawing.Size(152, 21)
        Me.ed긴급전화.TabIndex = 26
        Me.ed긴급전화.Text = "1234-1234-1234"
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(248, 88)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 16)
        Me.Label26.TabIndex = 101
        Me.Label26.Text = "사용자ID:"
        '
        'ed사용자아이디
        '
        Me.ed사용자아이디.Location = New System.Drawing.Point(328, 84)
        Me.ed사용자아이디.MaxLength = 32
        Me.ed사용자아이디.Name = "ed사용자아이디"
        Me.ed사용자아이디.Size = New System.Drawing.Size(152, 21)
        Me.ed사용자아이디.TabIndex = 35
        Me.ed사용자아이디.Text = "TextBox1"
        '
        'ed적립포인트
        '
        Me.ed적립포인트.Location = New System.Drawing.Point(328, 180)
        Me.ed적립포인트.Name = "ed적립포인트"
        Me.ed적립포인트.Size = New System.Drawing.Size(152, 21)
        Me.ed적립포인트.TabIndex = 40
        Me.ed적립포인트.Text = "123,456"
        Me.ed적립포인트.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed사용자암호
        '
        Me.ed사용자암호.Location = New System.Drawing.Point(328, 108)
        Me.ed사용자암호.MaxLength = 32
        Me.ed사용자암호.Name = "ed사용자암호"
        Me.ed사용자암호.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.ed사용자암호.Size = New System.Drawing.Size(152, 21)
        Me.ed사용자암호.TabIndex = 36
        Me.ed사용자암호.Text = "TextBox1"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(248, 112)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(76, 16)
        Me.Label27.TabIndex = 101
        Me.Label27.Text = "사용자암호:"
        '
        'ed암호힌트1
        '
        Me.ed암호힌트1.Location = New System.Drawing.Point(328, 132)
        Me.ed암호힌트1.MaxLength = FSIZE_DEMO
        Me.ed암호힌트1.Name = "ed암호힌트1"
        Me.ed암호힌트1.Size = New System.Drawing.Size(152, 21)
        Me.ed암호힌트1.TabIndex = 37
        Me.ed암호힌트1.Text = "TextBox1"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(248, 136)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(76, 16)
        Me.Label28.TabIndex = 101
        Me.Label28.Text = "암호힌트1:"
        '
        'dt고객등급유효시작일자
        '
        Me.dt고객등급유효시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt고객등급유효시작일자.Location = New System.Drawing.Point(552, 60)
        Me.dt고객등급유효시작일자.Name = "dt고객등급유효시작일자"
        Me.dt고객등급유효시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt고객등급유효시작일자.TabIndex = 42
        '
        'cb고객등급
        '
        Me.cb고객등급.Items.AddRange(New Object() {"A", "B", "C"})
        Me.cb고객등급.Location = New System.Drawing.Point(548, 36)
        Me.cb고객등급.Name = "cb고객등급"
        Me.cb고객등급.Size = New System.Drawing.Size(96, 20)
        Me.cb고객등급.TabIndex = 41
        Me.cb고객등급.Text = "A"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(248, 160)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 16)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "암호힌트2:"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Location = New System.Drawing.Point(484, 136)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(60, 16)
        Me.Label35.TabIndex = 101
        Me.Label35.Text = "탈퇴일자:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(12, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "전자우편:"
        '
        'cb거래처구분
        '
        Me.cb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb거래처구분.Items.AddRange(New Object() {"없음=0", "매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb거래처구분.Location = New System.Drawing.Point(92, 12)
        Me.cb거래처구분.Name = "cb거래처구분"
        Me.cb거래처구분.Size = New System.Drawing.Size(148, 20)
        Me.cb거래처구분.TabIndex = 20
        '
        'ed전자우편
        '
        Me.ed전자우편.Location = New System.Drawing.Point(92, 180)
        Me.ed전자우편.MaxLength = 128
        Me.ed전자우편.Name = "ed전자우편"
        Me.ed전자우편.Size = New System.Drawing.Size(152, 21)
        Me.ed전자우편.TabIndex = 28
        Me.ed전자우편.Text = "TextBox1"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Location = New System.Drawing.Point(12, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(76, 16)
        Me.Label32.TabIndex = 101
        Me.Label32.Text = "거래처구분:"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(484, 40)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 101
        Me.Label29.Text = "고객등급:"
        '
        'ed상가명_동
        '
        Me.ed상가명_동.Location = New System.Drawing.Point(328, 36)
        Me.ed상가명_동.MaxLength = FSIZE_DEMO
        Me.ed상가명_동.Name = "ed상가명_동"
        Me.ed상가명_동.Size = New System.Drawing.Size(152, 21)
        Me.ed상가명_동.TabIndex = 33
        Me.ed상가명_동.Text = "TextBox1"
        '
        'cb상태
        '
        Me.cb상태.Items.AddRange(New Object() {"Active", "Retired"})
        Me.cb상태.Location = New System.Drawing.Point(552, 108)
        Me.cb상태.Name = "cb상태"
        Me.cb상태.Size = New System.Drawing.Size(96, 20)
        Me.cb상태.TabIndex = 44
        Me.cb상태.Text = "Active"
        '
        'chk메일수신여부
        '
        Me.chk메일수신여부.BackColor = System.Drawing.Color.Transparent
        Me.chk메일수신여부.Location = New System.Drawing.Point(252, 60)
        Me.chk메일수신여부.Name = "chk메일수신여부"
        Me.chk메일수신여부.Size = New System.Drawing.Size(104, 20)
        Me.chk메일수신여부.TabIndex = 34
        Me.chk메일수신여부.Text = "메일수신 여부"
        '
        'btn우편번호
        '
        Me.btn우편번호.BackColor = System.Drawing.Color.Transparent
        Me.btn우편번호.Location = New System.Drawing.Point(248, 12)
        Me.btn우편번호.Name = "btn우편번호"
        Me.btn우편번호.Size = New System.Drawing.Size(75, 22)
        Me.btn우편번호.TabIndex = 30
        Me.btn우편번호.TabStop = False
        Me.btn우편번호.Text = "우편번호"
        '
        'ed암호힌트2
        '
        Me.ed암호힌트2.Location = New System.Drawing.Point(328, 156)
        Me.ed암호힌트2.MaxLength = FSIZE_DEMO
        Me.ed암호힌트2.Name = "ed암호힌트2"
        Me.ed암호힌트2.Size = New System.Drawing.Size(152, 21)
        Me.ed암호힌트2.TabIndex = 38
        Me.ed암호힌트2.Text = "TextBox1"
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Location = New System.Drawing.Point(484, 64)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(64, 16)
        Me.Label33.TabIndex = 101
        Me.Label33.Text = "유효기간:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(12, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 16)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "거래처코드:"
        '
        'dt고객등급유효종료일자
        '
        Me.dt고객등급유효종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt고객등급유효종료일자.Location = New System.Drawing.Point(552, 84)
        Me.dt고객등급유효종료일자.Name = "dt고객등급유효종료일자"
        Me.dt고객등급유효종료일자.Size = New System.Drawing.Size(96, 21)
        Me.dt고객등급유효종료일자.TabIndex = 43
        '
        'ed거래처코드
        '
        Me.ed거래처코드.Location = New System.Drawing.Point(92, 36)
        Me.ed거래처코드.MaxLength = 10
        Me.ed거래처코드.Name = "ed거래처코드"
        Me.ed거래처코드.Size = New System.Drawing.Size(104, 21)
        Me.ed거래처코드.TabIndex = 21
        Me.ed거래처코드.Text = "AA010001"
        '
        'ed여신한도액
        '
        Me.ed여신한도액.Location = New System.Drawing.Point(552, 156)
        Me.ed여신한도액.MaxLength = FSIZE_DEMO
        Me.ed여신한도액.Name = "ed여신한도액"
        Me.ed여신한도액.Size = New System.Drawing.Size(96, 21)
        Me.ed여신한도액.TabIndex = 46
        Me.ed여신한도액.Text = "1,234,567,890"
        Me.ed여신한도액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Location = New System.Drawing.Point(484, 112)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 16)
        Me.Label34.TabIndex = 101
        Me.Label34.Text = "상태:"
        '
        'ed탈퇴일자
        '
        Me.ed탈퇴일자.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ed탈퇴일자.Location = New System.Drawing.Point(552, 132)
        Me.ed탈퇴일자.Name = "ed탈퇴일자"
        Me.ed탈퇴일자.ReadOnly = True
        Me.ed탈퇴일자.Size = New System.Drawing.Size(96, 21)
        Me.ed탈퇴일자.TabIndex = 45
        Me.ed탈퇴일자.TabStop = False
        Me.ed탈퇴일자.Text = "TextBox1"
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Location = New System.Drawing.Point(484, 184)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(60, 16)
        Me.Label46.TabIndex = 101
        Me.Label46.Text = "여신일수:"
        '
        'btn적립포인트
        '
        Me.btn적립포인트.BackColor = System.Drawing.Color.Transparent
        Me.btn적립포인트.Enabled = False
        Me.btn적립포인트.Location = New System.Drawing.Point(248, 180)
        Me.btn적립포인트.Name = "btn적립포인트"
        Me.btn적립포인트.Size = New System.Drawing.Size(75, 22)
        Me.btn적립포인트.TabIndex = 39
        Me.btn적립포인트.Text = "적립포인트"
        '
        'btn신규거래처코드
        '
        Me.btn신규거래처코드.BackColor = System.Drawing.Color.Transparent
        Me.btn신규거래처코드.Location = New System.Drawing.Point(196, 36)
        Me.btn신규거래처코드.Name = "btn신규거래처코드"
        Me.btn신규거래처코드.Size = New System.Drawing.Size(44, 22)
        Me.btn신규거래처코드.TabIndex = 22
        Me.btn신규거래처코드.TabStop = False
        Me.btn신규거래처코드.Text = "신규"
        Me.ToolTip1.SetToolTip(Me.btn신규거래처코드, "신규 거래처 코드를 생성합니다.(거래처코드의 뒷 부분 4자리 숫자의 최종번호를 구하고 앞자릿 문자와 조합하여 코드를 생성합니다.")
        '
        'ed결제계좌
        '
        Me.ed결제계좌.Location = New System.Drawing.Point(732, 60)
        Me.ed결제계좌.MaxLength = FSIZE_DEMO
        Me.ed결제계좌.Name = "ed결제계좌"
        Me.ed결제계좌.Size = New System.Drawing.Size(160, 21)
        Me.ed결제계좌.TabIndex = 51
        Me.ed결제계좌.Text = "123-12-1234567"
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.Transparent
        Me.Label45.Location = New System.Drawing.Point(484, 160)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(60, 16)
        Me.Label45.TabIndex = 101
        Me.Label45.Text = "여신한도:"
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Location = New System.Drawing.Point(652, 40)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(76, 16)
        Me.Label47.TabIndex = 101
        Me.Label47.Text = "결제은행:"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Location = New System.Drawing.Point(652, 64)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(76, 16)
        Me.Label48.TabIndex = 101
        Me.Label48.Text = "결제계좌:"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Location = New System.Drawing.Point(652, 88)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(76, 16)
        Me.Label49.TabIndex = 101
        Me.Label49.Text = "예금주:"
        '
        'ed예금주
        '
        Me.ed예금주.Location = New System.Drawing.Point(732, 84)
        Me.ed예금주.MaxLength = FSIZE_DEMO
        Me.ed예금주.Name = "ed예금주"
        Me.ed예금주.Size = New System.Drawing.Size(160, 21)
        Me.ed예금주.TabIndex = 52
        Me.ed예금주.Text = "홍길동"
        '
        'ed여신일수
        '
        Me.ed여신일수.Location = New System.Drawing.Point(552, 180)
        Me.ed여신일수.MaxLength = FSIZE_DEMO
        Me.ed여신일수.Name = "ed여신일수"
        Me.ed여신일수.Size = New System.Drawing.Size(72, 21)
        Me.ed여신일수.TabIndex = 47
        Me.ed여신일수.Text = "123"
        Me.ed여신일수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Location = New System.Drawing.Point(624, 184)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(20, 16)
        Me.Label50.TabIndex = 101
        Me.Label50.Text = "일"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(248, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 101
        Me.Label6.Text = "상가명_동:"
        '
        'ucb결제은행
        '
        Me.ucb결제은행.Location = New System.Drawing.Point(732, 36)
        Me.ucb결제은행.MaxDropDownItems = 24
        Me.ucb결제은행.Name = "ucb결제은행"
        Me.ucb결제은행.Size = New System.Drawing.Size(160, 21)
        Me.ucb결제은행.TabIndex = FSIZE_DEMO
        Me.ucb결제은행.Text = "UltraComboEditor1"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.ed기초외상매입금액)
        Me.GroupBox3.Controls.Add(Me.ed기초외상매출금액)
        Me.GroupBox3.Controls.Add(Me.ed기초카드외상매출금액)
        Me.GroupBox3.Location = New System.Drawing.Point(652, 116)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 84)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "기초 외상잔액:"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(8, 20)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(80, 16)
        Me.Label39.TabIndex = 44
        Me.Label39.Text = "외상매입금:"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(8, 40)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(80, 16)
        Me.Label40.TabIndex = 44
        Me.Label40.Text = "외상매출금:"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(8, 60)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(100, 16)
        Me.Label41.TabIndex = 44
        Me.Label41.Text = "카드외상매출금:"
        '
        'ed기초외상매입금액
        '
        Me.ed기초외상매입금액.ForeColor = System.Drawing.Color.Blue
        Me.ed기초외상매입금액.Location = New System.Drawing.Point(108, 16)
        Me.ed기초외상매입금액.Name = "ed기초외상매입금액"
        Me.ed기초외상매입금액.Size = New System.Drawing.Size(116, 21)
        Me.ed기초외상매입금액.TabIndex = 1
        Me.ed기초외상매입금액.Text = "12,345,678,901"
        Me.ed기초외상매입금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed기초외상매출금액
        '
        Me.ed기초외상매출금액.ForeColor = System.Drawing.Color.Red
        Me.ed기초외상매출금액.Location = New System.Drawing.Point(108, 36)
        Me.ed기초외상매출금액.Name = "ed기초외상매출금액"
        Me.ed기초외상매출금액.Size = New System.Drawing.Size(116, 21)
        Me.ed기초외상매출금액.TabIndex = 2
        Me.ed기초외상매출금액.Text = "12,345,678,901"
        Me.ed기초외상매출금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed기초카드외상매출금액
        '
        Me.ed기초카드외상매출금액.Location = New System.Drawing.Point(108, 56)
        Me.ed기초카드외상매출금액.Name = "ed기초카드외상매출금액"
        Me.ed기초카드외상매출금액.Size = New System.Drawing.Size(116, 21)
        Me.ed기초카드외상매출금액.TabIndex = 3
        Me.ed기초카드외상매출금액.Text = "12,345,678,901"
        Me.ed기초카드외상매출금액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "거래처명:"
        '
        'ed거래처명
        '
        Me.ed거래처명.Location = New System.Drawing.Point(92, 60)
        Me.ed거래처명.MaxLength = FSIZE_DEMO
        Me.ed거래처명.Name = "ed거래처명"
        Me.ed거래처명.Size = New System.Drawing.Size(152, 21)
        Me.ed거래처명.TabIndex = 23
        Me.ed거래처명.Text = "주식회사 호랑이"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(400, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 16)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "주소:"
        '
        'ed주소
        '
        Me.ed주소.Location = New System.Drawing.Point(448, 12)
        Me.ed주소.MaxLength = 255
        Me.ed주소.Name = "ed주소"
        Me.ed주소.Size = New System.Drawing.Size(444, 21)
        Me.ed주소.TabIndex = 32
        Me.ed주소.Text = "TextBox1"
        '
        'ed우편번호
        '
        Me.ed우편번호.Location = New System.Drawing.Point(328, 12)
        Me.ed우편번호.MaxLength = 7
        Me.ed우편번호.Name = "ed우편번호"
        Me.ed우편번호.Size = New System.Drawing.Size(72, 21)
        Me.ed우편번호.TabIndex = 31
        Me.ed우편번호.Text = "TextBox1"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(12, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 16)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "전화:"
        '
        'ed전화
        '
        Me.ed전화.Location = New System.Drawing.Point(92, 108)
        Me.ed전화.MaxLength = 32
        Me.ed전화.Name = "ed전화"
        Me.ed전화.Size = New System.Drawing.Size(152, 21)
        Me.ed전화.TabIndex = 25
        Me.ed전화.Text = "1234-1234-1234"
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Location = New System.Drawing.Point(652, 208)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(76, 16)
        Me.Label53.TabIndex = 101
        Me.Label53.Text = "영업담당자:"
        '
        'cb고객담당자
        '
        Me.cb고객담당자.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb고객담당자.Items.AddRange(New Object() {"없음=0", "매입처=1", "매출처=2", "매입매출처=3"})
        Me.cb고객담당자.Location = New System.Drawing.Point(732, 204)
        Me.cb고객담당자.Name = "cb고객담당자"
        Me.cb고객담당자.Size = New System.Drawing.Size(160, 20)
        Me.cb고객담당자.TabIndex = 54
        '
        'chk계산서발행여부
        '
        Me.chk계산서발행여부.BackColor = System.Drawing.Color.Transparent
        Me.chk계산서발행여부.ForeColor = System.Drawing.Color.Green
        Me.chk계산서발행여부.Location = New System.Drawing.Point(488, 204)
        Me.chk계산서발행여부.Name = "chk계산서발행여부"
        Me.chk계산서발행여부.Size = New System.Drawing.Size(124, 20)
        Me.chk계산서발행여부.TabIndex = 48
        Me.chk계산서발행여부.Text = "계산서발행 여부"
        '
        'tp사업자정보
        '
        Me.tp사업자정보.Controls.Add(Me.Label9)
        Me.tp사업자정보.Controls.Add(Me.ed업태)
        Me.tp사업자정보.Controls.Add(Me.Label10)
        Me.tp사업자정보.Controls.Add(Me.ed업종)
        Me.tp사업자정보.Controls.Add(Me.ed주거래품목)
        Me.tp사업자정보.Controls.Add(Me.Label17)
        Me.tp사업자정보.Controls.Add(Me.Label18)
        Me.tp사업자정보.Controls.Add(Me.ed상품DC율)
        Me.tp사업자정보.Controls.Add(Me.Label19)
        Me.tp사업자정보.Controls.Add(Me.ed홈페이지)
        Me.tp사업자정보.Controls.Add(Me.Label20)
        Me.tp사업자정보.Controls.Add(Me.ed비고)
        Me.tp사업자정보.Controls.Add(Me.Label2)
        Me.tp사업자정보.Controls.Add(Me.ed사업자번호)
        Me.tp사업자정보.Controls.Add(Me.Label23)
        Me.tp사업자정보.Controls.Add(Me.ed상호)
        Me.tp사업자정보.Controls.Add(Me.ed사업장주소)
        Me.tp사업자정보.Controls.Add(Me.Label37)
        Me.tp사업자정보.Controls.Add(Me.Label38)
        Me.tp사업자정보.Controls.Add(Me.ed사업장상가명_동)
        Me.tp사업자정보.Controls.Add(Me.btn사업장우편번호)
        Me.tp사업자정보.Controls.Add(Me.ed사업장우편번호)
        Me.tp사업자정보.Controls.Add(Me.GroupBox2)
        Me.tp사업자정보.Controls.Add(Me.GroupBox1)
        Me.tp사업자정보.Controls.Add(Me.Label60)
        Me.tp사업자정보.Controls.Add(Me.Label61)
        Me.tp사업자정보.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp사업자정보.Name = "tp사업자정보"
        Me.tp사업자정보.Size = New System.Drawing.Size(944, 229)
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(16, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 87
        Me.Label9.Text = "업태:"
        '
        'ed업태
        '
        Me.ed업태.Location = New System.Drawing.Point(92, 112)
        Me.ed업태.MaxLength = FSIZE_DEMO
        Me.ed업태.Name = "ed업태"
        Me.ed업태.Size = New System.Drawing.Size(152, 21)
        Me.ed업태.TabIndex = 106
        Me.ed업태.Text = "TextBox1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(16, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 86
        Me.Label10.Text = "종목:"
        '
        'ed업종
        '
        Me.ed업종.Location = New System.Drawing.Point(92, 136)
        Me.ed업종.MaxLength = 255
        Me.ed업종.Name = "ed업종"
        Me.ed업종.Size = New System.Drawing.Size(152, 21)
        Me.ed업종.TabIndex = 107
        Me.ed업종.Text = "TextBox1"
        '
        'ed주거래품목
        '
        Me.ed주거래품목.Location = New System.Drawing.Point(92, 160)
        Me.ed주거래품목.MaxLength = 255
        Me.ed주거래품목.Name = "ed주거래품목"
        Me.ed주거래품목.Size = New System.Drawing.Size(152, 21)
        Me.ed주거래품목.TabIndex = 108
        Me.ed주거래품목.Text = "TextBox1"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(16, 164)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 89
        Me.Label17.Text = "주거래품목:"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(16, 188)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 16)
        Me.Label18.TabIndex = 88
        Me.Label18.Text = "DC율:"
        '
        'ed상품DC율
        '
        Me.ed상품DC율.Location = New System.Drawing.Point(92, 184)
        Me.ed상품DC율.Name = "ed상품DC율"
        Me.ed상품DC율.Size = New System.Drawing.Size(152, 21)
        Me.ed상품DC율.TabIndex = 109
        Me.ed상품DC율.Text = "TextBox1"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(268, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 16)
        Me.Label19.TabIndex = 91
        Me.Label19.Text = "홈페이지:"
        '
        'ed홈페이지
        '
        Me.ed홈페이지.Location = New System.Drawing.Point(344, 8)
        Me.ed홈페이지.MaxLength = 128
        Me.ed홈페이지.Name = "ed홈페이지"
        Me.ed홈페이지.Size = New System.Drawing.Size(416, 21)
        Me.ed홈페이지.TabIndex = 110
        Me.ed홈페이지.Text = "TextBox1"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(268, 36)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 16)
        Me.Label20.TabIndex = 90
        Me.Label20.Text = "비고:"
        '
        'ed비고
        '
        Me.ed비고.Location = New System.Drawing.Point(344, 32)
        Me.ed비고.MaxLength = 128
        Me.ed비고.Name = "ed비고"
        Me.ed비고.Size = New System.Drawing.Size(416, 21)
        Me.ed비고.TabIndex = 111
        Me.ed비고.Text = "TextBox1"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(16, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "사업자번호:"
        '
        'ed사업자번호
        '
        Me.ed사업자번호.Location = New System.Drawing.Point(92, 36)
        Me.ed사업자번호.MaxLength = 12
        Me.ed사업자번호.Name = "ed사업자번호"
        Me.ed사업자번호.Size = New System.Drawing.Size(152, 21)
        Me.ed사업자번호.TabIndex = 101
        Me.ed사업자번호.Text = "123-12-12345"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(16, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(76, 16)
        Me.Label23.TabIndex = 76
        Me.Label23.Text = "상호:"
        '
        'ed상호
        '
        Me.ed상호.Location = New System.Drawing.Point(92, 12)
        Me.ed상호.MaxLength = FSIZE_DEMO
        Me.ed상호.Name = "ed상호"
        Me.ed상호.Size = New System.Drawing.Size(152, 21)
        Me.ed상호.TabIndex = 100
        Me.ed상호.Text = "123-12-12345"
        '
        'ed사업장주소
        '
        Me.ed사업장주소.Location = New System.Drawing.Point(256, 60)
        Me.ed사업장주소.MaxLength = 255
        Me.ed사업장주소.Name = "ed사업장주소"
        Me.ed사업장주소.Size = New System.Drawing.Size(504, 21)
        Me.ed사업장주소.TabIndex = 104
        Me.ed사업장주소.Text = "TextBox1"
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Location = New System.Drawing.Point(176, 64)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(76, 16)
        Me.Label37.TabIndex = 87
        Me.Label37.Text = "사업장주소:"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Location = New System.Drawing.Point(16, 88)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(76, 16)
        Me.Label38.TabIndex = 76
        Me.Label38.Text = "상가명_동:"
        '
        'ed사업장상가명_동
        '
        Me.ed사업장상가명_동.Location = New System.Drawing.Point(92, 88)
        Me.ed사업장상가명_동.MaxLength = FSIZE_DEMO
        Me.ed사업장상가명_동.Name = "ed사업장상가명_동"
        Me.ed사업장상가명_동.Size = New System.Drawing.Size(152, 21)
        Me.ed사업장상가명_동.TabIndex = 105
        Me.ed사업장상가명_동.Text = "123-12-12345"
        '
        'btn사업장우편번호
        '
        Me.btn사업장우편번호.BackColor = System.Drawing.Color.Transparent
        Me.btn사업장우편번호.Location = New System.Drawing.Point(16, 60)
        Me.btn사업장우편번호.Name = "btn사업장우편번호"
        Me.btn사업장우편번호.Size = New System.Drawing.Size(75, 22)
        Me.btn사업장우편번호.TabIndex = 102
        Me.btn사업장우편번호.Text = "우편번호"
        '
        'ed사업장우편번호
        '
        Me.ed사업장우편번호.Location = New System.Drawing.Point(92, 60)
        Me.ed사업장우편번호.MaxLength = 7
        Me.ed사업장우편번호.Name = "ed사업장우편번호"
        Me.ed사업장우편번호.Size = New System.Drawing.Size(72, 21)
        Me.ed사업장우편번호.TabIndex = 103
        Me.ed사업장우편번호.Text = "TextBox1"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ed담당자내선번호)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.ed담당자명)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ed담당자전자우편)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.ed담당자긴급전화)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Location = New System.Drawing.Point(520, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(252, 124)
        Me.GroupBox2.TabIndex = 130
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "자사 담당자"
        '
        'ed담당자내선번호
        '
        Me.ed담당자내선번호.Location = New System.Drawing.Point(88, 44)
        Me.ed담당자내선번호.MaxLength = 32
        Me.ed담당자내선번호.Name = "ed담당자내선번호"
        Me.ed담당자내선번호.Size = New System.Drawing.Size(152, 21)
        Me.ed담당자내선번호.TabIndex = 131
        Me.ed담당자내선번호.Text = "TextBox1"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(12, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 16)
        Me.Label15.TabIndex = 83
        Me.Label15.Text = "담당자긴급:"
        '
        'ed담당자명
        '
        Me.ed담당자명.Location = New System.Drawing.Point(88, 20)
        Me.ed담당자명.MaxLength = 32
        Me.ed담당자명.Name = "ed담당자명"
        Me.ed담당자명.Size = New System.Drawing.Size(152, 21)
        Me.ed담당자명.TabIndex = 130
        Me.ed담당자명.Text = "TextBox1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 92
        Me.Label4.Text = "담당자명:"
        '
        'ed담당자전자우편
        '
        Me.ed담당자전자우편.Location = New System.Drawing.Point(88, 92)
        Me.ed담당자전자우편.MaxLength = 128
        Me.ed담당자전자우편.Name = "ed담당자전자우편"
        Me.ed담당자전자우편.Size = New System.Drawing.Size(152, 21)
        Me.ed담당자전자우편.TabIndex = 133
        Me.ed담당자전자우편.Text = "TextBox1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 16)
        Me.Label7.TabIndex = 84
        Me.Label7.Text = "담당자내선:"
        '
        'ed담당자긴급전화
        '
        Me.ed담당자긴급전화.Location = New System.Drawing.Point(88, 68)
        Me.ed담당자긴급전화.MaxLength = 32
        Me.ed담당자긴급전화.Name = "ed담당자긴급전화"
        Me.ed담당자긴급전화.Size = New System.Drawing.Size(152, 21)
        Me.ed담당자긴급전화.TabIndex = 132
        Me.ed담당자긴급전화.Text = "TextBox1"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(12, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 16)
        Me.Label16.TabIndex = 82
        Me.Label16.Text = "전자우편:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ed대표자명)
        Me.GroupBox1.Controls.Add(Me.ed대표자전자우편)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.ed대표자내선번호)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.ed대표자긴급전화)
        Me.GroupBox1.Location = New System.Drawing.Point(256, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 124)
        Me.GroupBox1.TabIndex = 120
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "대표자"
        '
        'ed대표자명
        '
        Me.ed대표자명.Location = New System.Drawing.Point(88, 20)
        Me.ed대표자명.Name = "ed대표자명"
        Me.ed대표자명.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자명.TabIndex = 120
        Me.ed대표자명.Text = "TextBox1"
        '
        'ed대표자전자우편
        '
        Me.ed대표자전자우편.Location = New System.Drawing.Point(88, 92)
        Me.ed대표자전자우편.Name = "ed대표자전자우편"
        Me.ed대표자전자우편.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자전자우편.TabIndex = 123
        Me.ed대표자전자우편.Text = "TextBox1"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 16)
        Me.Label12.TabIndex = 77
        Me.Label12.Text = "대표자내선:"
        '
        'ed대표자내선번호
        '
        Me.ed대표자내선번호.Location = New System.Drawing.Point(88, 44)
        Me.ed대표자내선번호.Name = "ed대표자내선번호"
        Me.ed대표자내선번호.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자내선번호.TabIndex = 121
        Me.ed대표자내선번호.Text = "TextBox1"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(12, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 16)
        Me.Label21.TabIndex = 74
        Me.Label21.Text = "대표자긴급:"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 75
        Me.Label11.Text = "대표자명:"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(12, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 16)
        Me.Label25.TabIndex = 104
        Me.Label25.Text = "전자우편:"
        '
        'ed대표자긴급전화
        '
        Me.ed대표자긴급전화.Location = New System.Drawing.Point(88, 68)
        Me.ed대표자긴급전화.Name = "ed대표자긴급전화"
        Me.ed대표자긴급전화.Size = New System.Drawing.Size(152, 21)
        Me.ed대표자긴급전화.TabIndex = 122
        Me.ed대표자긴급전화.Text = "TextBox1"
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.Transparent
        Me.Label60.ForeColor = System.Drawing.Color.Blue
        Me.Label60.Location = New System.Drawing.Point(780, 96)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(156, 48)
        Me.Label60.TabIndex = 82
        Me.Label60.Text = "% [자사 담당자]는 자사를 담당하는 거래처의 직원을 의미합니다."
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.Transparent
        Me.Label61.ForeColor = System.Drawing.Color.Blue
        Me.Label61.Location = New System.Drawing.Point(780, 148)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(156, 48)
        Me.Label61.TabIndex = 82
        Me.Label61.Text = "% 거래처담당 영업사원은 [기본정보]에서 지정합니다"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox4)
        Me.UltraTabPageControl1.Controls.Add(Me.GroupBox5)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(944, 229)
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label54)
        Me.GroupBox4.Controls.Add(Me.ed등록자)
        Me.GroupBox4.Controls.Add(Me.Label55)
        Me.GroupBox4.Controls.Add(Me.ed등록일시)
        Me.GroupBox4.Controls.Add(Me.ed수정자)
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.ed수정일시)
        Me.GroupBox4.Controls.Add(Me.Label56)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(212, 132)
        Me.GroupBox4.TabIndex = 112
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "거래처정보"
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.ForeColor = System.Drawing.Color.Green
        Me.Label54.Location = New System.Drawing.Point(12, 28)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(52, 16)
        Me.Label54.TabIndex = 109
        Me.Label54.Text = "등록자:"
        '
        'ed등록자
        '
        Me.ed등록자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록자.Location = New System.Drawing.Point(72, 24)
        Me.ed등록자.MaxLength = 128
        Me.ed등록자.Name = "ed등록자"
        Me.ed등록자.Size = New System.Drawing.Size(124, 21)
        Me.ed등록자.TabIndex = 107
        Me.ed등록자.TabStop = False
        Me.ed등록자.Text = "TextBox1"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.ForeColor = System.Drawing.Color.Green
        Me.Label55.Location = New System.Drawing.Point(12, 52)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(60, 16)
        Me.Label55.TabIndex = 111
        Me.Label55.Text = "등록일시:"
        '
        'ed등록일시
        '
        Me.ed등록일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed등록일시.Location = New System.Drawing.Point(72, 48)
        Me.ed등록일시.MaxLength = 128
        Me.ed등록일시.Name = "ed등록일시"
        Me.ed등록일시.Size = New System.Drawing.Size(124, 21)
        Me.ed등록일시.TabIndex = 104
        Me.ed등록일시.TabStop = False
        Me.ed등록일시.Text = "2005-12-31 24:12:12"
        '
        'ed수정자
        '
        Me.ed수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정자.Location = New System.Drawing.Point(72, 72)
        Me.ed수정자.MaxLength = 128
        Me.ed수정자.Name = "ed수정자"
        Me.ed수정자.Size = New System.Drawing.Size(124, 21)
        Me.ed수정자.TabIndex = 106
        Me.ed수정자.TabStop = False
        Me.ed수정자.Text = "TextBox1"
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.Transparent
        Me.Label57.ForeColor = System.Drawing.Color.Red
        Me.Label57.Location = New System.Drawing.Point(12, 76)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(52, 16)
        Me.Label57.TabIndex = 108
        Me.Label57.Text = "수정자:"
        '
        'ed수정일시
        '
        Me.ed수정일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed수정일시.Location = New System.Drawing.Point(72, 96)
        Me.ed수정일시.MaxLength = 128
        Me.ed수정일시.Name = "ed수정일시"
        Me.ed수정일시.Size = New System.Drawing.Size(124, 21)
        Me.ed수정일시.TabIndex = 105
        Me.ed수정일시.TabStop = False
        Me.ed수정일시.Text = "2005-12-31 24:12:12"
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.ForeColor = System.Drawing.Color.Red
        Me.Label56.Location = New System.Drawing.Point(12, 100)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(60, 16)
        Me.Label56.TabIndex = 110
        Me.Label56.Text = "수정일시:"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.ed여신한도수정일시)
        Me.GroupBox5.Controls.Add(Me.ed여신한도수정자)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Controls.Add(Me.Label59)
        Me.GroupBox5.Location = New System.Drawing.Point(232, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(276, 132)
        Me.GroupBox5.TabIndex = 112
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "여신한도"
        '
        'ed여신한도수정일시
        '
        Me.ed여신한도수정일시.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed여신한도수정일시.Location = New System.Drawing.Point(136, 48)
        Me.ed여신한도수정일시.MaxLength = 128
        Me.ed여신한도수정일시.Name = "ed여신한도수정일시"
        Me.ed여신한도수정일시.Size = New System.Drawing.Size(124, 21)
        Me.ed여신한도수정일시.TabIndex = 105
        Me.ed여신한도수정일시.TabStop = False
        Me.ed여신한도수정일시.Text = "2005-12-31 24:12:12"
        '
        'ed여신한도수정자
        '
        Me.ed여신한도수정자.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ed여신한도수정자.Location = New System.Drawing.Point(136, 24)
        Me.ed여신한도수정자.MaxLength = 128
        Me.ed여신한도수정자.Name = "ed여신한도수정자"
        Me.ed여신한도수정자.Size = New System.Drawing.Size(124, 21)
        Me.ed여신한도수정자.TabIndex = 106
        Me.ed여신한도수정자.TabStop = False
        Me.ed여신한도수정자.Text = "TextBox1"
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.Transparent
        Me.Label58.ForeColor = System.Drawing.Color.Red
        Me.Label58.Location = New System.Drawing.Point(12, 52)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(124, 16)
        Me.Label58.TabIndex = 110
        Me.Label58.Text = "등록/수정일시:"
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.Transparent
        Me.Label59.ForeColor = System.Drawing.Color.Red
        Me.Label59.Location = New System.Drawing.Point(12, 28)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(124, 16)
        Me.Label59.TabIndex = 108
        Me.Label59.Text = "등록자/최종 수정자:"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 611)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(948, 22)
        Me.StatusBar1.TabIndex = 8
        Me.StatusBar1.Text = "StatusBar1"
        '
        'pnl기록
        '
        Me.pnl기록.BackColor = System.Drawing.Color.Transparent
        Me.pnl기록.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl기록.Controls.Add(Me.Panel3)
        Me.pnl기록.Controls.Add(Me.chk폐기여부)
        Me.pnl기록.Controls.Add(Me.Label51)
        Me.pnl기록.Controls.Add(Me.ed외상매입잔액)
        Me.pnl기록.Controls.Add(Me.ed외상매출잔액)
        Me.pnl기록.Controls.Add(Me.Label52)
        Me.pnl기록.Controls.Add(Me.chk항목초기화)
        Me.pnl기록.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl기록.Location = New System.Drawing.Point(0, 575)
        Me.pnl기록.Name = "pnl기록"
        Me.pnl기록.Size = New System.Drawing.Size(948, 36)
        Me.pnl기록.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.btnAppend)
        Me.Panel3.Controls.Add(Me.btnWrite)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(744, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(200, 32)
        Me.Panel3.TabIndex = 73
        '
        'btnAppend
        '
        Me.btnAppend.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnAppend.Location = New System.Drawing.Point(12, 4)
        Me.btnAppend.Name = "btnAppend"
        Me.btnAppend.Size = New System.Drawing.Size(75, 24)
        Me.btnAppend.TabIndex = 74
        Me.btnAppend.Text = "추가(F12)"
        Me.ToolTip1.SetToolTip(Me.btnAppend, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'btnWrite
        '
        Me.btnWrite.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btnWrite.Location = New System.Drawing.Point(96, 4)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(75, 24)
        Me.btnWrite.TabIndex = 75
        Me.btnWrite.Text = "기록(F12)"
        Me.ToolTip1.SetToolTip(Me.btnWrite, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'chk폐기여부
        '
        Me.chk폐기여부.Enabled = False
        Me.chk폐기여부.Location = New System.Drawing.Point(12, 8)
        Me.chk폐기여부.Name = "chk폐기여부"
        Me.chk폐기여부.Size = New System.Drawing.Size(80, 20)
        Me.chk폐기여부.TabIndex = 70
        Me.chk폐기여부.TabStop = False
        Me.chk폐기여부.Text = "폐기 여부"
        '
        'Label51
        '
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.Location = New System.Drawing.Point(328, 10)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(88, 16)
        Me.Label51.TabIndex = 44
        Me.Label51.Text = "외상매입잔액:"
        '
        'ed외상매입잔액
        '
        Me.ed외상매입잔액.ForeColor = System.Drawing.Color.Blue
        Me.ed외상매입잔액.Location = New System.Drawing.Point(416, 6)
        Me.ed외상매입잔액.Name = "ed외상매입잔액"
        Me.ed외상매입잔액.ReadOnly = True
        Me.ed외상매입잔액.Size = New System.Drawing.Size(116, 21)
        Me.ed외상매입잔액.TabIndex = 72
        Me.ed외상매입잔액.Text = "12,345,678,901"
        Me.ed외상매입잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ed외상매출잔액
        '
        Me.ed외상매출잔액.ForeColor = System.Drawing.Color.Red
        Me.ed외상매출잔액.Location = New System.Drawing.Point(200, 6)
        Me.ed외상매출잔액.Name = "ed외상매출잔액"
        Me.ed외상매출잔액.ReadOnly = True
        Me.ed외상매출잔액.Size = New System.Drawing.Size(116, 21)
        Me.ed외상매출잔액.TabIndex = 71
        Me.ed외상매출잔액.Text = "12,345,678,901"
        Me.ed외상매출잔액.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label52
        '
        Me.Label52.ForeColor = System.Drawing.Color.Red
        Me.Label52.Location = New System.Drawing.Point(112, 10)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(88, 16)
        Me.Label52.TabIndex = 44
        Me.Label52.Text = "외상매출잔액:"
        '
        'chk항목초기화
        '
        Me.chk항목초기화.Location = New System.Drawing.Point(548, 8)
        Me.chk항목초기화.Name = "chk항목초기화"
        Me.chk항목초기화.Size = New System.Drawing.Size(168, 20)
        Me.chk항목초기화.TabIndex = 70
        Me.chk항목초기화.TabStop = False
        Me.chk항목초기화.Text = "신규추가 시 항목 초기화"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.btn검색.Location = New System.Drawing.Point(416, 8)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 4
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색 조건과 일치하는 자료를 검색합니다.")
        '
        'sed검색어
        '
        Me.sed검색어.Location = New System.Drawing.Point(300, 8)
        Me.sed검색어.Name = "sed검색어"
        Me.sed검색어.Size = New System.Drawing.Size(112, 21)
        Me.sed검색어.TabIndex = 3
        Me.sed검색어.Text = ""
        Me.ToolTip1.SetToolTip(Me.sed검색어, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, " & _
                "거래처코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'schk폐기여부
        '
        Me.schk폐기여부.Location = New System.Drawing.Point(500, 8)
        Me.schk폐기여부.Name = "schk폐기여부"
        Me.schk폐기여부.Size = New System.Drawing.Size(92, 20)
        Me.schk폐기여부.TabIndex = 5
        Me.schk폐기여부.Text = "폐기된자료"
        Me.ToolTip1.SetToolTip(Me.schk폐기여부, "폐기된 자료를 검색합니다.")
        '
        'ed자료개수
        '
        Me.ed자료개수.Location = New System.Drawing.Point(660, 8)
        Me.ed자료개수.Name = "ed자료개수"
        Me.ed자료개수.ReadOnly = True
        Me.ed자료개수.Size = New System.Drawing.Size(60, 21)
        Me.ed자료개수.TabIndex = 6
        Me.ed자료개수.TabStop = False
        Me.ed자료개수.Text = ""
        Me.ed자료개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed자료개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, " & _
                "거래처코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'ed최대개수
        '
        Me.ed최대개수.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ed최대개수.Location = New System.Drawing.Point(788, 8)
        Me.ed최대개수.Name = "ed최대개수"
        Me.ed최대개수.Size = New System.Drawing.Size(48, 21)
        Me.ed최대개수.TabIndex = 7
        Me.ed최대개수.TabStop = False
        Me.ed최대개수.Text = ""
        Me.ed최대개수.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.ed최대개수, "찾으려는 자료에 포함된 단어를 입력하고 엔터키를 누르십시오(비교항목=사용자ID, " & _
                "거래처코드, 거래처명, 사업자번호, 상호, 대표자명, 전화, 주소)")
        '
        'spread거래처마스터
        '
        Me.spread거래처마스터.ContextMenu = Me.ContextMenu1
        Me.spread거래처마스터.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread거래처마스터.Location = New System.Drawing.Point(0, 64)
        Me.spread거래처마스터.Name = "spread거래처마스터"
        Me.spread거래처마스터.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread거래처마스터_Sheet1})
        Me.spread거래처마스터.Size = New System.Drawing.Size(948, 259)
        Me.spread거래처마스터.TabIndex = 2
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm추가, Me.pm수정, Me.pm조회, Me.MenuItem6, Me.pm폐기, Me.MenuItem1, Me.pm영구삭제})
        '
        'pm추가
        '
        Me.pm추가.Index = 0
        Me.pm추가.Text = "추가"
        '
        'pm수정
        '
        Me.pm수정.Index = 1
        Me.pm수정.Text = "수정"
        '
        'pm조회
        '
        Me.pm조회.Index = 2
        Me.pm조회.Text = "조회"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'pm폐기
        '
        Me.pm폐기.Index = 4
        Me.pm폐기.Text = "폐기"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'pm영구삭제
        '
        Me.pm영구삭제.Index = 6
        Me.pm영구삭제.Text = "영구 삭제"
        '
        'spread거래처마스터_Sheet1
        '
        Me.spread거래처마스터_Sheet1.Reset()
        Me.spread거래처마스터_Sheet1.ColumnCount = 20
        Me.spread거래처마스터_Sheet1.RowCount = 1
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 3).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 3).Text = "123-12-12345"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 6).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 6).Text = "123-1234-1234"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 8).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 8).Text = "123-1234-1234"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 9).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 9).Text = "123-1234-1234"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 10).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 10).Text = "123-1234-1234"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 11).ParseFormatString = "G"
        Me.spread거래처마스터_Sheet1.Cells.Get(0, 11).Text = "1234-1234"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "사용자ID"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "거래처코드"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "거래처명"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "사업자번호"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "상호"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대표자명"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "대표자긴급"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "담당자명"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "담당자긴급"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "전화"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "긴급전화"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "팩스"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "상가명"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "현외상잔액"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "주소"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 15).Text = "사업장우편번호"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 16).Text = "사업장주소"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 17).Text = "업태"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 18).Text = "종목"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Cells.Get(0, 19).Text = "ID"
        Me.spread거래처마스터_Sheet1.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(0).Label = "사용자ID"
        Me.spread거래처마스터_Sheet1.Columns.Get(0).Width = 94.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(1).Label = "거래처코드"
        Me.spread거래처마스터_Sheet1.Columns.Get(1).Width = 72.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(2).Label = "거래처명"
        Me.spread거래처마스터_Sheet1.Columns.Get(2).Width = 97.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(3).Label = "사업자번호"
        Me.spread거래처마스터_Sheet1.Columns.Get(3).Width = 91.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(4).Label = "상호"
        Me.spread거래처마스터_Sheet1.Columns.Get(4).Width = 109.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(6).Label = "대표자긴급"
        Me.spread거래처마스터_Sheet1.Columns.Get(6).Width = 96.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(8).Label = "담당자긴급"
        Me.spread거래처마스터_Sheet1.Columns.Get(8).Width = 93.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(9).Label = "전화"
        Me.spread거래처마스터_Sheet1.Columns.Get(9).Width = 94.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(10).Label = "긴급전화"
        Me.spread거래처마스터_Sheet1.Columns.Get(10).Width = 91.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(11).Label = "팩스"
        Me.spread거래처마스터_Sheet1.Columns.Get(11).Width = 71.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(12).Label = "상가명"
        Me.spread거래처마스터_Sheet1.Columns.Get(12).Width = 73.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(13).Label = "현외상잔액"
        Me.spread거래처마스터_Sheet1.Columns.Get(13).Width = 100.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(14).Label = "주소"
        Me.spread거래처마스터_Sheet1.Columns.Get(14).Width = 225.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(15).Label = "사업장우편번호"
        Me.spread거래처마스터_Sheet1.Columns.Get(15).Width = 72.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(16).Label = "사업장주소"
        Me.spread거래처마스터_Sheet1.Columns.Get(16).Width = 145.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(17).Label = "업태"
        Me.spread거래처마스터_Sheet1.Columns.Get(17).Width = 66.0!
        Me.spread거래처마스터_Sheet1.Columns.Get(18).Label = "종목"
        Me.spread거래처마스터_Sheet1.Columns.Get(18).Width = 98.0!
        Me.spread거래처마스터_Sheet1.GrayAreaBackColor = System.Drawing.Color.White
        Me.spread거래처마스터_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.spread거래처마스터_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.spread거래처마스터_Sheet1.SheetName = "Sheet1"
        '
        'pnl검색조건
        '
        Me.pnl검색조건.Controls.Add(Me.Label44)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.scb거래처구분)
        Me.pnl검색조건.Controls.Add(Me.Label31)
        Me.pnl검색조건.Controls.Add(Me.sed검색어)
        Me.pnl검색조건.Controls.Add(Me.Label36)
        Me.pnl검색조건.Controls.Add(Me.schk폐기여부)
        Me.pnl검색조건.Controls.Add(Me.schk사업자)
        Me.pnl검색조건.Controls.Add(Me.Label42)
        Me.pnl검색조건.Controls.Add(Me.ed자료개수)
        Me.pnl검색조건.Controls.Add(Me.ed최대개수)
        Me.pnl검색조건.Controls.Add(Me.Label43)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(948, 37)
        Me.pnl검색조건.TabIndex = 1
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(840, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 16)
        Me.Label44.TabIndex = 102
        Me.Label44.Text = "0=전체"
        '
        'scb거래처구분
        '
        Me.scb거래처구분.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.scb거래처구분.Items.AddRange(New Object() {"전체=0", "매입처=1", "매출처=2", "매입매출처=3"})
        Me.scb거래처구분.Location = New System.Drawing.Point(148, 8)
        Me.scb거래처구분.Name = "scb거래처구분"
        Me.scb거래처구분.Size = New System.Drawing.Size(92, 20)
        Me.scb거래처구분.TabIndex = 2
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(108, 12)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 16)
        Me.Label31.TabIndex = 101
        Me.Label31.Text = "구분:"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(248, 12)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 48
        Me.Label36.Text = "검색어:"
        '
        'schk사업자
        '
        Me.schk사업자.ForeColor = System.Drawing.Color.Green
        Me.schk사업자.Location = New System.Drawing.Point(12, 8)
        Me.schk사업자.Name = "schk사업자"
        Me.schk사업자.Size = New System.Drawing.Size(88, 20)
        Me.schk사업자.TabIndex = 1
        Me.schk사업자.Text = "사업자정보"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(600, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(60, 16)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "자료개수:"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(728, 12)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(60, 16)
        Me.Label43.TabIndex = 48
        Me.Label43.Text = "조회개수:"
        '
        'ToolbarsManager
        '
        Appearance1.Image = 7
        Me.ToolbarsManager.Appearance = Appearance1
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ImageListSmall = Me.ImageList1
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.ShowShortcutsInToolTips = True
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "거래처정보 관리"
        btprint_기간외상.InstanceProps.IsFirstInGroup = True
        bt거래처마스터_엑셀파일로저장.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {_0_btn추가, _1_btn수정, _2_btn조회, btprint_스프레드, btprint_기간외상, bt거래처마스터_엑셀파일로저장, btprint_거래처마스터, btprint_사업자정보, btClose10, bt거래처마스터_엑셀가져오기})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance2.Image = CType(resources.GetObject("Appearance2.Image"), Object)
        bt거래처마스터_엑셀파일로저장_2.SharedProps.AppearancesSmall.Appearance = Appearance2
        bt거래처마스터_엑셀파일로저장_2.SharedProps.Caption = "엑셀저장"
        bt거래처마스터_엑셀파일로저장_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        bt거래처마스터_엑셀파일로저장_2.SharedProps.ToolTipText = "자료를 엑셀파일로 저장합니다."
        Appearance3.Image = CType(resources.GetObject("Appearance3.Image"), Object)
        btprint_거래처마스터_2.SharedProps.AppearancesSmall.Appearance = Appearance3
        btprint_거래처마스터_2.SharedProps.Caption = "기본정보 인쇄(F9)"
        btprint_거래처마스터_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btprint_거래처마스터_2.SharedProps.ToolTipText = "거래처정보를 인쇄합니다."
        Appearance4.Image = CType(resources.GetObject("Appearance4.Image"), Object)
        btClose10_2.SharedProps.AppearancesSmall.Appearance = Appearance4
        btClose10_2.SharedProps.Caption = "닫기"
        btClose10_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btClose10_2.SharedProps.ToolTipText = "이 화면을 종료합니다."
        Appearance5.Image = CType(resources.GetObject("Appearance5.Image"), Object)
        btprint_스프레드_2.SharedProps.AppearancesSmall.Appearance = Appearance5
        btprint_스프레드_2.SharedProps.Caption = "폐기(F4)"
        btprint_스프레드_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btprint_스프레드_2.SharedProps.ToolTipText = "선택한 거래처를 폐기합니다."
        Appearance6.Image = CType(resources.GetObject("Appearance6.Image"), Object)
        bst거래처마스터_추가.SharedProps.AppearancesSmall.Appearance = Appearance6
        bst거래처마스터_추가.SharedProps.Caption = "신규(CTRL+N)"
        bst거래처마스터_추가.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        bst거래처마스터_추가.SharedProps.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        bst거래처마스터_추가.SharedProps.ToolTipText = "거래처를 신규로 추가합니다."
        Appearance7.Image = CType(resources.GetObject("Appearance7.Image"), Object)
        bst거래처마스터_수정.SharedProps.AppearancesSmall.Appearance = Appearance7
        bst거래처마스터_수정.SharedProps.Caption = "수정(Ent)"
        bst거래처마스터_수정.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        bst거래처마스터_수정.SharedProps.ToolTipText = "거래처정보를 수정합니다."
        Appearance8.Image = CType(resources.GetObject("Appearance8.Image"), Object)
        bst거래처마스터_조회.SharedProps.AppearancesSmall.Appearance = Appearance8
        bst거래처마스터_조회.SharedProps.Caption = "조회(SPC)"
        bst거래처마스터_조회.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        bst거래처마스터_조회.SharedProps.ToolTipText = "거래처정보를 조회합니다."
        Appearance9.Image = CType(resources.GetObject("Appearance9.Image"), Object)
        btprint_사업자정보_2.SharedProps.AppearancesSmall.Appearance = Appearance9
        btprint_사업자정보_2.SharedProps.Caption = "사업자정보 인쇄"
        btprint_사업자정보_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        btprint_사업자정보_2.SharedProps.ToolTipText = "사업자관련 정보를 인쇄합니다."
        Appearance10.Image = CType(resources.GetObject("Appearance10.Image"), Object)
        btprint_기간외상_2.SharedProps.AppearancesSmall.Appearance = Appearance10
        btprint_기간외상_2.SharedProps.Caption = "기초잔액집계"
        btprint_기간외상_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance11.Image = CType(resources.GetObject("Appearance11.Image"), Object)
        bt거래처마스터_엑셀가져오기_2.SharedProps.AppearancesSmall.Appearance = Appearance11
        bt거래처마스터_엑셀가져오기_2.SharedProps.Caption = "엑셀가져오기"
        bt거래처마스터_엑셀가져오기_2.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {bt거래처마스터_엑셀파일로저장_2, btprint_거래처마스터_2, btClose10_2, btprint_스프레드_2, bst거래처마스터_추가, bst거래처마스터_수정, bst거래처마스터_조회, btprint_사업자정보_2, btprint_기간외상_2, bt거래처마스터_엑셀가져오기_2})
        '
        '_frm3010_Toolbars_Dock_Area_Top
        '
        Me._frm3010_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm3010_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm3010_Toolbars_Dock_Area_Top.Name = "_frm3010_Toolbars_Dock_Area_Top"
        Me._frm3010_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(948, 27)
        Me._frm3010_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Bottom
        '
        Me._frm3010_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm3010_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 611)
        Me._frm3010_Toolbars_Dock_Area_Bottom.Name = "_frm3010_Toolbars_Dock_Area_Bottom"
        Me._frm3010_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(948, 0)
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
        Me._frm3010_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 584)
        Me._frm3010_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm3010_Toolbars_Dock_Area_Right
        '
        Me._frm3010_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frm3010_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm3010_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm3010_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm3010_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(948, 27)
        Me._frm3010_Toolbars_Dock_Area_Right.Name = "_frm3010_Toolbars_Dock_Area_Right"
        Me._frm3010_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 584)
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
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.MainTabControl.Controls.Add(Me.tp기본정보)
        Me.MainTabControl.Controls.Add(Me.tp사업자정보)
        Me.MainTabControl.Controls.Add(Me.UltraTabPageControl1)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MainTabControl.Location = New System.Drawing.Point(0, 323)
        Me.MainTabControl.Name = "tc1"
        Me.MainTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.MainTabControl.Size = New System.Drawing.Size(948, 252)
        Me.MainTabControl.TabButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXPButton
        Me.MainTabControl.TabIndex = 14
        UltraTab1.Key = "기본정보"
        UltraTab1.TabPage = Me.tp기본정보
        UltraTab1.Text = "기본 정보"
        UltraTab2.Key = "사업사정보"
        UltraTab2.TabPage = Me.tp사업자정보
        UltraTab2.Text = "사업자 정보"
        UltraTab3.Key = "자료속성"
        UltraTab3.TabPage = Me.UltraTabPageControl1
        UltraTab3.Text = "자료 속성"
        Me.MainTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3})
        Me.MainTabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(944, 229)
        '
        'ClientInfoForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(948, 633)
        Me.Controls.Add(Me.spread거래처마스터)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me.pnl기록)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm3010_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm5100"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ScreenId
        Me.tp기본정보.ResumeLayout(False)
        CType(Me.ucb결제은행, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.tp사업자정보.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.pnl기록.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.spread거래처마스터, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread거래처마스터_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MainTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainTabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
