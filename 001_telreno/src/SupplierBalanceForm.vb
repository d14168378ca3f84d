''' <summary>
''' Shows every trading partner's credit-sales, card credit-sales and credit-purchase balances in a
''' main grid, with a two-row summary grid of opening and current totals, and offers ledger lookup,
''' opening-balance editing, Excel export, paged printing and balance recalculation. Load runs
''' initForm, which checks permissions and enables toolbar tools, wires the print events, restores
''' the column checkboxes from saved settings and styles both grids; the first Activated then runs
''' the first search. Each search copies the filter controls onto m_cls거래처원장, which fills the main
''' grid and the two cls누계금액 totals that display외상잔액합계 writes into the summary grid. m_bDoEvents
''' gates nearly every handler, so events raised during setup or recalculation are ignored.
''' PrintPage keeps current_row and page_no between pages, and Closing saves the checkbox states
''' back.
''' </summary>
Public Class SupplierBalanceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used as the window title, print document name, Excel file name prefix, status key and,
    ''' through getScrId, as the settings and permission key, so a change here moves saved settings
    ''' and permissions to a new key.
    ''' </summary>
    Public Const ScreenId As String = "5300-거래처 외상잔액"

    ''' <summary>
    ''' Settings keys, one per column-visibility checkbox; loadFormConfig and saveFormConfig use the
    ''' same constant for each box, so a value written on close is read back on the next open.
    ''' </summary>
    Private Class cls변수명
        Public Const 상호 As String = "상호열표시"
        Public Const 거래처코드 As String = "거래처코드열표시"
        Public Const 대표자 As String = "대표자열표시"
        Public Const 기초잔액 As String = "기초잔액열표시"
        Public Const 외상매출 As String = "외상매출열표시"
        Public Const 카드외상 As String = "카드외상열표시"
        Public Const 외상매입 As String = "외상매입열표시"
        Public Const 여신한도 As String = "여신한도열표시"
        Public Const 수금예정액 As String = "수금예정액열표시"
    End Class

    ''' <summary>
    ''' Restores each checkbox from the value saved under this screen's id. It runs from initFirst
    ''' before initSpreadTitle, so setSpreadColumnVisible sees the restored states; the
    ''' CheckedChanged handlers it triggers do nothing because m_bDoEvents is still False during
    ''' Load.
    ''' </summary>
    Private Sub loadFormConfig()
        cls공통.setTrueFalse(chk상호, cls환경설정.getConfigString만상폴더(cls변수명.상호, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk거래처코드, cls환경설정.getConfigString만상폴더(cls변수명.거래처코드, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk대표자, cls환경설정.getConfigString만상폴더(cls변수명.대표자, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk기초잔액, cls환경설정.getConfigString만상폴더(cls변수명.기초잔액, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매출, cls환경설정.getConfigString만상폴더(cls변수명.외상매출, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk카드외상매출, cls환경설정.getConfigString만상폴더(cls변수명.카드외상, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk외상매입, cls환경설정.getConfigString만상폴더(cls변수명.외상매입, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk여신한도, cls환경설정.getConfigString만상폴더(cls변수명.여신한도, cls공통.getScrId(ScreenId)))
        cls공통.setTrueFalse(chk수금예정액, cls환경설정.getConfigString만상폴더(cls변수명.수금예정액, cls공통.getScrId(ScreenId)))
    End Sub
    ''' <summary>
    ''' Writes the Checked state of the nine column checkboxes on Closing; chk잔액기준 and the default
    ''' credit days are not written here.
    ''' </summary>
    Private Sub saveFormConfig()
        cls환경설정.setConfigString만상폴더(cls변수명.상호, chk상호.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.거래처코드, chk거래처코드.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.대표자, chk대표자.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.기초잔액, chk기초잔액.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.외상매출, chk외상매출.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.카드외상, chk카드외상매출.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.외상매입, chk외상매입.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.여신한도, chk여신한도.Checked, cls공통.getScrId(ScreenId))
        cls환경설정.setConfigString만상폴더(cls변수명.수금예정액, chk수금예정액.Checked, cls공통.getScrId(ScreenId))
    End Sub
#Region "스프레드 기본설정 함수"
    ''' <summary>
    ''' One checkbox can drive several columns: chk대표자 toggles the four representative and contact
    ''' columns, chk기초잔액 the four opening-balance columns and chk여신한도 both credit columns. 거래처명,
    ''' 긴급전화, 외상잔액 and 주소 are not set here, so their visibility comes from elsewhere.
    ''' </summary>
    Private Sub setSpreadColumnVisible()
        With Me.spread거래처외상잔액.ActiveSheet
            .Columns(COL_LIST.상호).Visible = chk상호.Checked
            .Columns(COL_LIST.거래처코드).Visible = chk거래처코드.Checked

            .Columns(COL_LIST.대표자명).Visible = chk대표자.Checked
            .Columns(COL_LIST.대표자긴급전화).Visible = chk대표자.Checked

            .Columns(COL_LIST.담당자명).Visible = chk대표자.Checked
            .Columns(COL_LIST.담당자긴급전화).Visible = chk대표자.Checked

            .Columns(COL_LIST.기초외상매출잔액).Visible = chk기초잔액.Checked
            .Columns(COL_LIST.기초카드외상매출잔액).Visible = chk기초잔액.Checked
            .Columns(COL_LIST.기초외상매입잔액).Visible = chk기초잔액.Checked
            .Columns(COL_LIST.기초외상잔액).Visible = chk기초잔액.Checked

            .Columns(COL_LIST.외상매출잔액).Visible = chk외상매출.Checked
            .Columns(COL_LIST.카드외상매출잔액).Visible = chk카드외상매출.Checked
            .Columns(COL_LIST.외상매입잔액).Visible = chk외상매입.Checked

            .Columns(COL_LIST.여신한도액).Visible = chk여신한도.Checked
            .Columns(COL_LIST.여신일수).Visible = chk여신한도.Checked
            .Columns(COL_LIST.수금예정액).Visible = chk수금예정액.Checked
        End With
    End Sub

    ''' <summary>
    ''' Styles both grids and sets their cell types; the shown body always returns True, so
    ''' initForm's failure branch is reached only through an exception.
    ''' </summary>
    Private Function initSpreadTitle() As Boolean
        Dim row As Integer
        Dim cellTypetext As New FarPoint.Win.Spread.CellType.TextCellType
        Dim cell숫자0 As New FarPoint.Win.Spread.CellType.NumberCellType
        Dim cellType숫자0 As FarPoint.Win.Spread.CellType.NumberCellType

        ' cell숫자0 is prepared through setNumCellValue and used for amounts, while cellType숫자0 only
        ' fixes zero decimal places and is used for counts and credit days.
        cls공통.setNumCellValue(cell숫자0, 0)

        cellType숫자0 = New FarPoint.Win.Spread.CellType.NumberCellType

        cellType숫자0.DecimalPlaces = 0

        With Me.spread거래처외상잔액.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            ' The loop variable is named row but walks the 20 columns of COL_LIST, locking each
            ' one, making it sortable and giving it the text type; the numeric columns are
            ' overridden after the loop, so the order matters.
            For row = 0 To COL_LIST.COUNT - 1
                .Columns(row).Locked = True
                .Columns(row).AllowAutoSort = True
                .Columns(row).Resizable = True
                .Columns(row).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .Columns(row).ShowSortIndicator = False
                .Columns(row).CellType = cellTypetext
                .Columns(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' One NumberCellType instance is shared by ten columns, so a change to its settings
            ' affects all of them.
            .Columns(COL_LIST.기초외상매출잔액).CellType = cell숫자0
            .Columns(COL_LIST.기초카드외상매출잔액).CellType = cell숫자0
            .Columns(COL_LIST.기초외상매입잔액).CellType = cell숫자0
            .Columns(COL_LIST.외상매출잔액).CellType = cell숫자0
            .Columns(COL_LIST.카드외상매출잔액).CellType = cell숫자0
            .Columns(COL_LIST.외상매입잔액).CellType = cell숫자0
            .Columns(COL_LIST.기초외상잔액).CellType = cell숫자0
            .Columns(COL_LIST.외상잔액).CellType = cell숫자0
            .Columns(COL_LIST.수금예정액).CellType = cell숫자0
            .Columns(COL_LIST.여신한도액).CellType = cell숫자0
            .Columns(COL_LIST.여신일수).CellType = cellType숫자0
        End With

        ' Visibility is applied only after the cell types are set, using the checkbox states
        ' restored by loadFormConfig.
        Call Me.setSpreadColumnVisible()

        '### 키안공백보이는것 delete하면 콤보로변함
        cls공통.spread키재정의(Me.spread거래처외상잔액, False)

        ' The summary grid has two rows, opening and current, read through ROW_잔액_LIST.
        With Me.spread외상잔액.ActiveSheet
            .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
            .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
            .GrayAreaBackColor = System.Drawing.Color.White

            ' The bound 8 matches the nine columns of COL_잔액_LIST (외출개수 through 비고) and must
            ' change with that enum; 비고 keeps the text type.
            For row = 0 To 8
                .Columns(row).Locked = True
                .Columns(row).CellType = cellTypetext
                .Columns(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Count columns use the plain zero-decimal type, and amount columns use cell숫자0 like
            ' the main grid.
            .Columns(COL_잔액_LIST.외출개수).CellType = cellType숫자0

            .Columns(COL_잔액_LIST.외출금액).CellType = cell숫자0
            .Columns(COL_잔액_LIST.외입개수).CellType = cellType숫자0
            .Columns(COL_잔액_LIST.외입금액).CellType = cell숫자0
            .Columns(COL_잔액_LIST.카드개수).CellType = cellType숫자0

            .Columns(COL_잔액_LIST.카드금액).CellType = cell숫자0
            .Columns(COL_잔액_LIST.외상잔액).CellType = cell숫자0
            .Columns(COL_잔액_LIST.외상매출금).CellType = cell숫자0

        End With

        '### 키안공백보이는것 delete하면 콤보로변함
        cls공통.spread키재정의(Me.spread외상잔액, False)
        Return True
    End Function

    ''' <summary>
    ''' Tooltips explain the filters to the user. The credit-days text matches displaySpread passing
    ''' ed여신한도일수기본값 as 검색조건_여신한도일수. The classification rule in the 잔액기준 tooltip is applied by
    ''' m_cls거래처원장, not by this form.
    ''' </summary>
    Private Sub setToolTip()
        Me.ToolTip1.SetToolTip(Me.chk상호, "사업자 상호의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk거래처코드, "거래처코드의 표시여부 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk대표자, "사업자 대표자명의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk기초잔액, "기초 외상잔액의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk외상매출, "외상매출금의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk카드외상매출, "카드외상매출금의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk외상매입, "외상매입금의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk수금예정액, "수금예정금액의 표시여부를 지정합니다." _
                                            + vbCrLf + vbCrLf _
                                            + "수금예정금액은 우측의 기본 여신한도일수를 기준으로 계산됩니다." _
                                            + vbCrLf + "여신한도일수가 7일이면 외상잔액 중에서 7일이 초과되어 수금해야할" _
                                            + vbCrLf + "금액이 표시됩니다.")
        Me.ToolTip1.SetToolTip(Me.chk여신한도, "여신한도금액의 표시여부를 지정합니다.")
        Me.ToolTip1.SetToolTip(Me.chk잔액기준, "외상구분을 구별하는데 사용됩니다." _
                                + vbCrLf + "이것을 체크하면 외상잔액을 기준으로 외상구분을 검사하며," _
                                + vbCrLf + "체크하지 않으면 외상매출금잔액 및 외상매입금잔액을 별도로" _
                                + vbCrLf + "검사하여 외상구분을 식별합니다.")
        Me.ToolTip1.SetToolTip(Me.cb거래처구분, "좌측의 <잔액기준>이 체크되어 있으면 거래처의 외상잔액(외상매출금-외상매입금)" _
                                              + vbCrLf + "기준으로 외상잔액 > 0 이면 [외상매출처], 외상잔액 < 0 이면 [외상매입처]로 구분됩니다." _
                                              + vbCrLf + "<잔액기준>이 체크되어 있지 않으면 외상매출금잔액 및 외상매입금잔액을 별도로" _
                                              + vbCrLf + "구분하여 외상매출금잔액 <> 0 이면 [외상매출처], 외상매입금잔액 <> 0 이면 [외상매입처]로" _
                                              + vbCrLf + "식별됩니다.")

        ToolTip1.SetToolTip(dt기준일자, "외상잔액의 기준일자입니다." + vbCrLf _
                            + "체크박스를 체크한 후 과거일자를 지정하면 지정된 일자의 외상잔액을 검색합니다." + vbCrLf _
                            + "체크박스가 체크되어있지 않으면 현재의(최종거래일) 외상잔액을 검색합니다.")
        ToolTip1.SetToolTip(Me.ed검색어, "검색할 단어를 입력한 후 엔터키를 누르거나 검색버튼을 클릭하십시오." + vbCrLf + vbCrLf _
                            + "검색대상 항목은 거래처코드, 거래처명, 상호 및 대표자명입니다.")

        Me.ToolTip1.SetToolTip(Me.ed여신한도일수기본값, "수금예정금액을 계산하기 위한 여신한도일수입니다." + vbCrLf _
                             + "이 값은 거래처에 여신한도일수가 지정되지 않은 경우에만" + vbCrLf _
                             + "적용됩니다.")
    End Sub
    ''' <summary>
    ''' Sets colours, restores checkbox settings, fills the partner-type combo and prepares the
    ''' reference date. Each combo entry is "label=code", and displaySpread passes the trimmed text
    ''' to getsplitvalue with index 1 to get the code sent to the search.
    ''' </summary>
    Private Sub initFirst()
        Me.BackColor = g_작업환경.윈도우_배경색상
        Me.pnl검색조건.BackColor = g_작업환경.검색조건_배경색상

        Call Me.loadFormConfig()

        '### combo box item
        With cb거래처구분
            .Items.Clear()
            .Items.Add("외상매입처=" + cls거래처구분.매입처)
            .Items.Add("외상매출처=" + cls거래처구분.매출처)
            .Items.Add("전체=" + cls거래처구분.매입매출처)

            ' The default filter is "전체". Any selection event this raises is ignored because
            ' m_bDoEvents is still False.
            .Text = "전체=" + cls거래처구분.매입매출처
        End With

        '### process기준일자 initialize 
        Me.dt기준일자.Value = g_작업환경.작업일자
        ' The date starts at the work date but unchecked. displaySpread sends Checked as
        ' 검색조건_b기준일자, so until the box is ticked the search asks for current balances rather than
        ' balances as of this date.
        Me.dt기준일자.ShowCheckBox = True
        Me.dt기준일자.Checked = False
        Me.dt기준일자.Enabled = True

        Call Me.dt기준일자.Refresh()

        '### tool tip setting
        Call Me.setToolTip()
    End Sub
    ''' <summary>
    ''' Resets the search text and the default credit days to "7", then blanks every cell of the
    ''' summary grid so no totals show before the first search.
    ''' </summary>
    Private Sub initDialogItems()
        Dim row As Integer
        Dim col As Integer

        Me.ed검색어.Text = ""
        Me.ed여신한도일수기본값.Text = "7"

        For row = 0 To Me.spread외상잔액.ActiveSheet.RowCount - 1
            For col = 0 To Me.spread외상잔액.ActiveSheet.ColumnCount - 1
                Me.spread외상잔액.ActiveSheet.Cells(row, col).Text = ""
            Next
        Next
    End Sub
#End Region

#Region "Authority Control"
    ''' <summary>
    ''' Covers six toolbar tools; "미리보기" and "닫기" are not listed and keep whatever state they
    ''' already have, though preview still runs only while "인쇄" is enabled.
    ''' </summary>
    Private Sub enableAllButton(ByVal bVal As Boolean)
        Me.ToolbarsManager.Tools("거래처원장조회").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("기초잔액수정").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = bVal
        Me.ToolbarsManager.Tools("현잔액집계").SharedProps.Enabled = bVal
    End Sub
    ''' <summary>
    ''' Starts with all six tools disabled and enables them by permission. A missing permission
    ''' record or a deny permission throws, which SupersBalanceForm_Load catches and then closes the
    ''' form. The deny check runs first, so it wins over any other right, and 모든권한 finally enables
    ''' all six.
    ''' </summary>
    Private Sub setAuthority()
        Call Me.enableAllButton(False)

        With m_사용권한
            .화면번호 = cls공통.getScrId(ScreenId)
            .사용자아이디 = g_작업환경.작업자아이디

            ' The screen id and user id must be set on m_사용권한 before read사용권한레코드 is called.
            If .read사용권한레코드() = True Then
                If .have거부권한() = True Then
                    Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")

                End If

                If .have조회권한() = True Then
                    Me.ToolbarsManager.Tools("거래처원장조회").SharedProps.Enabled = True
                End If

                If .have인쇄권한() = True Then
                    Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = True
                End If

                If .have기초잔액등록() Then
                    Me.ToolbarsManager.Tools("기초잔액수정").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = True
                    Me.ToolbarsManager.Tools("현잔액집계").SharedProps.Enabled = True
                End If

                If .have모든권한() = True Then
                    Call Me.enableAllButton(True)

                End If
            Else
                Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Hooks the print document's events. It is called once from initForm, and calling it again
    ''' would attach every handler a second time.
    ''' </summary>
    Private Sub initFirst1()
        With UltraPrintDocument1
            AddHandler .BeginPrint, AddressOf pd1_BeginPrint
            AddHandler .EndPrint, AddressOf pd1_EndPrint
            AddHandler .PrintPage, AddressOf pd1_PrintPage
            AddHandler .QueryPageSettings, AddressOf pd1_QueryPageSettings
        End With
    End Sub
    ''' <summary>
    ''' setAuthority runs first, so a denied user is rejected before any settings are loaded or
    ''' grids styled.
    ''' </summary>
    Private Function initForm() As Boolean
        Dim bSuccess As Boolean = True

        Me.Text = ScreenId

        Call Me.setAuthority()
        Call Me.initFirst1()
        Call Me.initFirst()

        bSuccess = Me.initSpreadTitle()
        If bSuccess = False Then Return False

        Call Me.initDialogItems()

        Return bSuccess
    End Function

    ''' <summary>
    ''' Field names in the same order as COL_LIST, passed to loadspread거래처외상잔액 together with
    ''' COL_LIST.COUNT; entry i pairs with column i, so both lists must change together.
    ''' </summary>
    Public strFieldsArray() As String = { _
                                            "거래처명", _
                                            "상호", _
                                            "거래처코드", _
                                            "대표자명", _
                                            "대표자긴급전화", _
                                            "긴급전화", _
                                            "담당자명", _
                                            "담당자긴급전화", _
                                            "기초외상매출잔액", _
                                            "기초카드외상매출잔액", _
                                            "기초외상매입잔액", _
                                            "기초외상잔액", _
                                            "외상매출잔액", _
                                            "카드외상매출잔액", _
                                            "외상매입잔액", _
                                            "외상잔액", _
                                            "수금예정액", _
                                            "여신한도액", _
                                            "여신일수", _
                                            "주소" _
                                            }



#Region "Form Plubic Member"
    ''' <summary>
    ''' m_b오류발생 is set True when Load fails just before the form closes itself.
    ''' </summary>
    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Set True only at the end of a successful Load and cleared during 현잔액집계, so handlers that
    ''' check it do nothing during setup and recalculation.
    ''' </summary>
    Protected m_bDoEvents As Boolean = False
#End Region

    ''' <summary>
    ''' Column order of the main grid; COUNT is 20 and is used both as the column total and as a
    ''' loop bound. 긴급전화 sits at index 5, which pd1_PrintPage reads directly through GetValue(r, 5).
    ''' </summary>
    Public Enum COL_LIST
        거래처명 = 0 '0
        상호
        거래처코드
        대표자명
        대표자긴급전화
        긴급전화
        담당자명
        담당자긴급전화
        기초외상매출잔액
        기초카드외상매출잔액
        기초외상매입잔액
        기초외상잔액
        외상매출잔액
        카드외상매출잔액
        외상매입잔액
        외상잔액
        수금예정액
        여신한도액
        여신일수
        주소 '19
        COUNT '20
    End Enum

    ''' <summary>
    ''' Columns of the summary grid; the counts and amounts are written by display외상잔액합계 and read
    ''' back as text by pd1_PrintPage.
    ''' </summary>
    Public Enum COL_잔액_LIST
        외출개수
        외출금액
        카드개수
        카드금액
        외입개수
        외입금액
        외상잔액
        외상매출금
        비고
        COUNT
    End Enum

    ''' <summary>
    ''' Row indexes of the summary grid; display외상잔액합계 writes the literal rows 0 and 1, which match
    ''' 기초 and 현재.
    ''' </summary>
    Public Enum ROW_잔액_LIST
        기초
        현재
    End Enum

#Region "Form Private Member"


    ''' <summary>
    ''' The permission object is filled with the screen and user ids in setAuthority before it is
    ''' read.
    ''' </summary>
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    ''' <summary>
    ''' Both totals are filled by loadspread거래처외상잔액 on each search and are only read by
    ''' display외상잔액합계.
    ''' </summary>
    Private m_기초잔액 As cls누계금액 = New cls누계금액
    Private m_현재잔액 As cls누계금액 = New cls누계금액

    ''' <summary>
    ''' Holds the search conditions from the last search; the print header reads its reference date
    ''' from here, so printing reflects the last search rather than controls changed since.
    ''' </summary>
    Private m_cls거래처원장 As cls거래처원장 = New cls거래처원장("")
#End Region

#Region "Report Variables"
    ''' <summary>
    ''' Font sizes in millimetres. FSIZE_자료 is not a constant because pd1_BeginPrint replaces it
    ''' from the report settings on every print run.
    ''' </summary>
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private FSIZE_자료 As Single = 3.2
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3

    Private Const FSIZE_DEMO As Integer = 50

    ''' <summary>
    ''' Print position and paging state carried between PrintPage calls; data_step is the height of
    ''' one printed data line.
    ''' </summary>
    Private base_x As Integer = 0
    Private base_y As Integer = 0
    Private current_row As Integer = 0
    Private start_y, end_y, data_step As Integer
    Private page_no As Integer = 0

    ''' <summary>
    ''' Drawing objects created once per form and reused on every page; font자료 is built in
    ''' pd1_BeginPrint, and demoBrush is swapped for gray when the page is not printed in colour.
    ''' </summary>
    Dim pen As New Pen(Color.Black)
    Dim font1 As New Font("돋움", 2, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font제목 As New Font("굴림", FSIZE_제목, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Millimeter)
    Dim font거래처 As New Font("돋움", FSIZE_거래처, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font자료타이틀 As New Font("굴림", FSIZE_자료타이틀, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font자료 As Font
    Dim font상호 As New Font("돋움", FSIZE_상호, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim font페이지 As New Font("돋움", FSIZE_페이지, FontStyle.Regular, GraphicsUnit.Millimeter)
    Dim fontDemo As New Font("굴림", FSIZE_DEMO, FontStyle.Regular, GraphicsUnit.Millimeter)

    Dim brush As New SolidBrush(Color.Black)
    Dim lgBrush As New SolidBrush(Color.LightGray)
    Dim demoBrush As New SolidBrush(Color.LightPink)
#End Region

    ''' <summary>
    ''' Makes the first search run once, on the first activation, after the form has been shown.
    ''' </summary>
    Private m_bFirstRun As Boolean = True

#Region "Form Events"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Saving here means checkbox changes persist on every close, including the close that follows
    ''' a failed Load.
    ''' </summary>
    Private Sub SupplierBalanceForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Call Me.saveFormConfig()
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub
    Private Sub SupplierBalanceForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(ScreenId, "")
    End Sub
    ''' <summary>
    ''' Mouse movement counts as activity and restarts the screen-saver clock.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub
    Private Sub SupplierBalanceForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now

        Call cls작업상태.update작업상태(ScreenId, "")
        ' DoEvents lets the form finish painting before the first search. process검색 focuses the
        ' grid, and the search box then takes focus back so the user can type straight away.
        If m_bFirstRun = True Then

            Application.DoEvents()
            m_bFirstRun = False

            If g_작업환경.b한글IME = True Then
                Me.ed검색어.ImeMode = Windows.Forms.ImeMode.Hangul
            End If

            process검색()

            Me.ed검색어.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Handlers stay disabled while initForm runs; any exception is reported, the form closes and
    ''' m_bDoEvents is never set True.
    ''' </summary>
    Private Sub SupplierBalanceForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bSuccess As Boolean = True

        m_bDoEvents = False

        Try
            bSuccess = initForm()
            If bSuccess = False Then Exit Try
        Catch ex As Exception
            bSuccess = False
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        If bSuccess = False Then
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End If

        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' On moving to a row, loads that row's partner code into the shared m_cls거래처원장 and calls
    ''' get현잔액; setDialogItems runs only when that call succeeds.
    ''' </summary>
    Private Sub spread거래처외상잔액_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread거래처외상잔액.LeaveCell
        Try
            If m_bDoEvents = False Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Date.Now

            If getValueSpreadRow거래처원장_거래처선택(e.NewRow) Then
                setDialogItems()
            End If


        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' EditFormula False makes edit mode start without formula editing.
    ''' </summary>
    Private Sub spread거래처외상잔액_EditModeOn(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread거래처외상잔액.EditModeStarting
        If Me.m_bDoEvents = False Then Exit Sub
        e.EditFormula = False
    End Sub
    Private Sub spread거래처외상잔액_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles spread거래처외상잔액.CellDoubleClick
    End Sub
    ''' <summary>
    ''' Grid shortcuts apply only when it has rows: Enter opens opening-balance editing, and F5, F9
    ''' and Escape match the other controls.
    ''' </summary>
    Private Sub spread거래처외상잔액_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyDown
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub
        If Me.spread거래처외상잔액.ActiveSheet.RowCount <= 0 Then Exit Sub

        key = e.KeyValue

        Select Case key
            Case Keys.Enter
                Call Me.process기초잔액수정()
            Case Keys.F5
                Call Me.process검색()
            Case Keys.F9
                Call Me.process인쇄(False)
            Case Keys.Escape
                Call Me.process닫기()

        End Select
    End Sub
    ''' <summary>
    ''' Space is handled on key-up and opens the partner ledger; an empty grid is rejected inside
    ''' process거래처원장조회.
    ''' </summary>
    Private Sub spread거래처외상잔액_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread거래처외상잔액.KeyUp
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub

        key = e.KeyValue

        Select Case key
            Case Keys.Space
                Call Me.process거래처원장조회()

        End Select
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: F5 searches, F9 prints without preview and Escape closes.
    ''' </summary>
    Private Sub SupplierBalanceForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub

        key = e.KeyValue

        Select Case key
            '### KEY F5
            Case Keys.F5
                Call Me.process검색()
            Case Keys.F9
                Call Me.process인쇄(False)
            Case Keys.Escape
                Call Me.process닫기()


        End Select
    End Sub
    ''' <summary>
    ''' In the search box, Enter runs the search as well as F5.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub

        key = e.KeyValue

        Select Case key
            Case Keys.Enter
                Call Me.process검색()

            Case Keys.F5
                Call Me.process검색()
            Case Keys.F9
                Call Me.process인쇄(False)
            Case Keys.Escape
                Call Me.process닫기()
        End Select
    End Sub
    Private Sub btn검색_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn검색.KeyDown
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub

        key = e.KeyValue

        Select Case key
            '### KEY F5
            Case Keys.F5
                Call Me.process검색()
            Case Keys.F9
                Call Me.process인쇄(False)
            Case Keys.Escape
                Call Me.process닫기()

        End Select
    End Sub
    Private Sub cb거래처구분_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb거래처구분.KeyDown
        Dim key As Integer

        If Me.m_bDoEvents = False Then Exit Sub

        key = e.KeyValue

        Select Case key
            '### KEY F5
            Case Keys.F5
                Call Me.process검색()
            Case Keys.F9
                Call Me.process인쇄(False)
            Case Keys.Escape
                Call Me.process닫기()

        End Select
    End Sub

    ''' <summary>
    ''' Context-menu items go through the same process methods, so the toolbar permission checks
    ''' inside them still apply.
    ''' </summary>
    Private Sub pm기초잔액수정1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm기초잔액수정.Click
        Call process기초잔액수정()
    End Sub

    Private Sub pm거래처원장조회_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm거래처원장조회.Click
        Call process거래처원장조회()
    End Sub

    Private Sub pm인쇄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pm인쇄.Click
        Call process인쇄(False)
    End Sub

    ''' <summary>
    ''' Column-visibility handlers only re-apply setSpreadColumnVisible; the data does not need
    ''' reloading because hidden columns are still filled.
    ''' </summary>
    Private Sub chk대표자_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk대표자.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Try
            '### process스프레드 grid column 표시상태변경 
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub chk기초잔액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk기초잔액.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub chk외상매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk외상매출.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub chk외상매입_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk외상매입.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Changing the partner type reloads the grid with the new filter code.
    ''' </summary>
    Private Sub cb거래처구분_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb거래처구분.SelectedIndexChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call process검색()
    End Sub

    Private Sub chk카드외상매출_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk카드외상매출.CheckedChanged
        Try
            If Me.m_bDoEvents = False Then Exit Sub

            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub

    ''' <summary>
    ''' Dispatches by tool key; each process method checks its own tool's Enabled flag again, so
    ''' keyboard and menu paths honour the same permissions.
    ''' </summary>
    Private Sub ToolbarsManager_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        If Me.m_bDoEvents = False Then Exit Sub

        Dim strToolKey As String = e.Tool.Key
        Select Case strToolKey
            Case "거래처원장조회"
                Me.process거래처원장조회()
            Case "기초잔액수정"
                Me.process기초잔액수정()
            Case "엑셀파일로저장"
                Call Me.process엑셀파일로저장()
            Case "미리보기"
                Call Me.process인쇄(True)
            Case "인쇄"
                Call Me.process인쇄(False)
            Case "기초잔액집계"
                Call Me.process기초잔액집계()

            Case "현잔액집계"
                Call process현잔액집계()

            Case "닫기"
                Call Me.process닫기()
        End Select
    End Sub

    ''' <summary>
    ''' The balance basis changes how partners are classified, and the summary's 비고 cell, so the
    ''' grid is reloaded.
    ''' </summary>
    Private Sub chk잔액기준_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk잔액기준.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Call Me.process검색()
    End Sub
    Private Sub timerFirstTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFirstTime.Tick

    End Sub

    Private Sub chk여신한도_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk여신한도.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Try
            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub chk거래처코드_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk거래처코드.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Try
            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub chk상호_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk상호.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Try
            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other checkboxes, this one also reloads, because displaySpread sends its state as
    ''' 검색조건_b수금예정액표시.
    ''' </summary>
    Private Sub chk수금예정액_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk수금예정액.CheckedChanged
        If Me.m_bDoEvents = False Then Exit Sub

        Try
            '### process스프레드 grid column 표시상태변경
            setSpreadColumnVisible()

            Call process검색()

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    Private Sub dt기준일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt기준일자.ValueChanged
    End Sub
#End Region

#Region "Form Private Function"

    Private Sub setDialogItems()

    End Sub
    ''' <summary>
    ''' Returns False on an empty grid. Otherwise it sets the partner code from the given row's code
    ''' column and returns what get현잔액 reports.
    ''' </summary>
    Private Function getValueSpreadRow거래처원장_거래처선택(ByVal row As Integer) As Boolean
        Dim bSuccess As Boolean = True

        If Me.spread거래처외상잔액.ActiveSheet.RowCount <= 0 Then Return False

        m_cls거래처원장.거래처코드 = cls공통.checknull(Me.spread거래처외상잔액.ActiveSheet.Cells(row, COL_LIST.거래처코드).Text, "S")

        bSuccess = m_cls거래처원장.get현잔액()


        Return bSuccess
    End Function

    ''' <summary>
    ''' Copies the filter controls onto m_cls거래처원장 and asks it to fill the grid and both totals. The
    ''' summary grid is redrawn from m_기초잔액 and m_현재잔액 whatever loadspread returned.
    ''' </summary>
    Private Function displaySpread() As Boolean
        Dim bSuccess As Boolean = True
        Dim 거래처구분 As String
        Dim 검색어 As String

        Call cls공통.waitSeconds(0.1)
        '### init 검색조건
        거래처구분 = cls공통.getsplitvalue(Trim(Me.cb거래처구분.Text), 1)
        검색어 = Trim(Me.ed검색어.Text)
        '### 가져오는 sql property setting
        With m_cls거래처원장
            .검색조건_b잔액기준 = Me.chk잔액기준.Checked
            .검색조건_거래처구분 = 거래처구분
            .검색조건_검색어 = 검색어
            .검색조건_기준일자 = dt기준일자.Value
            .검색조건_b기준일자 = dt기준일자.Checked
            .검색조건_b수금예정액표시 = chk수금예정액.Checked
            ' The default credit days go through checknull with "N" before being stored as a
            ' search condition.
            .검색조건_여신한도일수 = cls공통.checknull(ed여신한도일수기본값.Text, "N")

            '### 검색
            bSuccess = .loadspread거래처외상잔액(Me.spread거래처외상잔액, strFieldsArray, COL_LIST.COUNT, m_기초잔액, m_현재잔액, False, Me.StatusBar)

        End With

        Call setDialogItems()
        Call display외상잔액합계()

        Return bSuccess
    End Function

    ''' <summary>
    ''' Writes opening totals to row 0 and current totals to row 1. The 외상매출금 column adds credit
    ''' sales and card credit sales, for example 1,000,000 + 250,000 = 1,250,000.
    ''' </summary>
    Private Sub display외상잔액합계()
        With spread외상잔액.ActiveSheet
            .Cells(0, COL_잔액_LIST.외출개수).Text = m_기초잔액.외상매출처수
            .Cells(0, COL_잔액_LIST.외출금액).Text = cls작업환경.format_internal(m_기초잔액.외상매출잔액)
            .Cells(0, COL_잔액_LIST.카드개수).Text = m_기초잔액.카드외상매출처수
            .Cells(0, COL_잔액_LIST.카드금액).Text = cls작업환경.format_internal(m_기초잔액.카드외상매출잔액)
            .Cells(0, COL_잔액_LIST.외입개수).Text = m_기초잔액.외상매입처수
            .Cells(0, COL_잔액_LIST.외입금액).Text = cls작업환경.format_internal(m_기초잔액.외상매입잔액)
            .Cells(0, COL_잔액_LIST.외상잔액).Text = cls작업환경.format_internal(m_기초잔액.외상잔액)
            .Cells(0, COL_잔액_LIST.외상매출금).Text = cls작업환경.format_internal(m_기초잔액.외상매출잔액 + m_기초잔액.카드외상매출잔액)

            .Cells(1, COL_잔액_LIST.외출개수).Text = m_현재잔액.외상매출처수
            .Cells(1, COL_잔액_LIST.외출금액).Text = cls작업환경.format_internal(m_현재잔액.외상매출잔액)
            .Cells(1, COL_잔액_LIST.카드개수).Text = m_현재잔액.카드외상매출처수
            .Cells(1, COL_잔액_LIST.카드금액).Text = cls작업환경.format_internal(m_현재잔액.카드외상매출잔액)
            .Cells(1, COL_잔액_LIST.외입개수).Text = m_현재잔액.외상매입처수
            .Cells(1, COL_잔액_LIST.외입금액).Text = cls작업환경.format_internal(m_현재잔액.외상매입잔액)
            .Cells(1, COL_잔액_LIST.외상잔액).Text = cls작업환경.format_internal(m_현재잔액.외상잔액)
            .Cells(1, COL_잔액_LIST.외상매출금).Text = cls작업환경.format_internal(m_현재잔액.외상매출잔액 + m_현재잔액.카드외상매출잔액)


            ' 비고 on the current row shows "잔액기준" only while that box is ticked, so a printout or
            ' screenshot shows which basis produced the totals.
            Dim s As String = ""

            If Me.chk잔액기준.Checked = True Then s = "잔액기준"
            .Cells(1, COL_잔액_LIST.비고).Text = s
            .Cells(1, COL_잔액_LIST.비고).ForeColor = Color.Blue

            ' A positive current net balance shows in red; zero and negative show in blue.
            If m_현재잔액.외상잔액 > 0 Then
                .Cells(1, COL_잔액_LIST.외상잔액).ForeColor = Color.Red
            Else
                .Cells(1, COL_잔액_LIST.외상잔액).ForeColor = Color.Blue
            End If


        End With
    End Sub
    ''' <summary>
    ''' Opens the opening-balance dialog modally for the active row's partner, passing its code and
    ''' name, and disposes it afterwards. Nothing here reloads the grid once the dialog closes.
    ''' </summary>
    Private Sub process기초잔액수정()
        Dim r As Integer
        Dim k As String
        Dim n As String

        Dim frm As frm5301

        Try
            If Me.ToolbarsManager.Tools("기초잔액수정").SharedProps.Enabled = False Then
                Exit Sub
            End If

            If Me.spread거래처외상잔액.ActiveSheet.RowCount > 0 Then
                r = Me.spread거래처외상잔액.ActiveSheet.ActiveRowIndex
                k = Me.spread거래처외상잔액.ActiveSheet.Cells(r, COL_LIST.거래처코드).Text
                n = Me.spread거래처외상잔액.ActiveSheet.Cells(r, COL_LIST.거래처명).Text
            Else
                Exit Sub
            End If

            frm = New frm5301

            With frm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_str거래처명 = n
                .m_str거래처코드 = k
                .ShowDialog()
                .Dispose()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the partner ledger modelessly for the active row's code. Focus moves to the
    ''' partner-type combo first, and this method does not dispose the form.
    ''' </summary>
    Private Sub process거래처원장조회()
        Dim r As Integer
        Dim k As String
        Dim frm As CustomerLedgerForm

        Try
            If Me.ToolbarsManager.Tools("거래처원장조회").SharedProps.Enabled = False Then
                Exit Sub
            End If

            If Me.spread거래처외상잔액.ActiveSheet.RowCount > 0 Then
                r = Me.spread거래처외상잔액.ActiveSheet.ActiveRowIndex
                k = Me.spread거래처외상잔액.ActiveSheet.Cells(r, COL_LIST.거래처코드).Text
            Else
                Exit Sub
            End If

            '### 필터구분 콤보박스 포커스
            Me.cb거래처구분.Focus()

            frm = New CustomerLedgerForm(False)
            With frm
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_str거래처코드 = k
                .Visible = False
                .Show()
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Export needs both the tool permission and a valid licence key; the error message
    ''' distinguishes an empty key from an invalid one.
    ''' </summary>
    Private Sub process엑셀파일로저장()
        Try
            If Me.ToolbarsManager.Tools("엑셀파일로저장").SharedProps.Enabled = False Then
                Exit Sub
            End If

            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                Dim msg As String

                If g_작업환경.인증키 = "" Then
                    msg = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." + vbCrLf + _
                          "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    msg = "잘못된 인증키입니다." + vbCrLf + _
                          "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                Throw New Exception(msg)
            End If

            ' The file name is the screen id plus today's date, for example
            ' ScreenId_2024-01-31.xls in the output folder, so two exports on the same day use the
            ' same path.
            Dim file As String = cls작업환경.출력문서폴더 & "\" & ScreenId & "_" & Date.Now.ToString("yyyy-MM-dd") & ".xls"

            ' Only the custom column headers are written with the grid.
            Me.spread거래처외상잔액.SaveExcel(file, FarPoint.Win.Spread.Model.IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            disErrMsg(ScreenId, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the shared millimetre-to-print-unit conversion; the result is converted to Integer, so
    ''' positions land on whole units.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Double) As Integer
        mm2unit = cls작업환경.mm2punit(mm)
    End Function
    Private Function unit2mm(ByVal unit As Double) As Integer
        unit2mm = cls작업환경.punit2mm(unit)
    End Function

    ''' <summary>
    ''' Runs before each print or preview pass and resets page_no to 1 and current_row to 0, so each
    ''' pass starts from the first grid row. The data font is rebuilt from the report settings and
    ''' the previous one is disposed.
    ''' </summary>
    Private Sub pd1_BeginPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        base_x = mm2unit(g_작업환경.일반보고서_여백_왼쪽)
        base_y = mm2unit(g_작업환경.일반보고서_여백_위쪽)

        page_no = 1
        current_row = 0

        FSIZE_자료 = g_작업환경.일반보고서_자료글꼴_크기
        If font자료 IsNot Nothing Then font자료.Dispose()
        font자료 = New Font(g_작업환경.일반보고서_자료글꼴_이름, FSIZE_자료, FontStyle.Regular, GraphicsUnit.Millimeter)
    End Sub
    Private Sub pd1_EndPrint(ByVal Sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

    End Sub
    Private Sub pd1_QueryPageSettings(ByVal Sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs)

    End Sub
    ''' <summary>
    ''' Draws one page of the main grid: the title, filter line, two summary lines from the summary
    ''' grid, column headings, up to one page of rows and a footer. It continues from current_row
    ''' and saves the next row back for the following call.
    ''' </summary>
    Private Sub pd1_PrintPage(ByVal Sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim x As Single
        Dim y As Single

        Dim message As String
        Dim stringSize As SizeF
        Dim i As Integer

        Dim blank_data() As String
        Dim column_width() As Double
        Dim column_space() As Double
        Dim column_array() As Integer
        Dim data_type() As String

        Dim max_col As Integer
        Dim x1, y1, x2, y2 As Single

        Dim temp_y As Integer
        Dim n As Integer

        Dim num_row As Integer

        Dim print_range As Integer
        Dim from_page As Integer
        Dim to_page As Integer
        Dim tempString As String
        Dim c, r, col As Integer

        ' With SomePages, pages before FromPage are laid out but clipped away, and the method
        ' loops through NextPage inside one event. For pages 3 to 4, the first call lays out pages
        ' 1 and 2 invisibly, draws page 3 and sets HasMorePages; the next call draws page 4 and
        ' stops because page_no reached to_page.
        print_range = e.PageSettings.PrinterSettings.PrintRange
        from_page = e.PageSettings.PrinterSettings.FromPage
        to_page = e.PageSettings.PrinterSettings.ToPage

        ' On a monochrome page the watermark brush is replaced with light gray.
        If e.PageSettings.Color = False Then
            Me.demoBrush.Dispose()
            Me.demoBrush = New SolidBrush(Color.LightGray)
        End If
NextPage:
        Call e.Graphics.Clear(Color.White)
        ' Pages before the chosen range are laid out with nothing drawn, so the rows still advance.
        If print_range = System.Drawing.Printing.PrintRange.SomePages And page_no < from_page Then e.Graphics.SetClip(Rectangle.Empty)

        r = Me.current_row

        With Me.spread거래처외상잔액.ActiveSheet
            ' Draws only when rows remain and, for a page range, while the page is not past
            ' ToPage.
            If (((print_range = System.Drawing.Printing.PrintRange.AllPages) Or _
                ((print_range = System.Drawing.Printing.PrintRange.SomePages) And _
                 (page_no <= to_page)) _
                ) And (r < .RowCount)) Then
                Dim dblWidth As Double
                Dim dblHeight As Double

                ' Printable area in millimetres measured from the configured margins.
                dblWidth = 195 '210.85
                dblHeight = 263 '285.2

                '### 제목그리기
                message = ScreenId
                ' Centres the title by moving left half its measured width from the page centre.
                x = base_x + mm2unit(dblWidth / 2)
                y = base_y + mm2unit(1)

                stringSize = e.Graphics.MeasureString(message, font제목)
                x = x - stringSize.Width / 2
                e.Graphics.DrawString(message, font제목, brush, x, y)

                '### 거래처구분
                x = base_x + mm2unit(1)
                y = base_y + mm2unit(10)

                message = "거래처구분: " & cb거래처구분.Text
                If Trim(ed검색어.Text) <> "" Then
                    message = message & ", 검색어: " & Trim(ed검색어.Text)
                End If

                e.Graphics.DrawString(message, font거래처, brush, x, y)

                '### 기준일
                message = "기준일: " & If(m_cls거래처원장.검색조건_b기준일자, m_cls거래처원장.검색조건_기준일자, DateTime.Now).ToShortDateString
                stringSize = e.Graphics.MeasureString(message, font거래처)
                x = base_x + mm2unit(dblWidth) - stringSize.Width
                e.Graphics.DrawString(message, font거래처, brush, x, y)

                y = y + mm2unit(FSIZE_거래처)

                x = base_x + mm2unit(1)

                ' The summary figures are read back from the current row of the summary grid,
                ' parsed with CDbl through checknull "D" and reformatted: amounts with the
                ' currency unit, counts with "#,##0".
                With Me.spread외상잔액.ActiveSheet
                    message = "외상매출금합계: " & _
                              cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.외출금액).Text, "D"))) & g_작업환경.화폐단위
                    message = message & ", " & _
                              Format(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.외출개수).Text, "D")), "#,##0") & "개"

                    message = message & ", 카드외상매출금합계: " & _
                              cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.카드금액).Text, "D"))) & g_작업환경.화폐단위
                    message = message & ", " & _
                              Format(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.카드개수).Text, "D")), "#,##0") & "개"
                End With

                e.Graphics.DrawString(message, font거래처, brush, x, y)

                y = y + mm2unit(FSIZE_거래처)

                With Me.spread외상잔액.ActiveSheet
                    message = "외상매입금합계: " & cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.외입금액).Text, "D"))) & g_작업환경.화폐단위
                    message = message & ", " & _
                        Format(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.외입개수).Text, "D")), "#,##0") & "개"

                    message = message & ", 외상잔액: " & _
                              cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(ROW_잔액_LIST.현재, COL_잔액_LIST.외상잔액).Text, "D"))) & g_작업환경.화폐단위
                End With

                e.Graphics.DrawString(message, font거래처, brush, x, y)

                y = y + mm2unit(FSIZE_거래처)
                '### 검색어
                y = y + mm2unit(0.5)
                x = base_x
                x1 = x : y1 = y

                x = x + mm2unit(dblWidth)
                x2 = x : y2 = y1

                e.Graphics.DrawLine(pen, x1, y1, x2, y2)
                y = y + mm2unit(1)

                '### 타이틀
                blank_data = New String() {"거래처명(전화번호)", _
                                            "기초잔액", _
                                            "외상매출금", _
                                            "외상매입금", _
                                           "외상잔액", _
                                           "수금예정액"}

                data_type = New String() {"C", _
                                            "D", _
                                            "D", _
                                            "D", _
                                            "D", _
                                            "D"}

                ' Maps each printed column to a COL_LIST column, so the print shows the opening,
                ' credit sales, credit purchase, net and expected-collection amounts regardless of
                ' which grid columns are visible.
                column_array = New Integer() {COL_LIST.거래처명, _
                                        COL_LIST.기초외상잔액, _
                                        COL_LIST.외상매출잔액, _
                                        COL_LIST.외상매입잔액, _
                                        COL_LIST.외상잔액, _
                                        COL_LIST.수금예정액}


                ' Right edges in millimetres; max_col becomes 5, the last index.
                column_width = New Double() {46, 98, 122, 146, 170, 194}
                max_col = UBound(column_width)

                ' Left edges for text columns; entry 1 (46 mm) also serves as the right limit when
                ' the name column is wrapped.
                column_space = New Double() {1, _
                                            46, _
                                            98}


                For col = 0 To max_col
                    message = blank_data(col)

                    If data_type(col) = "C" Then
                        x = base_x + mm2unit(column_space(col))
                    Else
                        stringSize = e.Graphics.MeasureString(message, font자료타이틀)
                        x = base_x + mm2unit(column_width(col)) - stringSize.Width
                    End If

                    e.Graphics.DrawString(message, font자료타이틀, brush, x, y)
                Next


                y = y + mm2unit(FSIZE_자료타이틀)
                y = y + mm2unit(1)

                y1 = y : y2 = y
                x1 = base_x
                e.Graphics.DrawLine(pen, x1, y1, x2, y2)
                y = y + mm2unit(0.5)

                '### line ruler
                start_y = y
                end_y = base_y + mm2unit(dblHeight)
                data_step = mm2unit(FSIZE_자료 + 0.5)

                num_row = (end_y - start_y) / data_step

                end_y = start_y + num_row * data_step

                x = base_x : y = end_y
                x1 = x : y1 = y
                x = base_x + mm2unit(dblWidth) : y = y1
                x2 = x : y2 = y

                e.Graphics.DrawLine(pen, x1, y1, x2, y2)

                '### top Y position setting
                y = y + mm2unit(0.5)

                x = base_x + mm2unit(1)
                message = g_작업환경.회사정보.상호
                ' When the licence check fails, or the first three characters of the business
                ' number equal getZero3(), getDCN() replaces the company name and is also drawn
                ' twice in the large fontDemo at fixed offsets 292.25 and 876.75 below base_y.
                If g_작업환경.환경설정.valid인증키(g_작업환경) = False Or _
                   Mid(g_작업환경.회사정보.사업자번호, 1, 3) = cls환경설정.getZero3() Then
                    message = cls환경설정.getDCN()

                    e.Graphics.DrawString(message, fontDemo, Me.demoBrush, base_x, base_y + 292.25)
                    e.Graphics.DrawString(message, fontDemo, Me.demoBrush, base_x, base_y + 876.75)
                End If
                e.Graphics.DrawString(message, font상호, brush, x, y)

                x = base_x + mm2unit(dblWidth)


                ' The footer carries the product name, version, the current time in "u" format
                ' without its trailing Z, and the page number.
                message = Application.ProductName & "(" & Application.ProductVersion & ")"
                message = message & "  " & DateTime.Now.ToString("u").Replace("Z", "")
                message = message & "  Page: " & Format(page_no, "#,##0")


                stringSize = e.Graphics.MeasureString(message, font페이지)
                x = x - stringSize.Width

                e.Graphics.DrawString(message, font페이지, brush, x, y)

                x = base_x + mm2unit(1)
                y = start_y

                temp_y = y

                ' Walks grid rows from current_row. y1 tracks the lowest line a row used, so a
                ' wrapped name pushes the next row down.
                For n = 0 To (end_y - start_y) / data_step - 1
                    If r >= .RowCount Then Exit For

                    y1 = temp_y
                    temp_y = y
                    For c = 0 To max_col
                        y = temp_y
                        If data_type(c) = "C" Then
                            x = base_x + mm2unit(column_space(c))
                            x2 = base_x + mm2unit(column_space(c + 1))
                            message = Trim(cls공통.checknull(.Cells(r, column_array(c)).Text, "S"))
                            ' Column 0 is 거래처명, and the phone number at column 5 is appended in
                            ' parentheses, matching the "거래처명(전화번호)" heading.
                            If column_array(c) = 0 Then
                                message = message & " (" & cls공통.checknull(.GetValue(r, 5), "S") & ")"
                            End If

