' Sets up and fills the partner-master dialog. initForms runs initFirst (permissions, spread,
' background colours, first-search defaults), hooks the print document events, clears the detail
' fields, and then presses the add, edit or view toolbar button that m_str작업종류 asks for. A search
' in displaySpread거래처마스터 fills the spread. It loads the first row's master and credit-limit
' records through getValueSpread거래처마스터 and pushes them into the controls with setValueDialogItems.
' getValueDialogItems goes the other way, copying the controls back into a master object and a
' credit-limit object. m_거래처마스터 and m_거래처여신한도 are the shared state that searches reload.
Imports DbManager
Imports Microsoft.VisualBasic

Partial Public Class ClientInfoForm
    Inherits System.Windows.Forms.Form

#Region " 추가 Function  "


    '-----------------------------------------------------------------------------------------
    ' 화면 최초 생성시 나타나는 항목의 설정
    '-----------------------------------------------------------------------------------------
    Private Sub initFirstDialogItems()

        ' Both combos start on their first item; when a partner kind was passed in, the block
        ' below replaces that choice by text.
        Me.scb거래처구분.SelectedIndex = 0
        Me.cb거래처구분.SelectedIndex = 0

        '-----------------------------
        ' 인수 형태에 또는 화면의 Display에서 거래처구분에 대한 체크
        '-----------------------------
        If m_str거래처구분 <> "" Then

            ' Codes other than the three known kinds fall back to code "0" with the name 전체. The
            ' combo text is then built as name=code, e.g. "전체=0", the same form
            ' getValueDialogItems splits on '=' to get the code back.
            Select Case m_str거래처구분
                Case cls거래처구분.매입처
                    m_str거래처구분명 = "매입처"

                Case cls거래처구분.매출처
                    m_str거래처구분명 = "매출처"

                Case cls거래처구분.매입매출처
                    m_str거래처구분명 = "매입매출처"

                Case Else
                    m_str거래처구분 = "0"                 '   -- 전체
                    m_str거래처구분명 = "전체"            '   -- 전체
            End Select

            Dim str거래처구분 As String
            str거래처구분 = m_str거래처구분명 & "=" & m_str거래처구분

            Me.scb거래처구분.Text = str거래처구분
            Me.cb거래처구분.Text = str거래처구분
        End If
        '-----------------------------
        '한 데이타 베이스를 사용 하는경우에는
        '거래처 구분을 선택하고
        '그 다음 상세 매개변수에서 거래처 구분을 사용하지 않습니다. 로 설정한경우에
        '상세 화면에서 거래처 구분을 선택하지 못하게 한다.
        '-----------------------------
        If g_작업환경.DB분리여부_거래처마스터 = True Then
            '컬럼에 설정되어있는데이타로 확인
            If Trim(g_작업환경.m_cls거래처마스터_필드정보.거래처구분) = "" Then
                ' With a separate partner-master database whose field map has no partner-kind
                ' column, the kind cannot be stored, so both the search and detail kind combos are
                ' disabled.
                scb거래처구분.Enabled = False
                cb거래처구분.Enabled = False
            End If
        End If

        '-----------------------------
        ' 인수로 전달받은 거래처명
        '-----------------------------
        Me.sed검색어.Text = m_str거래처명
        ' The search box's input mode follows the work environment, so typing starts in Hangul or
        ' in alphanumeric input.
        If g_작업환경.b한글IME Then
            Me.sed검색어.ImeMode = ImeMode.Hangul
        Else
            Me.sed검색어.ImeMode = ImeMode.Alpha
        End If

        Me.ed자료개수.Text = ""
        ' The search cap starts at 200 rows; displaySpread거래처마스터 reads this box back as a number
        ' when it searches.
        Me.ed최대개수.Text = "200"
        Me.schk폐기여부.Checked = False

        '----------------
        ' 스프레드 화면을 초기화 한다.
        Me.spread거래처마스터.ActiveSheet.RowCount = 0

        ' 콤보박스 데이타 설정
        load결제은행()
        ' Selecting index 0 needs load결제은행 to have added at least one bank item.
        Me.ucb결제은행.SelectedIndex = 0
        load고객담당자()
        cb고객담당자.Text = ""


        ' Whether fields are cleared on a new entry comes from the work environment and is copied
        ' once here.
        Me.chk항목초기화.Checked = g_작업환경.b거래처_신규추가시_항목초기화여부
    End Sub

    '-----------------------------------------------------------------------------------------
    ' Dialog에서 사용하는 text box, 날자 picker, 그리고 콤보 박스를 초기화 하여 주는 Procedure
    '-----------------------------------------------------------------------------------------
    Private Sub initDialogItems()

        ' Every detail field is set to a blank state. Mail and invoice checkboxes default to
        ' checked, the discard flag to unchecked, and both grade date pickers to the current time.
        Me.ed거래처코드.Text = ""
        Me.ed거래처명.Text = ""
        Me.ed주민등록번호.Text = ""

        Me.ed전화.Text = ""
        Me.ed긴급전화.Text = ""
        Me.ed팩스.Text = ""

        Me.ed우편번호.Text = ""
        Me.ed주소.Text = ""
        Me.ed상가명_동.Text = ""

        Me.ed전자우편.Text = ""

        Me.ed사용자아이디.Text = ""
        Me.ed사용자암호.Text = ""
        Me.ed암호힌트1.Text = ""
        Me.ed암호힌트2.Text = ""

        Me.chk메일수신여부.Checked = True
        Me.chk계산서발행여부.Checked = True
        Me.ed적립포인트.Text = ""

        Me.cb고객등급.SelectedIndex = 0
        Me.dt고객등급유효시작일자.Value = System.DateTime.Now
        Me.dt고객등급유효종료일자.Value = System.DateTime.Now

        Me.cb상태.SelectedIndex = 0
        Me.ed탈퇴일자.Text = ""

        Me.chk폐기여부.Checked = False

        Me.ed여신한도액.Text = ""
        Me.ed여신일수.Text = ""
        Me.ed결제계좌.Text = ""
        Me.ed예금주.Text = ""

        Me.ed상호.Text = ""
        Me.ed사업자번호.Text = ""
        Me.ed사업장우편번호.Text = ""
        Me.ed사업장주소.Text = ""
        Me.ed사업장상가명_동.Text = ""

        Me.ed업태.Text = ""
        Me.ed업종.Text = ""
        Me.ed주거래품목.Text = ""
        Me.ed상품DC율.Text = ""

        Me.ed홈페이지.Text = ""
        Me.ed비고.Text = ""

        Me.ed대표자명.Text = ""
        Me.ed대표자내선번호.Text = ""
        Me.ed대표자긴급전화.Text = ""
        Me.ed대표자전자우편.Text = ""

        Me.ed담당자명.Text = ""
        Me.ed담당자내선번호.Text = ""
        Me.ed담당자긴급전화.Text = ""
        Me.ed담당자전자우편.Text = ""

        Me.ed기초외상매입금액.Text = ""
        Me.ed기초외상매출금액.Text = ""
        Me.ed기초카드외상매출금액.Text = ""

        Me.ed외상매출잔액.Text = ""
        Me.ed외상매입잔액.Text = ""

        Me.ed등록자.Text = ""
        Me.ed등록일시.Text = ""

        Me.ed수정자.Text = ""
        Me.ed수정일시.Text = ""

        Me.ed여신한도수정자.Text = ""
        Me.ed여신한도수정일시.Text = ""
    End Sub

    '  화면에 보여지는  스프레드 시트에 표시될 데이타를 불러옴
    Private Function displaySpread거래처마스터() As Boolean


        ' The result starts as False and is then replaced by whatever loadSpread거래처마스터 returns.
        displaySpread거래처마스터 = False

        Dim cntData As Integer
        Dim str거래처구분 As String, str거래처명 As String
        Dim cnt표시갯수 As Integer

        ' The kind filter comes from the combo's name=code text, and the search word is trimmed.
        str거래처구분 = cls공통.getsplitvalue(scb거래처구분.Text, 1)
        str거래처명 = Trim(sed검색어.Text)

        ed자료개수.Text = ""


        ' An empty cap passes through checknull with "D" before conversion; CDbl then CInt rounds
        ' a decimal entry, e.g. 150.6 becomes 151.
        cnt표시갯수 = CInt(CDbl(cls공통.checknull(ed최대개수.Text, "D")))

        ' The spread is filled using strFieldArray and 20, filtered by kind, name, row cap and the
        ' discard checkbox; cntData is shown afterwards as the data count.
        displaySpread거래처마스터 = m_거래처마스터.loadSpread거래처마스터(Me.spread거래처마스터, strFieldArray, 20, str거래처구분, _
                                                       str거래처명, cnt표시갯수, _
                                                       cntData, schk폐기여부.Checked)
        ' "#,##0" adds thousands separators, e.g. 1234 shows as 1,234 and 0 as 0.
        ed자료개수.Text = Format(cntData, "#,##0")

        ' After a search, the first row is loaded into the dialog. With no rows, the master
        ' object is reset and the credit-limit fields are cleared so the dialog shows blanks
        ' rather than the previous partner.
        If Me.spread거래처마스터.ActiveSheet.RowCount > 0 Then
            getValueSpread거래처마스터(0)
        Else
            m_거래처마스터.initAll()
        End If
        setValueDialogItems(m_거래처마스터, m_거래처여신한도)
        ' The credit-limit object is not reset when no row is found, so setValueDialogItems has
        ' just written its old values; these controls are blanked by hand afterwards.
        If Me.spread거래처마스터.ActiveSheet.RowCount = 0 Then
            Me.ed여신한도액.Text = ""
            Me.ed여신일수.Text = ""
            Me.ucb결제은행.SelectedIndex = 0
            Me.ed결제계좌.Text = ""
            Me.ed예금주.Text = ""
            Me.cb고객담당자.Text = ""
            Me.chk계산서발행여부.Checked = True
            Me.ed여신한도수정자.Text = ""
            Me.ed여신한도수정일시.Text = ""
        End If

    End Function

    ''' <summary>
    ''' Reads the code in column 1 of the given row and loads the full master record for it into
    ''' m_거래처마스터. It then loads the credit-limit record keyed by the code the master now holds, so
    ''' the two reads must stay in this order.
    ''' </summary>
    Private Sub getValueSpread거래처마스터(ByVal row As Integer)

        m_거래처마스터.거래처코드 = Trim(cls공통.checknull(Me.spread거래처마스터.ActiveSheet.Cells(row, 1).Text, "S"))

        ' 거래처관련 전체의 정보를 읽어온다. 
        ' 실제 DB를 조회하여 얻어온다.
        '  Recordset으로 얻어 오면 너무 큰 데이타양이 되기
        ' 때문에 사용하지 않는다.
        m_거래처마스터.get거래처마스터레코드(m_거래처마스터)

        ' 화면에 사용하는 거래여신한도 정보 
        m_거래처여신한도.거래처코드 = m_거래처마스터.거래처코드
        m_거래처여신한도.read레코드()

    End Sub

    ' Toolbar Tooltip 설정
    Private Sub setToolTips()

        ' Tools are addressed by these Korean keys, and enableAllButton and setAuthority use the
        ' same keys, so renaming a toolbar key means changing all three places.
        ToolbarsManager.Tools("추가").SharedProps.ToolTipText = "신규 거래처를 추가합니다."
        ToolbarsManager.Tools("수정").SharedProps.ToolTipText = "선택한 거래처정보를 수정합니다."
        ToolbarsManager.Tools("조회").SharedProps.ToolTipText = "선택한 거래처정보를 조회합니다."
        ToolbarsManager.Tools("폐기").SharedProps.ToolTipText = "선택한 거래처를 폐기합니다. 폐기된 거래처는 복원이 가능합니다." & vbCrLf & _
                "단, 만상의 기본 거래처정보 테이블을 사용하는 경우에만 가능합니다."
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.ToolTipText = clsToolTip.MSG_엑셀저장
        ToolbarsManager.Tools("거래처정보인쇄").SharedProps.ToolTipText = "거래처정보 중에서 거래처의 기본정보를 인쇄합니다."
        ToolbarsManager.Tools("사업자정보인쇄").SharedProps.ToolTipText = "거래처정보 중에서 사업자관련 정보를 인쇄합니다."

        '------------------------------------------------------------------------
        ' Control에 대한 ToolTip
        ToolTip1.SetToolTip(schk사업자, "사업자 관련 열의 표시 여부를 지정합니다.")
        ToolTip1.SetToolTip(scb거래처구분, "검색할 거래처구분을 지정합니다." & vbCrLf & _
                "각각의 거래처에 거래처구분을 지정한 경우에만 사용할 수 있습니다.")
        ToolTip1.SetToolTip(sed검색어, clsToolTip.MSG_검색어)
        ToolTip1.SetToolTip(btn검색, clsToolTip.MSG_검색)
        ToolTip1.SetToolTip(schk폐기여부, "폐기된 자료를 검색할 지 여부를 지정합니다.")

        ToolTip1.SetToolTip(chk계산서발행여부, "회사환경의 부가세계산여부가 False로 지정된 경우" & vbCrLf & _
            "해당 거래처에 대한 세금계산서 발행 여부를 지정합니다." & vbCrLf & vbCrLf & _
            "이것이 체크되어 있으면 매입전표 또는 매출전표 화면의" & vbCrLf & _
            "세액포함이 자동으로 체크됩니다.")
    End Sub


    ''' <summary>
    ''' Switches all seven toolbar tools and the three opening-balance boxes together; setAuthority
    ''' passes False to start from a locked state.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)

        ToolbarsManager.Tools("추가").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("수정").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("조회").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("폐기").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled = bVal
        ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled = bVal
        ed기초외상매입금액.Enabled = bVal
        ed기초외상매출금액.Enabled = bVal
        ed기초카드외상매출금액.Enabled = bVal

    End Sub

    Private Sub setAuthority()

        setToolTips()     ' Toolbar Tooltip 설정

        ' Starts with everything disabled, then turns on only what the permission record grants.
        enableAllButton(False)

        '-------------------------------------------------------------------
        ' 영구삭제 Menu는 작업자 아이디가 "관리자" 인 경우에만 사용 가능.
        ' 지정하지 않은 다른 사람은 Disable 시킨다. 

        If g_작업환경.작업자아이디 <> 관리자ID() Then
            ' Only the worker whose ID equals 관리자ID() keeps the permanent-delete menu.
            pm영구삭제.Enabled = False
        End If

        '-----------------------------------------------
        ' 전역변수에 지정된 운영환경에 따른. 
        ' 사용권한을 지정한다.
        Dim cls사용권한1 As cls사용권한
        ' The screen number and user ID set on cls사용권한1 decide which permission record read사용권한레코드
        ' loads.
        cls사용권한1 = m_사용권한
        cls사용권한1.화면번호 = cls공통.getScrId(ScreenId)

        cls사용권한1.사용자아이디 = g_작업환경.작업자아이디

        ' If no record is read, every tool stays disabled. A deny right throws, and the exception
        ' passes out through initFirst and initForms to their caller.
        If cls사용권한1.read사용권한레코드() = True Then

            If cls사용권한1.have거부권한 = True Then
                Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

            Else
                If cls사용권한1.have추가권한 = True Then
                    ToolbarsManager.Tools("추가").SharedProps.Enabled = True
                End If

                If cls사용권한1.have수정권한 = True Then
                    ToolbarsManager.Tools("수정").SharedProps.Enabled = True
                End If

                If cls사용권한1.have폐기권한 = True Then
                    ToolbarsManager.Tools("폐기").SharedProps.Enabled = True
                End If

                If cls사용권한1.have조회권한 = True Then
                    ToolbarsManager.Tools("조회").SharedProps.Enabled = True
                End If

                ' Apart from have모든권한, this is the only check that enables the three
                ' opening-balance boxes.
                If cls사용권한1.have기초잔액등록() = True Then
                    ed기초외상매입금액.Enabled = True
                    ed기초외상매출금액.Enabled = True
                    ed기초카드외상매출금액.Enabled = True
                End If

                If cls사용권한1.have인쇄권한 = True Then
                    ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    ToolbarsManager.Tools("거래처정보인쇄").SharedProps.Enabled = True
                    ToolbarsManager.Tools("사업자정보인쇄").SharedProps.Enabled = True
                End If

                ' The full-rights flag comes last, so it turns on every tool and the balance boxes
                ' whatever the individual checks gave.
                If cls사용권한1.have모든권한 = True Then
                    enableAllButton(True)
                End If
            End If
        End If
        cls사용권한1 = Nothing
        '-----------------------------------------------
    End Sub

    Private Sub set윈도우배경색()
        Me.BackColor = g_작업환경.윈도우_배경색상
        ' Both tab pages take the window colour, while the search panel uses its own
        ' search-condition colour.
        tp기본정보.BackColor = g_작업환경.윈도우_배경색상
        tp사업자정보.BackColor = g_작업환경.윈도우_배경색상

        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

    End Sub

    Private Sub initFirst()

        Me.Text = ScreenId

        setAuthority()                ' 사용권한 설정에 따라 Tool_bar 설정

        ' initFirstDialogItems runs after this, so its RowCount = 0 empties the spread just set
        ' up.
        initSpread거래처마스터()    ' Spread 초기화

        set윈도우배경색()             ' 배경색

        initFirstDialogItems()        ' Dialog item 최초화면 설정

    End Sub

    Private Sub initFirst1()


        ' AddHandler adds rather than replaces, so each further call of initFirst1 would attach
        ' all four print handlers again.
        With Me.UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With


    End Sub

    Public Function initForms() As Boolean

        Dim rtn As Boolean = True

        ' 화면을  초기화 한다.
        initFirst()
        initFirst1()

        ' Fields are cleared after initFirst, so every detail control is blank before a toolbar
        ' action runs.
        initDialogItems()

        ' ----------------------------------------------------------
        '      인수 형태에 따라 수정등의 ToolBar를 선택상태로 만든다.
        ' ----------------------------------------------------------
        Dim tbsb As Infragistics.Win.UltraWinToolbars.StateButtonTool

        ' The requested work kind presses the matching state button and runs its process routine.
        ' Add and edit then focus the name box; view does not. Any other value leaves no button
        ' pressed.
        Select Case m_str작업종류
            Case cls작업종류.추가
                tbsb = ToolbarsManager.Tools("추가")
                tbsb.Checked = True
                process추가(ToolbarsManager.Tools("추가"))
                ed거래처명.Focus()


            Case cls작업종류.수정
                tbsb = ToolbarsManager.Tools("수정")
                tbsb.Checked = True
                process수정(ToolbarsManager.Tools("수정"))
                ed거래처명.Focus()

            Case cls작업종류.조회
                tbsb = ToolbarsManager.Tools("조회")
                tbsb.Checked = True
                process조회(ToolbarsManager.Tools("조회"))

        End Select

        ' rtn is only ever True, so the result is True whenever no exception escapes.
        Return rtn

    End Function

    ' Dialog의 항목으로 클래스 내용을 설정한다.
    Private Sub getValueDialogItems(ByVal 거래처마스터 As cls거래처마스터, _
                                  ByVal 거래처여신한도 As cls거래처여신한도)

        Dim str거래처구분, strGubuns() As String

        ' The kind code is the part after '=' in the combo text, e.g. "전체=0" gives "0"; text
        ' without '=' stores an empty kind.
        str거래처구분 = Me.cb거래처구분.Text
        strGubuns = str거래처구분.Split("="c)
        If UBound(strGubuns) >= 1 Then
            거래처마스터.거래처구분 = strGubuns(1)
        Else
            거래처마스터.거래처구분 = ""
        End If

        거래처마스터.거래처코드 = Trim(cls공통.checknull(Me.ed거래처코드.Text, "S"))

        거래처마스터.거래처명 = Trim(cls공통.checknull(Me.ed거래처명.Text, "S"))
        거래처마스터.주민등록번호 = Trim(cls공통.checknull(Me.ed주민등록번호.Text, "S"))
        거래처마스터.전화 = Trim(cls공통.checknull(Me.ed전화.Text, "S"))
        거래처마스터.긴급전화 = Trim(cls공통.checknull(Me.ed긴급전화.Text, "S"))
        거래처마스터.팩스 = Trim(cls공통.checknull(Me.ed팩스.Text, "S"))
        거래처마스터.우편번호 = Trim(cls공통.checknull(Me.ed우편번호.Text, "S"))
        거래처마스터.주소 = Trim(cls공통.checknull(Me.ed주소.Text, "S"))
        거래처마스터.상가명_동 = Trim(cls공통.checknull(Me.ed상가명_동.Text, "S"))
        거래처마스터.전자우편 = Trim(cls공통.checknull(Me.ed전자우편.Text, "S"))
        거래처마스터.사용자아이디 = Trim(cls공통.checknull(Me.ed사용자아이디.Text, "S"))
        거래처마스터.사용자암호 = Trim(cls공통.checknull(Me.ed사용자암호.Text, "S"))
        거래처마스터.암호힌트1 = Trim(cls공통.checknull(Me.ed암호힌트1.Text, "S"))
        거래처마스터.암호힌트2 = Trim(cls공통.checknull(Me.ed암호힌트2.Text, "S"))

        ' Checkboxes map to "Y"/"N" strings, which setValueDialogItems reads back
        ' case-insensitively after trimming.
        If Me.chk메일수신여부.Checked = True Then
            거래처마스터.메일수신여부 = "Y"
        Else
            거래처마스터.메일수신여부 = "N"
        End If

        거래처마스터.적립포인트 = CDbl(Trim(cls공통.checknull(Me.ed적립포인트.Text, "N")))

        거래처마스터.고객등급 = Trim(cls공통.checknull(Me.cb고객등급.Text, "S"))
        거래처마스터.고객등급유효시작일자 = Me.dt고객등급유효시작일자.Value
        거래처마스터.고객등급유효종료일자 = Me.dt고객등급유효종료일자.Value

        거래처마스터.상태 = Trim(cls공통.checknull(Me.cb상태.Text, "S"))

        ' The withdrawal date is parsed only when the box has text; otherwise the object's
        ' existing value is left as it is. The text setValueDialogItems writes has the form
        ' yyyy-MM-dd HH:mm:ss, which Date.Parse reads back.
        If Trim(Me.ed탈퇴일자.Text) <> "" Then
            거래처마스터.탈퇴일자 = Date.Parse(Trim(Me.ed탈퇴일자.Text))
        End If

        If Me.chk폐기여부.Checked = True Then
            거래처마스터.폐기여부 = "Y"
        Else
            거래처마스터.폐기여부 = "N"
        End If


        ' 초기 외상매입금액 , 초기 외상매출금액 , 초기 카드외상매출금액 

        With 거래처마스터.기초잔액

            ' Opening purchase payables go on the credit side, opening sales and card-sales
            ' receivables on the debit side, and the opposite sides are zero. setValueDialogItems
            ' shows exactly these three sides, so a round trip keeps them.
            .거래처코드 = 거래처마스터.거래처코드
            .외상매입차변 = 0
            .외상매입대변 = CDbl(cls공통.checknull(Me.ed기초외상매입금액.Text, "D"))
            .외상매출차변 = CDbl(cls공통.checknull(Me.ed기초외상매출금액.Text, "D"))
            .외상매출대변 = 0
            .카드외상매출차변 = CDbl(cls공통.checknull(Me.ed기초카드외상매출금액.Text, "D"))
            .카드외상매출대변 = 0

        End With


        '  외상잔액
        거래처마스터.외상잔액.거래처코드 = 거래처마스터.거래처코드

        ' 거래처여신한도 
        With 거래처여신한도

            ' The credit-limit record is keyed by the same partner code as the master.
            .거래처코드 = 거래처마스터.거래처코드
            .여신한도액 = CDbl(cls공통.checknull(Me.ed여신한도액.Text, "D"))
            .여신일수 = CInt(cls공통.checknull(Me.ed여신일수.Text, "N"))


            ' The bank code is the selected item's DataValue; setValueDialogItems restores it by
            ' assigning ucb결제은행.Value.
            .은행코드 = cls공통.checknull(Me.ucb결제은행.SelectedItem.DataValue, "S")
            .계좌번호 = cls공통.checknull(Me.ed결제계좌.Text, "S")
            .예금주 = cls공통.checknull(Me.ed예금주.Text, "S")
            .고객담당자 = cls공통.checknull(Me.cb고객담당자.Text, "S")


            If Me.chk계산서발행여부.Checked = True Then
                .계산서발행여부 = "Y"
            Else
                .계산서발행여부 = "N"
            End If

        End With

        거래처마스터.상호 = cls공통.checknull(Me.ed상호.Text, "S")
        거래처마스터.사업자번호 = cls공통.checknull(Me.ed사업자번호.Text, "S")
        거래처마스터.사업장우편번호 = cls공통.checknull(Me.ed사업장우편번호.Text, "S")
        거래처마스터.사업장주소 = cls공통.checknull(Me.ed사업장주소.Text, "S")
        거래처마스터.사업장상가명_동 = cls공통.checknull(Me.ed사업장상가명_동.Text, "S")
        거래처마스터.업태 = cls공통.checknull(Me.ed업태.Text, "S")
        거래처마스터.업종 = cls공통.checknull(Me.ed업종.Text, "S")
        거래처마스터.주거래품목 = cls공통.checknull(Me.ed주거래품목.Text, "S")
        거래처마스터.상품dc율 = CDbl(cls공통.checknull(Me.ed상품DC율.Text, "D"))
        거래처마스터.홈페이지 = cls공통.checknull(Me.ed홈페이지.Text, "S")
        거래처마스터.비고 = cls공통.checknull(Me.ed비고.Text, "S")
        거래처마스터.대표자명 = cls공통.checknull(Me.ed대표자명.Text, "S")
        거래처마스터.대표자내선번호 = cls공통.checknull(Me.ed대표자내선번호.Text, "S")
        거래처마스터.대표자긴급전화 = cls공통.checknull(Me.ed대표자긴급전화.Text, "S")
        거래처마스터.대표자전자우편 = cls공통.checknull(Me.ed대표자전자우편.Text, "S")
        거래처마스터.담당자명 = cls공통.checknull(Me.ed담당자명.Text, "S")
        거래처마스터.담당자내선번호 = cls공통.checknull(Me.ed담당자내선번호.Text, "S")
        거래처마스터.담당자긴급전화 = cls공통.checknull(Me.ed담당자긴급전화.Text, "S")
        거래처마스터.담당자전자우편 = cls공통.checknull(Me.ed담당자전자우편.Text, "S")

        거래처마스터.고객담당자 = cls공통.checknull(Me.cb고객담당자.Text, "S")

    End Sub

    ' 클래스 내용에 따라 Dialog 항목을 설정함.
    Private Sub setValueDialogItems(ByVal 거래처마스터 As cls거래처마스터, _
                                  ByVal 거래처여신한도 As cls거래처여신한도)

        ' Finds the kind by selecting each combo item in turn and comparing its code after '='
        ' with the record's kind, so the loop leaves the match selected. With three items and a
        ' match at index 1, i stays 1. With no match, i ends at 3, equal to Items.Count, and the
        ' text is cleared below.
        Dim i As Integer
        For i = 0 To cb거래처구분.Items.Count - 1
            Me.cb거래처구분.SelectedIndex = i

            Dim str거래처구분 As String, strGubuns() As String

            str거래처구분 = Me.cb거래처구분.Text
            strGubuns = str거래처구분.Split("="c)
            If UBound(strGubuns) >= 1 Then
                If strGubuns(1) = 거래처마스터.거래처구분 Then
                    Exit For
                End If
            End If
        Next i

        ' For문으로 거래처 구분을 찾지못한경우에는
        ' 거래처구분을 체크하지 않을 수 있다.
        '그리고 그것을 허용한다
        If i = Me.cb거래처구분.Items.Count Then
            Me.cb거래처구분.Text = ""
        End If

        ed거래처코드.Text = 거래처마스터.거래처코드

        ed거래처명.Text = 거래처마스터.거래처명
        ed주민등록번호.Text = 거래처마스터.주민등록번호

        ed전화.Text = 거래처마스터.전화
        ed긴급전화.Text = 거래처마스터.긴급전화
        ed팩스.Text = 거래처마스터.팩스

        ed우편번호.Text = 거래처마스터.우편번호
        ed주소.Text = 거래처마스터.주소
        ed상가명_동.Text = 거래처마스터.상가명_동

        ed전자우편.Text = 거래처마스터.전자우편

        ed사용자아이디.Text = 거래처마스터.사용자아이디
        ed사용자암호.Text = 거래처마스터.사용자암호
        ed암호힌트1.Text = 거래처마스터.암호힌트1
        ed암호힌트2.Text = 거래처마스터.암호힌트2

        If Trim(거래처마스터.메일수신여부.ToUpper) = "Y" Then
            chk메일수신여부.Checked = True
        Else
            chk메일수신여부.Checked = False
        End If

        ' Amounts are shown through format_internal, while counts and the discount rate further
        ' down use plain CStr.
        ed적립포인트.Text = cls작업환경.format_internal(거래처마스터.적립포인트)

        cb고객등급.Text = 거래처마스터.고객등급

        ' The picker's Value is kept within its MinDate..MaxDate range. A date outside it, such as
        ' an unset DateTime of year 1, shows the current time instead.
        If 거래처마스터.고객등급유효시작일자.Date >= dt고객등급유효시작일자.MinDate Then
            If 거래처마스터.고객등급유효시작일자.Date <= dt고객등급유효시작일자.MaxDate Then
                dt고객등급유효시작일자.Value = 거래처마스터.고객등급유효시작일자
            Else
                dt고객등급유효시작일자.Value = System.DateTime.Now
            End If
        Else
            dt고객등급유효시작일자.Value = System.DateTime.Now
        End If

        If 거래처마스터.고객등급유효종료일자.Date >= dt고객등급유효종료일자.MinDate Then
            If 거래처마스터.고객등급유효종료일자.Date <= dt고객등급유효종료일자.MaxDate Then
                dt고객등급유효종료일자.Value = 거래처마스터.고객등급유효종료일자
            Else
                dt고객등급유효종료일자.Value = System.DateTime.Now
            End If
        Else
            dt고객등급유효종료일자.Value = System.DateTime.Now
        End If

        cb상태.Text = 거래처마스터.상태

        ' An active status, compared case-insensitively with the configured active value, shows no
        ' withdrawal date. Any other status shows 탈퇴일자 in "u" form with the trailing Z removed, to
        ' the second.
        If Trim(거래처마스터.상태.ToUpper) = g_작업환경.거래처상태_활성.ToUpper Then
            ed탈퇴일자.Text = ""
        Else
            '  Ver 5. 탈퇴일자를 초 단위 까지 모두 표시함.
            ed탈퇴일자.Text = 거래처마스터.탈퇴일자.ToString("u").Replace("Z", "")
        End If

        If Trim(거래처마스터.폐기여부.ToUpper) = "Y" Then
            chk폐기여부.Checked = True
        Else
            chk폐기여부.Checked = False
        End If


        ed기초외상매입금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.외상매입대변)
        ed기초외상매출금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.외상매출차변)
        ed기초카드외상매출금액.Text = cls작업환경.format_internal(거래처마스터.기초잔액.카드외상매출차변)

        ' Outstanding balances are shown only; getValueDialogItems never reads these two boxes
        ' back.
        ed외상매출잔액.Text = cls작업환경.format_internal(거래처마스터.외상잔액.외상매출잔액)
        ed외상매입잔액.Text = cls작업환경.format_internal(거래처마스터.외상잔액.외상매입잔액)

        With 거래처여신한도
            ed여신한도액.Text = cls작업환경.format_internal(.여신한도액)
            ed여신일수.Text = CStr(.여신일수)

            ' Assigning Value selects the bank item whose data value equals the stored code.
            Me.ucb결제은행.Value = .은행코드
            ed결제계좌.Text = .계좌번호
            ed예금주.Text = .예금주
            cb고객담당자.Text = .고객담당자

            If Trim(.계산서발행여부.ToUpper) = "Y" Then
                chk계산서발행여부.Checked = True
            Else
                chk계산서발행여부.Checked = False
            End If

        End With


        ed상호.Text = 거래처마스터.상호
        ed사업자번호.Text = 거래처마스터.사업자번호
        ed사업장우편번호.Text = 거래처마스터.사업장우편번호
        ed사업장주소.Text = 거래처마스터.사업장주소
        ed사업장상가명_동.Text = 거래처마스터.사업장상가명_동
        ed업태.Text = 거래처마스터.업태
        ed업종.Text = 거래처마스터.업종
        ed주거래품목.Text = 거래처마스터.주거래품목
        ed상품DC율.Text = CStr(거래처마스터.상품dc율)
        ed홈페이지.Text = 거래처마스터.홈페이지
        ed비고.Text = 거래처마스터.비고

        ed대표자명.Text = 거래처마스터.대표자명
        ed대표자내선번호.Text = 거래처마스터.대표자내선번호
        ed대표자긴급전화.Text = 거래처마스터.대표자긴급전화
        ed대표자전자우편.Text = 거래처마스터.대표자전자우편

        ed담당자명.Text = 거래처마스터.담당자명
        ed담당자내선번호.Text = 거래처마스터.담당자내선번호
        ed담당자긴급전화.Text = 거래처마스터.담당자긴급전화
        ed담당자전자우편.Text = 거래처마스터.담당자전자우편

        ' Audit fields are shown only when the date is set (its year is not 1, the DateTime
        ' default) and the user name is not empty; otherwise both boxes are blanked.
        If 거래처마스터.등록일자.Year <> 1 And 거래처마스터.등록자 <> "" Then
            ed등록자.Text = 거래처마스터.등록자
            ed등록일시.Text = 거래처마스터.등록일자.ToString("u").Replace("Z", "")
        Else
            ed등록자.Text = ""
            ed등록일시.Text = ""
        End If

        If 거래처마스터.최종수정일자.Year <> 1 And 거래처마스터.최종수정자 <> "" Then
            ed수정자.Text = 거래처마스터.최종수정자
            ed수정일시.Text = 거래처마스터.최종수정일자.ToString("u").Replace("Z", "")
        Else
            ed수정자.Text = ""
            ed수정일시.Text = ""
        End If

        ' The credit-limit edit stamp follows the same rule, using the credit-limit record's own
        ' modifier and date.
        If 거래처여신한도.최종수정일자.Year <> 1 And 거래처여신한도.최종수정자 <> "" Then
            ed여신한도수정자.Text = 거래처여신한도.최종수정자
            ed여신한도수정일시.Text = 거래처여신한도.최종수정일자.ToString("u").Replace("Z", "")
        Else
            ed여신한도수정자.Text = ""
            ed여신한도수정일시.Text = ""
        End If
    End Sub
#End Region

End Class