' If the text is wider than its column, the loop finds the first character at which the growing
' prefix overflows, draws the text before it and continues one line lower with the rest. For
' example, if "ABCDE" overflows, "ABCD" is drawn and "EFG" wraps.
nextSheet:
                            '### width check
                            stringSize = e.Graphics.MeasureString(message, font자료)
                            tempString = ""
                            If stringSize.Width > x2 - x Then
                                For i = 1 To Len(message)
                                    tempString = tempString & Mid(message, i, 1)
                                    stringSize = e.Graphics.MeasureString(tempString, font자료)

                                    If stringSize.Width > x2 - x Then
                                        tempString = Mid(message, i)
                                        message = Mid(message, 1, i - 1)
                                        Exit For

                                    End If
                                Next
                            End If
                            '### 2line check
                            If tempString <> "" Then
                                e.Graphics.DrawString(message, font자료, brush, x, y)
                                message = tempString
                                y = y + data_step
                                GoTo nextSheet
                            End If

                        Else
                            ' Numbers are re-read from the cell text and formatted, then
                            ' right-aligned to the column edge.
                            message = cls작업환경.format_internal(CDbl(cls공통.checknull(.Cells(r, column_array(c)).Text, "D")))

                            stringSize = e.Graphics.MeasureString(message, font자료)
                            x = base_x + mm2unit(column_width(c)) - stringSize.Width

                            x2 = base_x + mm2unit(column_width(c))
                        End If

                        e.Graphics.DrawString(message, font자료, brush, x, y)

                        If y > y1 Then y1 = y

                    Next

                    r = r + 1
                    y = y1
                    y = y + data_step

                    ' After every fifth row an extra empty line is left to group rows visually.
                    If ((n + 1) Mod 5 = 0) Then
                        y = y + data_step
                    End If

                    ' Wrapped rows use extra lines, so a page can hold fewer rows than num_row;
                    ' the loop stops once y reaches the bottom rule.
                    If y >= end_y Then Exit For
                Next
                ' Saving the next row here is what makes the following PrintPage call continue
                ' where this page ended.
                current_row = r

            End If

            ' More pages follow only while rows remain and, for a page range, while this page is
            ' before ToPage.
            If r >= .RowCount Then
                e.HasMorePages = False
            Else
                If print_range = System.Drawing.Printing.PrintRange.SomePages And page_no >= to_page Then
                    e.HasMorePages = False
                Else
                    e.HasMorePages = True
                End If
            End If

        End With

        page_no = page_no + 1
        ' While still short of FromPage with rows left, the clip is cleared and the next page is
        ' laid out within the same event.
        If print_range = System.Drawing.Printing.PrintRange.SomePages And page_no <= from_page And e.HasMorePages Then
            e.Graphics.ResetClip()
            GoTo NextPage
        End If
    End Sub

    ''' <summary>
    ''' Both printing and preview require the "인쇄" tool. The configured printer is used only if it
    ''' is valid, and the page is set to portrait, in colour when the printer supports it.
    ''' </summary>
    Private Sub process인쇄(Optional ByVal b미리보기 As Boolean = False)
        Dim bOK As Boolean

        Try
            If Me.ToolbarsManager.Tools("인쇄").SharedProps.Enabled = False Then
                Exit Sub
            End If

            bOK = False
            With UltraPrintDocument1

                .DocumentName = ScreenId
                If cls인쇄.valid프린터명(g_작업환경.일반보고서_프린터명) Then
                    .PrinterSettings.PrinterName = g_작업환경.일반보고서_프린터명
                End If

                With .DefaultPageSettings
                    .Landscape = False
                    .Color = .PrinterSettings.SupportsColor
                End With

                ' Printing goes through the print dialog with page ranges allowed; its settings,
                ' including the chosen range that pd1_PrintPage reads, are copied to the document
                ' before Print.
                If b미리보기 = False Then
                    With PrintDialog1
                        .AllowSomePages = True
                        .Document = UltraPrintDocument1

                        If .ShowDialog = DialogResult.OK Then
                            bOK = True
                        End If
                    End With
                End If

                If bOK = True Then
                    .PrinterSettings = PrintDialog1.PrinterSettings
                    Call .Print()
                End If
            End With

            ' Preview drives the same print handlers, so pd1_BeginPrint resets the paging state
            ' for it too.
            If b미리보기 = True Then
                With PrintPreviewDialog1
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End With
            End If
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates opening balances through m_cls거래처원장. The cursor is restored after the Try in
    ''' both outcomes, and the grid is not reloaded here.
    ''' </summary>
    Private Sub process기초잔액집계()
        Try
            If Me.ToolbarsManager.Tools("기초잔액집계").SharedProps.Enabled = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            If m_cls거래처원장.update계정기초금액to기초잔액집계(ScreenId, True) = False Then Exit Try
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Recalculates current balances inside one transaction with handlers disabled, then reloads
    ''' the grid. A False result from the update or commit leaves bTran True, so the rollback after
    ''' the Try runs; an exception rolls back in the Catch. m_bDoEvents and the cursor are restored
    ''' on every path.
    ''' </summary>
    Private Sub process현잔액집계()
        Dim bTran As Boolean = False

        Dim lStartTime As Date = Date.Now

        Try
            If Me.ToolbarsManager.Tools("현잔액집계").SharedProps.Enabled = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            Call Me.Refresh()

            m_bDoEvents = False

            DbManager.beginTrans()
            bTran = True
            If m_cls거래처원장.update현재외상잔액(ScreenId) = False Then Exit Try
            If DbManager.commitTrans() = False Then Exit Try

            bTran = False

            ' process검색 is not gated by m_bDoEvents, so the reload runs while grid events are
            ' still suppressed.
            Call Me.process검색()
            m_bDoEvents = True

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If bTran = True Then
                DbManager.rollbackTrans()
            End If
            bTran = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Try
        End Try

        If bTran = True Then
            DbManager.rollbackTrans()
        End If
        m_bDoEvents = True

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub process닫기()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Refresh and DoEvents repaint the form with the wait cursor before the load. The grid is
    ''' focused only after a successful load, and the cursor is reset whatever the outcome.
    ''' </summary>
    Private Function process검색() As Boolean
        Dim bSuccess As Boolean = True

        Dim lStartTime As Date = Date.Now

        Try
            g_작업환경.화면보호기_시작시간 = Date.Now

            Me.Cursor = Cursors.WaitCursor
            Call Me.Refresh()

            Application.DoEvents()

            bSuccess = displaySpread()
            If bSuccess = False Then Exit Try

            Me.spread거래처외상잔액.Focus()

        Catch ex As Exception
            bSuccess = False

            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
            Exit Try
        End Try

        Me.Cursor = Cursors.Default

        Return bSuccess
    End Function
#End Region

End Class
