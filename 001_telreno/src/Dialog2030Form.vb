' Shows card-sale records in a FarPoint spread and lets the user post deposits for the ticked rows
' in one batch. Load runs initForms, which checks permissions, builds the grid and runs a first
' search. Each search copies the filter controls into m_검색조건 and hands them, with the field array,
' to m_cls카드내역 to fill the grid. Ticking a row or editing its rate, fixed fee or expected deposit
' recalculates that row and keeps three running totals, using hidden "이전" columns to hold each
' row's last counted amounts. process일괄처리 then writes one deposit voucher per newly ticked row,
' each in its own transaction, and the m_bDoEvents flag keeps most handlers from reacting while
' the code itself changes controls or cells.
Option Strict Off
Option Explicit On
Imports 만상.cls공통
Partial Public Class Dialog2030Form

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드는 InitializeComponent() 호출 뒤에 추가합니다.

    End Sub

    ''' <summary>
    ''' Screen ID used for error messages, the permission lookup through getScrId, work-state
    ''' updates and job-log records. It is also the start of the Excel file name, so changing it
    ''' moves where exports are written.
    ''' </summary>
    Public Const SCR_ID As String = "2030-카드매출 일괄입금"      '화면 ID
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Set to True only when initForms throws during Load, just before the form closes itself; it
    ''' is public so the caller can tell that the form never opened properly.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Parallel to COL_LIST: entry i is the field name for column i, and the 25 entries match
    ''' COL_LIST.COUNT. The blanks sit at the positions of 입금예정액합계 and the three hidden 이전 amount
    ''' columns, which this form fills itself in calc예정입금액수수료 and adjust예정수수료. A new column needs an
    ''' entry here and in COL_LIST at the same position.
    ''' </summary>
    Private str카드매출FieldArray() As String = {"입금여부", "폐기여부", "카드사", "거래은행", "거래일자", "거래처", "비고", _
                                              "거래금액", "카드수수료율", "정액수수료", "입금예정액", "예정수수료", "", _
                                              "입금액", "수수료", "입금일자", "입금전표", "매출전표", "전표종류", "ID", _
                                              "", "", "", "이전입금여부", "이전폐기여부"}
    ''' <summary>
    ''' Holds the values of the currently selected row, copied in by getValuespread카드매출리스트, and also
    ''' fills the grid. The search, the batch loop and the checkbox handler all read and overwrite
    ''' it, so its contents always belong to the row handled last.
    ''' </summary>
    Private m_cls카드내역 As New cls카드내역("")
    Private m_cls매입매출장 As New cls매입매출장("")
    ''' <summary>
    ''' A single voucher object reused for every row of the batch; process일괄처리 assigns all of its
    ''' fields again for each row, so nothing from the previous row is meant to carry over.
    ''' </summary>
    Private m_전표 As New cls전표("")
    Private m_계정일계 As New cls계정일계("")

    ''' <summary>
    ''' Carries the filter input to the loader and, after loading, supplies the count and amount
    ''' figures that set검색결과 shows in the labels.
    ''' </summary>
    Private m_검색조건 As New cls카드내역검색조건
    ''' <summary>
    ''' Sort field passed to the loader, either "카드번호" or "거래일자" as set by the two radio buttons;
    ''' changing it does not search again by itself.
    ''' </summary>
    Private m_str정렬필드 As String = "카드번호"
    ''' <summary>
    ''' The three running totals cover only ticked rows. They are zeroed after every search and then
    ''' moved up or down by each tick, untick or amount edit, so they always need the 이전 columns to
    ''' stay in step with them.
    ''' </summary>
    Private m_d카드매출액합계 As Double = 0
    Private m_d입금예정액합계 As Double = 0
    Private m_d예정수수료합계 As Double = 0
    '----------------------------------------------------------------------
    ' 스프레드 리스트의 열
    '----------------------------------------------------------------------
    Enum COL_LIST
        입금여부 = 0
        폐기여부
        카드사
        거래은행
        거래일자
        거래처
        비고
        거래금액    '카드매출액
        카드수수료율
        정액수수료
        입금예정액
        예정수수료
        입금예정액합계
        입금액
        수수료
        입금일자
        입금전표
        매출전표
        전표종류
        ''' <summary>
        ''' From ID onward: ID is the record key read back when the stored record is looked up. The
        ''' five 이전 columns are hidden; the three amount ones hold what the totals currently count
        ''' for the row, and the two flags hold the row's state before the user's clicks.
        ''' </summary>
        ID
        이전카드매출액
        이전입금예정액
        이전예정수수료
        이전입금여부
        이전폐기여부

        ''' <summary>
        ''' Not a real column: its value, 25, is the column count used as the loop bound in
        ''' initSpread카드매출리스트 and passed to the loader.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Filled in setAuthority with this screen and the current user before the permission record is
    ''' read.
    ''' </summary>
    Private m_사용권한 As New cls사용권한("")

    ''' <summary>
    ''' Starts False, so events raised while the form is being built do nothing. It is also set
    ''' False during searches, the batch, cell-edit handling and checkbox handling, so the cell and
    ''' control changes made there do not re-run handlers, and set back to True afterwards.
    ''' </summary>
    Private m_bDoEvents As Boolean = False
    ''' <summary>
    ''' Lets the Activated handler set the search box's input mode and focus only on the first
    ''' activation.
    ''' </summary>
    Private m_bFirstRun As Boolean = True
    ''' <summary>
    ''' Saved by EditModeStarting for columns that may not be edited and written back by
    ''' EditModeOff, which is how such edits are undone.
    ''' </summary>
    Private m_strOldCellValue As String
    '-----------------------------------------------------------------------
    ' 카드매출리스트 스프레드 초기화
    '-----------------------------------------------------------------------
    Private Sub initSpread카드매출리스트()
        ' One text cell type is shared by every column first; the numeric and checkbox types
        ' assigned further down replace it for particular columns, so that loop must run before
        ' those assignments.
        Dim text_cell As New FarPoint.Win.Spread.CellType.TextCellType()
        Dim checkbox_cell As FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim c1 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim p1 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim p2 As FarPoint.Win.Spread.CellType.NumberCellType
        Dim i As Integer
        Dim sp As FarPoint.Win.Spread.FpSpread
        With spread카드매출리스트
            .AllowEditOverflow = True

            text_cell.WordWrap = False

            With .ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
            End With
            ' Every column, hidden ones included, becomes a sortable text column with centred
            ' vertical alignment and no sort arrow shown.
            For i = 0 To COL_LIST.COUNT - 1
                .ActiveSheet.Columns(i).CellType = text_cell
                .ActiveSheet.Columns(i).AllowAutoSort = True
                .ActiveSheet.Columns(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                .ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next
            ' One number cell type, set up by setNumCellValue with 0, is shared by the amount
            ' columns and the 입금전표 column.
            c1 = New FarPoint.Win.Spread.CellType.NumberCellType
            Call setNumCellValue(c1, 0)
            .ActiveSheet.Columns(COL_LIST.입금전표).CellType = c1
            .ActiveSheet.Columns(COL_LIST.거래금액).CellType = c1
            .ActiveSheet.Columns(COL_LIST.정액수수료).CellType = c1
            .ActiveSheet.Columns(COL_LIST.입금예정액).CellType = c1
            .ActiveSheet.Columns(COL_LIST.예정수수료).CellType = c1
            .ActiveSheet.Columns(COL_LIST.입금예정액합계).CellType = c1
            .ActiveSheet.Columns(COL_LIST.입금액).CellType = c1
            .ActiveSheet.Columns(COL_LIST.수수료).CellType = c1

            ' The rate column gets its own number type, set up by setNumCellValue with 4, so it is
            ' kept apart from the amount columns.
            p1 = New FarPoint.Win.Spread.CellType.NumberCellType
            Call setNumCellValue(p1, 4)
            .ActiveSheet.Columns(COL_LIST.카드수수료율).CellType = p1

            ' Two-state checkboxes, so the code below only has to tell "True" from anything else
            ' when it reads the cell text of 입금여부 and 폐기여부.
            checkbox_cell = New FarPoint.Win.Spread.CellType.CheckBoxCellType
            checkbox_cell.ThreeState = False
            .ActiveSheet.Columns(COL_LIST.입금여부).CellType = checkbox_cell
            .ActiveSheet.Columns(COL_LIST.폐기여부).CellType = checkbox_cell

            .ActiveSheet.Columns(COL_LIST.입금여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
            .ActiveSheet.Columns(COL_LIST.폐기여부).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center

            ' The running-total cell and the voucher-type cell stay in the grid for the code to
            ' read and write but are not shown.
            .ActiveSheet.Columns(COL_LIST.입금예정액합계).Visible = False
            .ActiveSheet.Columns(COL_LIST.전표종류).Visible = False

            ' The ID column is numeric with no decimals, so getValuespread카드매출리스트 can convert its
            ' text straight to an Integer.
            p2 = New FarPoint.Win.Spread.CellType.NumberCellType
            p2.DecimalPlaces = 0
            .ActiveSheet.Columns(COL_LIST.ID).CellType = p2

            ' The 이전 columns are bookkeeping for the totals and the checkbox handler and are never
            ' shown to the user.
            .ActiveSheet.Columns(COL_LIST.이전카드매출액).Visible = False
            .ActiveSheet.Columns(COL_LIST.이전입금예정액).Visible = False
            .ActiveSheet.Columns(COL_LIST.이전예정수수료).Visible = False
            .ActiveSheet.Columns(COL_LIST.이전입금여부).Visible = False
            .ActiveSheet.Columns(COL_LIST.이전폐기여부).Visible = False

            ' The 비고 column starts with the state of chk비고; its CheckedChanged handler keeps them
            ' in step afterwards.
            .ActiveSheet.Columns(COL_LIST.비고).Visible = chk비고.Checked

            ' The spread goes through the local sp and is assigned back afterwards, so whatever
            ' spread키재정의 leaves in sp becomes the form's grid.
            sp = spread카드매출리스트
            Call spread키재정의(sp, False)
            spread카드매출리스트 = sp
        End With
    End Sub
    '-----------------------------------------------------------------------
    ' 화면상의 모든 항목 초기화
    '-----------------------------------------------------------------------
    Private Sub initDialogItems()
        ' The deposit date and the end date start at the global work date, and the start date
        ' comes from DbManager.cls기준일자종류.전기1월. The grid and the result labels are emptied before
        ' the first search.
        dt거래일자.Value = g_작업환경.작업일자
        dt시작일자.Value = DbManager.cls기준일자종류.전기1월
        dt종료일자.Value = g_작업환경.작업일자
        ed검색어.Text = ""

        lb자료개수.Text = ""
        lb미입금액.Text = ""
        spread카드매출리스트.ActiveSheet.RowCount = 0
        MainStatusBar.Panels(0).Text = ""

        ' Fills the card combo with cards of kind cls카드구분.판매. get검색조건 later splits the chosen
        ' entry's text into card kind and card number.
        Call g_작업환경.load카드리스트(cb카드번호, cls카드구분.판매)
    End Sub
    '-----------------------------------------------------------------------
    ' 검색 조건 가져오기
    '-----------------------------------------------------------------------
    Private Sub get검색조건()
        ' When 당일입금 is ticked only 시작일자 is set, from the deposit date, and 종료일자 keeps whatever
        ' value it had before. Otherwise the start and end pickers give the range.
        m_검색조건.b당일입금 = chk당일입금.Checked
        If m_검색조건.b당일입금 Then
            m_검색조건.시작일자 = dt거래일자.Value
        Else
            m_검색조건.시작일자 = dt시작일자.Value
            m_검색조건.종료일자 = dt종료일자.Value
        End If
        ' The combo text is trimmed and split by getsplitvalue: part 0 becomes 카드구분 and part 1
        ' becomes 카드번호.
        m_검색조건.카드구분 = getsplitvalue(Trim(cb카드번호.Text), 0)
        m_검색조건.카드번호 = getsplitvalue(Trim(cb카드번호.Text), 1)
        m_검색조건.검색어 = Trim(ed검색어.Text)
    End Sub

    ''' <summary>
    ''' Zeroes the three running totals. It is called after every search, so the totals count only
    ''' ticks and edits made since the grid was loaded.
    ''' </summary>
    Private Sub init합계금액()
        m_d카드매출액합계 = 0
        m_d입금예정액합계 = 0
        m_d예정수수료합계 = 0
    End Sub

    Private Sub display합계금액()
        ' Formats the totals with cls작업환경.format_internal, the same formatting used for the amount
        ' cells.
        ed카드매출액합계.Text = cls작업환경.format_internal(m_d카드매출액합계)
        ed입금예정액합계.Text = cls작업환경.format_internal(m_d입금예정액합계)
        ed예정수수료합계.Text = cls작업환경.format_internal(m_d예정수수료합계)
    End Sub

    Private Sub init검색결과()
        lb자료개수.Text = ""
        lb미입금액.Text = ""
        lb입금액.Text = ""
        lb실입금액.Text = ""
    End Sub

    ''' <summary>
    ''' Reads the count and the three amounts out of m_검색조건 after the load and shows them with the 개
    ''' and 원 suffixes; the count uses the #,##0 format.
    ''' </summary>
    Private Sub set검색결과()
        lb자료개수.Text = Format(m_검색조건.n자료개수, "#,##0") & "개"
        lb미입금액.Text = cls작업환경.format_internal(m_검색조건.d미입금액) & "원"
        lb입금액.Text = cls작업환경.format_internal(m_검색조건.d입금액) & "원"
        lb실입금액.Text = cls작업환경.format_internal(m_검색조건.d실입금액) & "원"
    End Sub
    '-----------------------------------------------------------------------
    ' 검색 조건에 맞는 자료를 구해 스프레드 화면에 표시
    '-----------------------------------------------------------------------
    Private Function displayspread카드매출리스트() As Boolean
        Dim bln_Return As Boolean = True
        Try
            m_bDoEvents = False
            Cursor = Cursors.WaitCursor

            Call get검색조건()
            Call init검색결과()

            bln_Return = m_cls카드내역.loadSpread카드매출리스트(spread카드매출리스트, str카드매출FieldArray, COL_LIST.COUNT, m_검색조건, chk전체.Checked, chk입금.Checked, m_str정렬필드, chk폐기.Checked)
            ' Exit Try skips the labels and the row selection, but the code after the Try still
            ' resets the totals, restores the cursor and turns events back on.
            If Not bln_Return Then Exit Try
            ' An empty result for a search word with no Hangul gets one retry with the word
            ' converted by CHangul. The converted word goes into the text box, and the box
            ' switches to Hangul input, only when the retry finds rows.
            If spread카드매출리스트.ActiveSheet.RowCount <= 0 And Not 한글문자포함(m_검색조건.검색어) Then
                Dim str검색어 As String
                str검색어 = CHangul(m_검색조건.검색어)
                ' The criteria keep the converted word even when the retry also finds nothing,
                ' while the text box still shows what the user typed.
                m_검색조건.검색어 = str검색어
                bln_Return = m_cls카드내역.loadSpread카드매출리스트(spread카드매출리스트, str카드매출FieldArray, COL_LIST.COUNT, m_검색조건, chk전체.Checked, chk입금.Checked, m_str정렬필드, chk폐기.Checked)
                If Not bln_Return Then Exit Try
                If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                    ed검색어.Text = str검색어
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                End If
            End If

            Call set검색결과()

            ' The first row becomes the active row and its values are copied into m_cls카드내역, so
            ' the record object matches the grid straight after a search.
            If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
                spread카드매출리스트.ActiveSheet.ActiveRowIndex = 0
                Call getValuespread카드매출리스트(0)
                Call setValueDialogItems(m_cls카드내역)
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            bln_Return = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' Runs after both success and failure, so the totals always restart at zero after a search
        ' attempt.
        Call init합계금액()
        Call display합계금액()

        If spread카드매출리스트.ActiveSheet.RowCount > 0 Then
            spread카드매출리스트.Focus()
        End If

        Cursor = Cursors.Default
        ' Turned back on here for every path, including after a caught exception, so handlers work
        ' again once the search ends.
        m_bDoEvents = True

        Return bln_Return
    End Function
    '-----------------------------------------------------------------------
    ' 선택된 구매상세의 상품상세 표시
    '-----------------------------------------------------------------------
    Private Sub display상품상세()

    End Sub
    '-----------------------------------------------------------------------
    ' 선택된 구매상세의 상품리스트 해당 스프레드 화면에 표시
    '-----------------------------------------------------------------------
    Private Function displaySpread상품리스트() As Boolean
        Return True
    End Function
    '-----------------------------------------------------------------------
    ' 스프레드의 선택된 행의 값을 구하여 현재 보관하고 있는 카드내역에 대입
    '-----------------------------------------------------------------------
    Private Sub getValuespread카드매출리스트(ByVal row As Integer)
        Dim str값 As String
        Dim arr값() As String
        With m_cls카드내역
            str값 = checknull(Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text), "S")
            If str값 = "True" Then
                .입출금여부 = "Y"
            Else
                .입출금여부 = "N"
            End If

            str값 = checknull(Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.폐기여부).Text), "S")
            If str값 = "True" Then
                .폐기여부 = "Y"
            Else
                .폐기여부 = "N"
            End If

            ' A blank date leaves 거래일자 as it was and zeroes 전표번호 and 전표종류. Date.Parse throws on
            ' text it cannot read, and the exception goes to the caller's Catch.
            str값 = Trim(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래일자).Text, "S"))
            If str값 <> "" Then
                .거래일자 = Date.Parse(str값)
                .전표번호 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.매출전표).Text, "N"), Integer)
                .전표종류 = Trim(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.전표종류).Text, "S"))
            Else
                .전표번호 = 0
                .전표종류 = ""
            End If
            ' The record kind is always "0" here; the batch and cancellation copy it into the
            ' lookup key.
            .자료종류 = "0"

            ' The client cell holds "name=code": for example "ABC=0012" gives 거래처명 "ABC" and 거래처코드
            ' "0012". Text without '=' leaves both empty.
            str값 = Trim(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래처).Text, "S"))
            .거래처코드 = ""
            .거래처명 = ""
            If str값 <> "" Then
                arr값 = str값.Split("="c)
                If UBound(arr값) >= 1 Then
                    .거래처명 = arr값(0)
                    .거래처코드 = arr값(1)
                End If
            End If

            ' Every row read here is marked as a sale transaction, whatever the cell contents.
            .카드거래종류 = cls카드거래종류.거래

            ' The card cell is split by getsplitvalue into card name, card kind and card number at
            ' positions 0, 1 and 2; a blank cell leaves all three empty.
            str값 = Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드사).Text)
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""
            If str값 <> "" Then
                .카드명 = getsplitvalue(str값, 0)
                .카드구분 = getsplitvalue(str값, 1)
                .카드번호 = getsplitvalue(str값, 2)
            End If

            ' Only the part before '=' is kept as the bank name, and only when an '=' is present.
            str값 = Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래은행).Text)
            .거래은행명 = ""
            If str값 <> "" Then
                arr값 = str값.Split("="c)
                If UBound(arr값) >= 1 Then
                    .거래은행명 = arr값(0)
                End If
            End If

            ' Blank cells become 0 through checknull with "D". 입금예정액 goes into 입출금액 and 예정수수료 into
            ' 카드수수료, the two figures the batch uses for the voucher amounts.
            .거래금액 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"), Double)
            .정액수수료 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D"), Double)
            .카드수수료율 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D"), Double)
            .입출금액 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"), Double)
            .카드수수료 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D"), Double)

            .ID = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.ID).Text, "N"), Integer)
        End With
    End Sub

    Private Sub setToolTips()
        ToolTip1.SetToolTip(btn검색, "검색어를 검색합니다. 검색대상 항목은 카드번호, 적요, 비고," & vbNewLine & _
                                     "거래처코드, 카드명, 은행명, 거래처명, 상호입니다.")
        ToolTip1.SetToolTip(btn찾기, "검색어를 찾아 해당 위치로 이동합니다. 검색대상 항목은 거래처명 및 비고입니다.")
        ToolTip1.SetToolTip(btn다음찾기, "찾기 작업을 계속합니다. 검색대상 항목은 거래처명 및 비고입니다.")
    End Sub

    ''' <summary>
    ''' Both buttons start disabled and are enabled only when the permission record can be read and
    ''' grants all, add, modify or delete rights; if it cannot be read they stay disabled.
    ''' process일괄처리 and process엑셀저장 check Enabled themselves, so the F12 shortcut obeys the same
    ''' rule.
    ''' </summary>
    Private Sub setAuthority()
        Dim bln_have_modify As Boolean = False
        btn일괄처리.Enabled = bln_have_modify
        btn엑셀저장.Enabled = bln_have_modify
        With m_사용권한
            .화면번호 = getScrId(SCR_ID)
            .사용자아이디 = g_작업환경.작업자아이디

            If .read사용권한레코드() Then
                If .have거부권한() Then
                    ' A deny permission throws; Load catches it, shows the message, sets m_b오류발생
                    ' and closes the form.
                    Throw New Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
                End If

                If .have모든권한() Or _
                   .have추가권한() Or _
                   .have수정권한() Or _
                   .have폐기권한() Then
                    btn일괄처리.Enabled = True
                    btn엑셀저장.Enabled = True
                End If
            End If
        End With
    End Sub
    '-----------------------------------------------------------------------
    ' Forms 초기화
    ' 1. 사용권한 설정
    ' 2. 툴팁 설정
    ' 3. 스프레드 초기화
    ' 4. 컨트롤의 초기값 설정
    ' 5. 자료 검색
    '-----------------------------------------------------------------------
    Public Sub initForms()
        ' Permissions come first so that a deny stops the form before any work is done. The grid
        ' must be set up before initDialogItems sets its row count and before the first search
        ' fills it.
        Call setAuthority()
        Call setToolTips()

        pnl검색조건.BackColor = g_작업환경.검색조건_배경색상
        Call initSpread카드매출리스트() '스프레드 초기화
        Call initDialogItems()
        Call displayspread카드매출리스트()
    End Sub

    Private Sub setValueDialogItems(ByVal sale As cls카드내역)
    End Sub

    ''' <summary>
    ''' For each grid row it rereads the stored card record. For rows that are ticked in the grid
    ''' but not yet deposited in storage, it writes a deposit voucher with its related records and
    ''' marks the card record as deposited, all in one transaction per row. Rows that fail are
    ''' counted and reported once at the end.
    ''' </summary>
    Private Sub process일괄처리()
        Dim str작업로그 As String
        Dim str작업시작 As String
        Dim i As Integer = 0
        Dim j As Integer
        Dim n성공건 As Integer = 0
        Dim n실패건 As Integer = 0
        Dim bln트랜잭션적용 As Boolean = False
        Dim bln작업로그기록여부 As Boolean
        Dim bln티켓여부 As Boolean

        Dim m_카드내역검색 As cls카드내역

        ' The keyboard shortcuts call this directly, so the disabled state of the toolbar button
        ' is checked again here.
        If Not btn일괄처리.Enabled Then Exit Sub

        Dim 자동분개 As New cls자동분개
        ' The detail-log setting is saved here, switched off for the batch, and put back after the
        ' Try, on success or failure.
        bln작업로그기록여부 = g_작업환경.b로그기록여부_전표상세

        Try
            m_bDoEvents = False
            btn일괄처리.Pushed = True
            Me.Cursor = Cursors.WaitCursor
            g_작업환경.b로그기록여부_전표상세 = False '상품별로 로그기록을 하지 않는다.
            i = spread카드매출리스트.ActiveSheet.RowCount
            If i <= 0 Then
                MsgBox("처리할 자료가 선택되지 않았습니다", 64)
            Else
                m_카드내역검색 = New cls카드내역("")
                ' Each row is made active and DoEvents lets the grid repaint; with m_bDoEvents
                ' False, the events raised meanwhile return at once.
                For j = 0 To i - 1
                    spread카드매출리스트.ActiveSheet.ActiveRowIndex = j
                    Application.DoEvents()

                    Call getValuespread카드매출리스트(j)

                    ' The key fields go into a separate lookup object so the stored record can be
                    ' read without overwriting the grid values held in m_cls카드내역.
                    m_카드내역검색.거래일자 = m_cls카드내역.거래일자
                    m_카드내역검색.자료종류 = m_cls카드내역.자료종류
                    m_카드내역검색.전표번호 = m_cls카드내역.전표번호
                    m_카드내역검색.거래처코드 = m_cls카드내역.거래처코드
                    m_카드내역검색.카드구분 = m_cls카드내역.카드구분
                    m_카드내역검색.카드번호 = m_cls카드내역.카드번호
                    m_카드내역검색.ID = m_cls카드내역.ID

                    ' A failed lookup counts as one failure and ends the whole loop, so later rows
                    ' are not processed and the grid is not searched again.
                    If Not m_카드내역검색.get카드내역레코드() Then n실패건 += 1 : Exit For

                    '입금이 체크되어 있고 카드번호가 있으며 아직 입금되지 않은 경우
                    If m_cls카드내역.카드번호 <> "" And _
                       m_cls카드내역.입출금여부 = "Y" And _
                       m_카드내역검색.입출금여부 = "N" Then

                        ' Only rows that have a card number, are ticked in the grid and are still
                        ' "N" in storage reach here. Rows already deposited or not ticked are
                        ' skipped without counting as success or failure.
                        With m_전표
                            ' The voucher is dated with the deposit date picker, not the sale
                            ' date, and 전표번호 0 is left for write전표레코드 to assign.
                            .거래일자 = dt거래일자.Value
                            .전표번호 = 0
                            .전표종류 = cls전표종류.입금
                            .전표종류명 = cls전표종류명.입금
                            .이전거래일자 = Date.Now
                            .이전전표번호 = 0
                            .이전전표종류 = ""

                            .거래처코드 = m_카드내역검색.거래처코드
                            .거래처명 = m_카드내역검색.거래처명
                            .고객담당자 = ""
                            .지불방법 = 0

                            ' The voucher credits 외상매출금. With card name "X", kind "1", number
                            ' "1234" and client "Y", 적요 becomes "입금: X[1,1234]에서 Y의 카드외상매출금".
                            .계정코드 = cls계정코드.외상매출금
                            .계정명 = "외상매출금"
                            .적요 = "입금: " & _
                                     m_cls카드내역.카드명 & _
                                     "[" & m_cls카드내역.카드구분 & "," & _
                                     m_cls카드내역.카드번호 & "]"
                            .적요 &= "에서 " & .거래처명 & "의 카드외상매출금"
                            .운반비 = 0
                            .매출원가 = 0
                            .부가세 = 0
                            ' For example, 입출금액 98,000 and 카드수수료 2,000 give 합계금액 and 공급가액 of
                            ' 100,000 and a bank amount of 98,000; the fee makes up the
                            ' difference.
                            .합계금액 = m_cls카드내역.입출금액 + m_cls카드내역.카드수수료
                            .공급가액 = .합계금액
                            .현금금액 = 0
                            .외상금액 = 0
                            .은행금액 = m_cls카드내역.입출금액
                            .계좌번호 = m_카드내역검색.계좌번호
                            .카드거래종류 = cls카드거래종류.입출금
                            .카드금액 = 0
                            .카드구분 = m_cls카드내역.카드구분
                            .카드번호 = m_cls카드내역.카드번호
                            .카드수수료율 = m_cls카드내역.카드수수료율
                            .카드수수료 = m_cls카드내역.카드수수료
                            .어음금액 = 0
                            .어음번호 = ""
                            ' 부가세 is set to 0 a few lines up, so this branch always leaves 부가세율 at
                            ' 0.
                            If .부가세 <> 0 Then
                                .부가세율 = 10
                            Else
                                .부가세율 = 0
                            End If
                            .상대계정코드 = ""
                            .상대계정금액 = 0
                            ' 비고 records the source sale's short date and voucher number, for
                            ' example "카드일괄입금:" followed by the date, a comma and 15 for voucher
                            ' 15.
                            .비고 = "카드일괄입금:" & m_cls카드내역.거래일자.ToShortDateString & _
                                    "," & m_cls카드내역.전표번호

                            .등록일자 = Date.Now
                            .등록자 = g_작업환경.작업자아이디
                            .최종수정일자 = Date.Now
                            .최종수정자 = ""
                            .폐기여부 = "N"
                        End With

                        bln티켓여부 = False

                        Try
                            ' The start entry is written before the transaction opens. str작업시작 is
                            ' assigned only here, and the closing entry below uses it only under
                            ' the same setting.
                            If g_작업환경.b로그기록여부_일괄처리 Then
                                str작업시작 = "자료일괄처리"
                                str작업로그 = "카드일괄입금: " & _
                                              m_cls카드내역.거래일자.ToShortDateString & _
                                              "," & m_cls카드내역.전표번호 & _
                                              ", [" & m_cls카드내역.카드명 & "(" & _
                                              m_cls카드내역.카드구분 & "," & _
                                              m_cls카드내역.카드번호 & ")]" & _
                                              ", [" & m_전표.거래처명 & "(" & _
                                              m_전표.거래처코드 & ")] 시작"
                                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그, str작업시작, "1", 0)
                            End If

                            ' Each row gets its own transaction, and bln트랜잭션적용 records that one is
                            ' open so every exit path can decide whether to roll back.
                            DbManager.beginTrans()
                            bln트랜잭션적용 = True

                            m_전표.전표번호 = 0
                            ' Every Exit Try in this block leaves bln티켓여부 False, so the code after
                            ' the Try rolls the transaction back and counts the row as failed.
                            If Not m_전표.write전표레코드(SCR_ID, m_전표, DbManager.cls기록종류.추가) Then Exit Try

                            ' The account and card 임시 records are written only when more than one
                            ' account or card is in use, and the same conditions remove them again
                            ' just before the commit.
                            If Not g_작업환경.b단일계좌사용 Then
                                If Not cls은행계좌내역.write계좌내역임시레코드_일괄처리(m_전표, DbManager.cls기록종류.추가) Then Exit Try
                            End If

                            If Not g_작업환경.b단일카드사용 Then
                                If Not cls카드내역.write전표2카드내역임시레코드(m_전표, DbManager.cls기록종류.추가, m_cls카드내역.거래일자, m_cls카드내역.전표번호, m_cls카드내역.전표종류, "Y") Then Exit Try
                            End If

                            ' On MYSQL a failed step also deletes what was written before it,
                            ' undoing the steps in reverse order. A failed 전표관련 step removes the
                            ' voucher; a failed 거래처 step removes the voucher and the 전표관련 data;
                            ' later failures also remove the 거래처관련 data. Other database types rely
                            ' on the rollback alone.
                            If Not 자동분개.전표관련자료기록(SCR_ID, m_전표, True) Then
                                '입금전표에서 입금에서 오류가 발생되면 전표는 삭제해야함 재고조정전표가 아니므로
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    m_전표.delete전표레코드(SCR_ID, False)
                                End If
                                Exit Try
                            End If

                            If Not 자동분개.거래처관련자료기록(SCR_ID, m_전표) Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    m_전표.delete전표레코드(SCR_ID, False)
                                    자동분개.전표관련자료삭제(SCR_ID, m_전표)
                                End If
                                Exit Try
                            End If

                            If Not m_전표.무결성검사() Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    m_전표.delete전표레코드(SCR_ID, False)
                                    자동분개.전표관련자료삭제(SCR_ID, m_전표)
                                    자동분개.거래처관련자료삭제(SCR_ID, m_전표)
                                End If
                                Exit Try
                            End If

                            ' Marks the stored card record as deposited with the new voucher's
                            ' date, number and kind; the checkbox cancel path looks up that
                            ' voucher through 관련일자 and 관련전표번호.
                            If Not m_cls카드내역.update입출금관련(m_전표.거래일자, m_전표.전표번호, m_전표.전표종류, "Y") Then
                                If g_작업환경.DB종류 = "MYSQL" Then
                                    m_전표.delete전표레코드(SCR_ID, False)
                                    자동분개.전표관련자료삭제(SCR_ID, m_전표)
                                    자동분개.거래처관련자료삭제(SCR_ID, m_전표)
                                End If
                                Exit Try
                            End If

                            If Not g_작업환경.b단일계좌사용 Then
                                Call cls은행계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                            End If

                            If Not g_작업환경.b단일카드사용 Then
                                Call cls카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
                            End If

                            If bln트랜잭션적용 Then
                                ' A failed commit leaves bln트랜잭션적용 True, so the check after the
                                ' Try rolls the transaction back.
                                If Not DbManager.commitTrans() Then Exit Try
                            End If

                            ' Only this path marks the row as a success; the flag is cleared first
                            ' so the rollback check after the Try does nothing.
                            bln트랜잭션적용 = False
                            bln티켓여부 = True
                            n성공건 += 1
                        Catch ex As Exception
                            ' An exception rolls back here and shows its message, then the loop
                            ' moves on to the next row.
                            bln티켓여부 = False
                            If bln트랜잭션적용 Then DbManager.rollbackTrans()
                            bln트랜잭션적용 = False
                            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
                        End Try

                        ' Covers the Exit Try paths, where the transaction is still open but the
                        ' row did not succeed.
                        If bln트랜잭션적용 And Not bln티켓여부 Then
                            DbManager.rollbackTrans()
                        End If
                        bln트랜잭션적용 = False

                        If Not bln티켓여부 Then
                            n실패건 += 1
                        End If

                        ' The closing log entry repeats the start text and adds " 완료" or " 실패"
                        ' from bln티켓여부.
                        If g_작업환경.b로그기록여부_일괄처리 Then
                            str작업로그 = "카드일괄입금: " & _
                                          m_cls카드내역.거래일자.ToShortDateString & _
                                          "," & m_cls카드내역.전표번호 & _
                                          ", [" & m_cls카드내역.카드명 & "(" & _
                                          m_cls카드내역.카드구분 & "," & _
                                          m_cls카드내역.카드번호 & ")]" & _
                                          ", [" & m_전표.거래처명 & "(" & _
                                          m_전표.거래처코드 & ")]"
                            If bln티켓여부 Then
                                str작업로그 &= " 완료"
                            Else
                                str작업로그 &= " 실패"
                            End If

                            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그, str작업시작, "1", 0)
                        End If
                    End If
                Next

                ' The grid is searched again only when every row succeeded, so after any failure
                ' the screen still shows the rows as they were for another attempt.
                If n실패건 = 0 Then
                    Call process검색()
                End If
            End If
        Catch ex As Exception
            ' Catches errors outside the per-row Try, such as during a lookup, and rolls back any
            ' transaction still open.
            If bln트랜잭션적용 Then DbManager.rollbackTrans()
            bln트랜잭션적용 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        g_작업환경.b로그기록여부_전표상세 = bln작업로그기록여부
        Me.Cursor = Cursors.Default

        btn일괄처리.Pushed = False

        '작업이 중단되었으면 그 이유를 알려준다.
        If n실패건 > 0 Then
            MsgBox("일괄처리 중 오류가 발생되어 처리되지 않은 자료가 있습니다." & vbNewLine & vbNewLine & _
                   "일괄처리 작업을 다시 시도하여 주시기 바랍니다." & vbNewLine & vbNewLine, 64)
        End If

        m_bDoEvents = True
    End Sub

    Private Sub process검색()
        ' Resets the screen-saver start time and runs the search, the common path for buttons,
        ' keys and filter changes.
        g_작업환경.화면보호기_시작시간 = Date.Now
        Call displayspread카드매출리스트()
    End Sub

    ''' <summary>
    ''' Saves the grid as an .xls file. It needs the button enabled and a valid 인증키; the message
    ''' explains a missing key or an invalid one.
    ''' </summary>
    Private Sub process엑셀저장()
        Dim str파일명 As String
        Dim str메세지 As String

        Try
            If Not btn엑셀저장.Enabled Then Exit Sub

            If Not g_작업환경.환경설정.valid인증키(g_작업환경) Then
                If g_작업환경.인증키 = "" Then
                    str메세지 = "사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbNewLine & _
                                "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다."
                Else
                    str메세지 = "잘못된 인증키입니다." & vbNewLine & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오."
                End If
                ' Thrown into this method's own Catch, which shows the message as an error.
                Throw New Exception(str메세지)
            End If

            ' The path is 출력문서폴더, a backslash, SCR_ID and then the date in yyyy-MM-dd form with no
            ' separator, so a second save on the same day targets the same path.
            str파일명 = cls작업환경.출력문서폴더 & "\" & SCR_ID & _
                        Date.Now.ToString("yyyy-MM-dd") & _
                        ".xls"
            spread카드매출리스트.SaveExcel(str파일명, FarPoint.Win.Spread.Model.IncludeHeaders.RowHeadersCustomOnly)
        Catch ex As Exception
            disErrMsg(SCR_ID, "엑셀파일로 저장중 오류가 발생하였습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process닫기()
        Me.Close()
    End Sub
    '-----------------------------------------------------------------------
    ' 이벤트 처리
    '-----------------------------------------------------------------------
    Private Sub frm2030_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing, Deactivate and Activated all clear this screen's work state with an empty
        ' value.
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm2030_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        Call cls작업상태.update작업상태(SCR_ID, "")
    End Sub

    Private Sub frm2030_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Moving the mouse over the form resets the screen-saver start time, as most handlers here
        ' do.
        g_작업환경.화면보호기_시작시간 = Date.Now
    End Sub

    ''' <summary>
    ''' On first activation only, the search box input mode follows the b한글IME setting and the box
    ''' takes focus; the work state is cleared on every activation.
    ''' </summary>
    Private Sub frm2030_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        g_작업환경.화면보호기_시작시간 = Date.Now
        Try
            If m_bFirstRun Then
                If g_작업환경.b한글IME Then
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Hangul
                Else
                    ed검색어.ImeMode = System.Windows.Forms.ImeMode.Alpha
                End If
                ed검색어.Focus()
                m_bFirstRun = False
            End If
            Call cls작업상태.update작업상태(SCR_ID, "")
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Events stay off until initForms finishes. If it throws, the error is shown, m_b오류발생 is set
    ''' and the form closes without turning events back on.
    ''' </summary>
    Private Sub frm2030_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_bDoEvents = False
        Try
            Call initForms()
        Catch ex As Exception
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
            m_b오류발생 = True
            Me.Close()
            Exit Sub
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Form-level keys: Ctrl+F and F3 focus the search box, F12 runs the batch and Escape closes.
    ''' They are not checked against m_bDoEvents.
    ''' </summary>
    Private Sub frm2030_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F
                    If e.Control Then
                        ed검색어.Focus()
                    End If
                Case System.Windows.Forms.Keys.F3
                    ed검색어.Focus()
                Case System.Windows.Forms.Keys.F12
                    Call process일괄처리()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub


    ''' <summary>
    ''' Dispatches on the button's Tag string, so toolbar tags must match these three literals
    ''' exactly.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Dim t As Object
        Try
            If Not m_bDoEvents Then Exit Sub

            t = e.Button.Tag
            Select Case t
                Case "일괄처리"
                    Call process일괄처리()
                Case "엑셀저장"
                    Call process엑셀저장()
                Case "닫기"
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub


    ''' <summary>
    ''' Moving to another cell copies the newly entered row into m_cls카드내역, keeping the record
    ''' object on the row the user is on.
    ''' </summary>
    Private Sub spread카드매출리스트_LeaveCellEvent(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles spread카드매출리스트.LeaveCell
        Try
            If Not m_bDoEvents Then Exit Sub

            g_작업환경.화면보호기_시작시간 = Date.Now
            Me.Cursor = Cursors.WaitCursor
            Call getValuespread카드매출리스트(e.NewRow)
            Call setValueDialogItems(m_cls카드내역)
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Changing the deposit date also changes the global work date, and it searches again only
    ''' under 당일입금, because only then does this date drive the search range.
    ''' </summary>
    Private Sub dt거래일자_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dt거래일자.ValueChanged
        If Not m_bDoEvents Then Exit Sub
        g_작업환경.작업일자 = dt거래일자.Value
        If chk당일입금.Checked Then
            Call process검색()
        End If
    End Sub

    ''' <summary>
    ''' Grid keys are the form keys plus F5 to search, and they are ignored while events are off.
    ''' </summary>
    Private Sub spread카드매출리스트_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles spread카드매출리스트.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.F
                    If e.Control Then
                        ed검색어.Focus()
                    End If
                Case System.Windows.Forms.Keys.F3
                    ed검색어.Focus()
                Case System.Windows.Forms.Keys.F5
                    Call process검색()
                Case System.Windows.Forms.Keys.F12
                    Call process일괄처리()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ''' <summary>
    ''' Enter or F5 in the search box runs a search; F12 and Escape behave as they do on the form.
    ''' </summary>
    Private Sub ed검색어_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ed검색어.KeyDown
        Try
            If Not m_bDoEvents Then Exit Sub

            Select Case e.KeyValue
                Case System.Windows.Forms.Keys.Enter, _
                     System.Windows.Forms.Keys.F5
                    Call process검색()
                Case System.Windows.Forms.Keys.F12
                    Call process일괄처리()
                Case System.Windows.Forms.Keys.Escape
                    Call process닫기()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub


    ''' <summary>
    ''' The three filter boxes exclude each other: ticking one clears the other two with events off,
    ''' so only one search runs. Unticking also searches, and all three can end up clear.
    ''' </summary>
    Private Sub chk폐기_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk폐기.CheckedChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            If chk폐기.Checked Then
                m_bDoEvents = False
                chk전체.Checked = False
                chk입금.Checked = False
                m_bDoEvents = True
            End If

            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as chk폐기: ticking clears 전체 and 폐기 without extra searches, then a single search
    ''' runs.
    ''' </summary>
    Private Sub chk입금_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk입금.CheckedChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            If chk입금.Checked Then
                m_bDoEvents = False
                chk전체.Checked = False
                chk폐기.Checked = False
                m_bDoEvents = True
            End If

            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern: ticking clears 입금 and 폐기 with events off, then searches.
    ''' </summary>
    Private Sub chk전체_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk전체.CheckedChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            If chk전체.Checked Then
                m_bDoEvents = False
                chk입금.Checked = False
                chk폐기.Checked = False
                m_bDoEvents = True
            End If

            Call process검색()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub


    ''' <summary>
    ''' Current 거래금액 minus the stored 이전카드매출액, used to move the running total by only the change;
    ''' for example 120,000 after a stored 100,000 adds 20,000. On error it returns 0.
    ''' </summary>
    Private Function calc카드매출액차(ByVal row As Integer) As Double
        Try
            Dim d합계금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D"), Double)
            Dim d거래금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"), Double)

            calc카드매출액차 = -d합계금액 + d거래금액
        Catch ex As Exception
            calc카드매출액차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function

    ''' <summary>
    ''' Current 입금예정액 minus 이전입금예정액, the change applied to the expected-deposit total.
    ''' </summary>
    Private Function calc입금액차(ByVal row As Integer) As Double
        Try
            Dim d합계금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D"), Double)
            Dim d입금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"), Double)

            calc입금액차 = -d합계금액 + d입금액
        Catch ex As Exception
            calc입금액차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function


    ''' <summary>
    ''' Current 예정수수료 minus 이전예정수수료, the change applied to the fee total.
    ''' </summary>
    Private Function calc수수료차(ByVal row As Integer) As Double
        Try
            Dim d합계금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D"), Double)
            Dim d수수료 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text, "D"), Double)

            calc수수료차 = -d합계금액 + d수수료
        Catch ex As Exception
            calc수수료차 = 0
            MsgBox(ex.ToString, 16)
        End Try
    End Function

    ''' <summary>
    ''' Recomputes the expected fee and deposit for a row. A nonzero fixed fee wins; otherwise the
    ''' fee is the rounded 거래금액 × rate / 100. For 100,000 at 2.5 with no fixed fee, the fee is 2,500
    ''' and the deposit 97,500. The totals are then adjusted, and the 이전 columns and the hidden
    ''' total cell are rewritten.
    ''' </summary>
    Private Sub calc예정입금액수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)
        Try
            Dim d거래금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"), Double)
            Dim d신용카드수수료 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.정액수수료).Text, "D"), Double)
            Dim d카드수수료율 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.카드수수료율).Text, "D"), Double)
            Dim d수수료 As Double
            Dim d입금예정액 As Double

            If d신용카드수수료 <> 0 Then
                d수수료 = d신용카드수수료
            Else
                d수수료 = cls작업환경.round_internal(d거래금액 * (d카드수수료율 / 100))
            End If
            d입금예정액 = d거래금액 - d수수료

            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = cls작업환경.format_internal(d입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = cls작업환경.format_internal(d수수료)

            Dim str입금예정액합계 As String

            ' True comes from cell edits: a ticked row adds only the change since the 이전 values.
            ' For example, the rate going from 2.5 to 3 turns 97,500 into 97,000 and lowers the
            ' deposit total by 500. An unticked row has its amounts shown as 0 and the totals are
            ' left unchanged.
            If b이전값사용 Then
                If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    m_d카드매출액합계 += Me.calc카드매출액차(row)
                    m_d입금예정액합계 += Me.calc입금액차(row)  '입금예정액
                    m_d예정수수료합계 += Me.calc수수료차(row)

                    str입금예정액합계 = cls작업환경.format_internal(m_d입금예정액합계)
                Else
                    str입금예정액합계 = ""
                    d거래금액 = 0
                    d입금예정액 = 0
                    d수수료 = 0

                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = cls작업환경.format_internal(d입금예정액)
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = cls작업환경.format_internal(d수수료)
                End If
            Else
                ' False comes from a checkbox click. Ticking adds the row's full amounts, for
                ' example +100,000, +97,500 and +2,500. Unticking subtracts the stored 이전 amounts
                ' and zeroes the row, so a tick followed by an untick returns the totals to where
                ' they were.
                If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                    m_d카드매출액합계 += d거래금액
                    m_d입금예정액합계 += d입금예정액
                    m_d예정수수료합계 += d수수료

                    str입금예정액합계 = cls작업환경.format_internal(m_d입금예정액합계)
                Else
                    d거래금액 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text, "D"), Double)
                    d입금예정액 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text, "D"), Double)
                    d수수료 = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text, "D"), Double)

                    m_d카드매출액합계 -= d거래금액
                    m_d입금예정액합계 -= d입금예정액
                    m_d예정수수료합계 -= d수수료

                    str입금예정액합계 = "0"
                    d거래금액 = 0
                    d입금예정액 = 0
                    d수수료 = 0

                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = cls작업환경.format_internal(d입금예정액)
                    spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = cls작업환경.format_internal(d수수료)
                End If
            End If

            ' The 이전 columns now hold exactly what the totals count for this row, or 0, which is
            ' what the next delta calculation relies on; the hidden cell gets the running total,
            ' or "" or "0".
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = str입금예정액합계
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = cls작업환경.format_internal(d거래금액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = cls작업환경.format_internal(d입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = cls작업환경.format_internal(d수수료)

            Call display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user types the expected deposit: the fee becomes 거래금액 minus that value, for
    ''' example 100,000 − 98,200 = 1,800. Ticked rows move the totals by the change, and unticked
    ''' rows are zeroed as in calc예정입금액수수료.
    ''' </summary>
    Private Sub adjust예정수수료(ByVal row As Integer, ByVal b이전값사용 As Boolean)
        Try
            Dim d거래금액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.거래금액).Text, "D"), Double)
            Dim d입금예정액 As Double = CType(checknull(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text, "D"), Double)
            Dim d수수료 As Double

            d수수료 = d거래금액 - d입금예정액
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = cls작업환경.format_internal(d수수료)

            Dim str입금예정액합계 As String

            If Trim(spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금여부).Text) = "True" Then
                m_d카드매출액합계 += Me.calc카드매출액차(row)
                m_d입금예정액합계 += Me.calc입금액차(row)
                m_d예정수수료합계 += Me.calc수수료차(row)

                str입금예정액합계 = cls작업환경.format_internal(m_d입금예정액합계)
            Else
                str입금예정액합계 = "0"

                d거래금액 = 0
                d입금예정액 = 0
                d수수료 = 0

                spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액).Text = cls작업환경.format_internal(d입금예정액)
                spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.예정수수료).Text = cls작업환경.format_internal(d수수료)
            End If

            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.입금예정액합계).Text = str입금예정액합계
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전카드매출액).Text = cls작업환경.format_internal(d거래금액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전입금예정액).Text = cls작업환경.format_internal(d입금예정액)
            spread카드매출리스트.ActiveSheet.Cells(row, COL_LIST.이전예정수수료).Text = cls작업환경.format_internal(d수수료)

            Call display합계금액()
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    Private Sub spread카드매출리스트_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOn
        Dim row As Integer
        Try
            If Not m_bDoEvents Then Exit Sub

            row = spread카드매출리스트.ActiveSheet.ActiveRowIndex
            Select Case spread카드매출리스트.ActiveSheet.ActiveColumnIndex
                Case COL_LIST.카드수수료율
                Case COL_LIST.정액수수료
                Case COL_LIST.입금예정액
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException(), 16)
        End Try
    End Sub

    ''' <summary>
    ''' Only columns that cannot be edited have their text saved, so EditModeOff can put it back;
    ''' the checkbox and the three editable columns keep the user's input.
    ''' </summary>
    Private Sub spread카드매출리스트_EditModeStarting(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditModeStartingEventArgs) Handles spread카드매출리스트.EditModeStarting
        Dim row As Integer
        Dim col As Integer
        Try
            If Not m_bDoEvents Then Exit Sub

            row = spread카드매출리스트.ActiveSheet.ActiveRowIndex
            col = spread카드매출리스트.ActiveSheet.ActiveColumnIndex
            Select Case col
                Case COL_LIST.입금여부, COL_LIST.폐기여부   '체크박스
                Case COL_LIST.카드수수료율
                Case COL_LIST.정액수수료
                Case COL_LIST.입금예정액
                Case Else
                    m_strOldCellValue = spread카드매출리스트.ActiveSheet.Cells(row, col).Text
            End Select
        Catch ex As Exception
            MsgBox(ex.GetBaseException(), 16)
        End Try
    End Sub

    ''' <summary>
    ''' After an edit, it recalculates for the editable columns and reverts any other column. Events
    ''' stay off meanwhile, so the cell writes do not re-enter this handler.
    ''' </summary>
    Private Sub spread카드매출리스트_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles spread카드매출리스트.EditModeOff
        If Not m_bDoEvents Then Exit Sub
        Dim row As Integer
        Dim col As Integer
        Try
            m_bDoEvents = False

            With spread카드매출리스트.ActiveSheet
                row = .ActiveRowIndex
                col = .ActiveColumnIndex
                Select Case col
                    Case COL_LIST.카드수수료율
                        ' Rate and fixed fee exclude each other because calc예정입금액수수료 lets a
                        ' nonzero fixed fee win. Without clearing it, a newly entered rate would
                        ' have no effect.
                        If CType(checknull(.GetValue(row, COL_LIST.카드수수료율), "D"), Double) <> 0 And _
                           CType(checknull(.GetValue(row, COL_LIST.정액수수료), "D"), Double) <> 0 Then
                            .SetValue(row, COL_LIST.정액수수료, 0) '수수료율을 입력하면 수수료율이 적용되도록한다.
                        End If
                        '카드수수료율 변경시 실제 수수료 계산 및 적용
                        Call calc예정입금액수수료(row, True)

                    Case COL_LIST.정액수수료
                        ' Entering a fixed fee while a rate is set clears the rate, so only the
                        ' fixed fee applies.
                        If CType(checknull(.GetValue(row, COL_LIST.카드수수료율), "D"), Double) <> 0 And _
                           CType(checknull(.GetValue(row, COL_LIST.정액수수료), "D"), Double) <> 0 Then
                            .SetValue(row, COL_LIST.카드수수료율, 0)  '정액수수료를 입력하면 수수료율이 적용되지않도록한다.
                        End If
                        '정액수수료 변경시 실제 수수료 계산 및 적용
                        Call calc예정입금액수수료(row, True)

                    Case COL_LIST.입금예정액
                        Call adjust예정수수료(row, True)    '입금예정액 변경시 수수료 계산 및 적용
                    Case COL_LIST.입금여부, COL_LIST.폐기여부
                    Case Else
                        ' Any other column is put back to the text saved in EditModeStarting and
                        ' the user is told it cannot be changed.
                        spread카드매출리스트.ActiveSheet.Cells(row, col).Text = m_strOldCellValue
                        MsgBox("이 값은 수정할 수 없습니다.", 48)
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
        m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' Handles clicks on the two checkbox columns. For 입금여부 it either cancels an existing deposit
    ''' or recalculates the row; for 폐기여부 it discards or restores the record after asking the user.
    ''' </summary>
    Private Sub spread카드매출리스트_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles spread카드매출리스트.ButtonClicked
        Dim bln트랜잭션적용 As Boolean = False
        Dim bln성공여부 As Boolean
        Dim bln폐기여부 As Boolean
        Dim m_카드내역검색 As cls카드내역
        Dim str기존값 As String
        Dim str이전입금여부값 As String
        Dim str작업설명 As String
        Dim str작업로그 As String
        Dim chck As MsgBoxResult
        Dim 전표취소 As cls전표

        If Not m_bDoEvents Then Exit Sub
        bln트랜잭션적용 = False
        Try
            ' Checked twice, both before and inside the Try. Events then stay off until the end of
            ' the handler so the cell and row changes below do not re-enter it.
            If Not m_bDoEvents Then Exit Sub

            m_bDoEvents = False
            m_카드내역검색 = New cls카드내역("")

            With spread카드매출리스트.ActiveSheet
                Select Case e.Column
                    Case COL_LIST.입금여부
                        Call getValuespread카드매출리스트(e.Row)

                        ' The text read here is handled as the state after the click. Unticking a
                        ' row whose hidden 이전입금여부 is True means cancelling a deposit already
                        ' posted, and a blank previous flag counts as "False".
                        str기존값 = spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text
                        str이전입금여부값 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)

                        If str이전입금여부값 = "" Then
                            str이전입금여부값 = "False"
                        End If

                        If str기존값.ToUpper = "FALSE" And _
                           str이전입금여부값.ToUpper = "TRUE" Then

                            전표취소 = New cls전표("")

                            m_카드내역검색.거래일자 = m_cls카드내역.거래일자
                            m_카드내역검색.자료종류 = m_cls카드내역.자료종류
                            m_카드내역검색.전표번호 = m_cls카드내역.전표번호
                            m_카드내역검색.거래처코드 = m_cls카드내역.거래처코드
                            m_카드내역검색.카드구분 = m_cls카드내역.카드구분
                            m_카드내역검색.카드번호 = m_cls카드내역.카드번호
                            m_카드내역검색.ID = m_cls카드내역.ID

                            ' A failed lookup ends the handler without a message.
                            If Not m_카드내역검색.get카드내역레코드() Then Exit Try
                            ' A cancellation happens only when the stored record has a real date
                            ' (year not 1) and a related voucher number; otherwise nothing further
                            ' happens and the box stays unticked.
                            If m_카드내역검색.거래일자.Year <> 1 And _
                               m_카드내역검색.관련전표번호 <> 0 Then

                                ' 16 + 4 asks Yes/No with the critical icon. Any answer but Yes
                                ' re-ticks the box and leaves the data as it was.
                                If MsgBox("이미 입금전표로 등록된 자료입니다." & vbNewLine & _
                                          vbNewLine & "입금을 취소 하시겠습니까?", 16 + 4) <> MsgBoxResult.Yes Then
                                    .Cells(e.Row, e.Column).Formula = "True"
                                    spread카드매출리스트.Refresh()
                                    Exit Try
                                End If

                                If g_작업환경.b로그기록여부_일괄처리 Then
                                    ' Logging errors are swallowed so a failed log write cannot
                                    ' stop the cancellation.
                                    Try
                                        str작업설명 = "자료갱신"
                                        str작업로그 = "카드입금취소: [" & _
                                                      m_카드내역검색.거래일자.ToShortDateString & ", " & _
                                                      m_카드내역검색.전표번호 & ", " & _
                                                      m_카드내역검색.카드명 & "(" & _
                                                      m_카드내역검색.카드구분 & "," & _
                                                      m_카드내역검색.카드번호 & ")" & ", " & _
                                                      m_카드내역검색.거래처명 & "(" & _
                                                      m_카드내역검색.거래처코드 & ")" & _
                                                      ", (입금: " & m_카드내역검색.관련일자.ToShortDateString & _
                                                      ", " & m_카드내역검색.관련전표번호 & ")" & _
                                                      " ]"
                                        cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그 & " 시작", str작업설명, "1", 0)
                                    Catch ex1 As Exception
                                    End Try
                                End If

                                DbManager.beginTrans()
                                bln트랜잭션적용 = True

                                '관련전표 삭제 및 관련 카드내역 갱신
                                전표취소.거래일자 = m_카드내역검색.관련일자
                                전표취소.전표번호 = m_카드내역검색.관련전표번호
                                ' Deletes the related deposit voucher, then clears the amounts and
                                ' resets the card record to year 1, number 0, empty kind and "N",
                                ' so a later batch can deposit it again.
                                bln성공여부 = 전표취소.delete전표2(SCR_ID, False)
                                If bln성공여부 Then
                                    m_카드내역검색.입출금액 = 0
                                    m_카드내역검색.카드수수료 = 0
                                    bln성공여부 = m_카드내역검색.update입출금관련(Date.Parse("0001-01-01"), 0, "", "N")
                                End If

                                If bln성공여부 Then
                                    If bln트랜잭션적용 Then
                                        DbManager.commitTrans()
                                    End If

                                    ' On success the row goes back to white, and it is removed
                                    ' from the grid when the 입금 filter is ticked.
                                    .Rows(e.Row).BackColor = Color.White
                                    If chk입금.Checked Then
                                        .RemoveRows(e.Row, 1)
                                    End If

                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        str작업로그 &= " 완료"
                                    End If
                                Else
                                    ' On failure the transaction is rolled back and the box is
                                    ' ticked again to match the stored state.
                                    If bln트랜잭션적용 Then
                                        DbManager.rollbackTrans()
                                    End If
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"

                                    If g_작업환경.b로그기록여부_일괄처리 Then
                                        str작업로그 &= " 실패"
                                    End If
                                End If
                                bln트랜잭션적용 = False

                                If g_작업환경.b로그기록여부_일괄처리 Then
                                    cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그, str작업설명, "1", 0)
                                End If
                            End If
                        Else
                            ' Other clicks, such as ticking a row or unticking one that was not
                            ' deposited before, only change the screen. Ticked rows turn pink;
                            ' unticked ones turn white with yellow editable cells. The totals are
                            ' updated by calc예정입금액수수료 with False, and the active column moves to
                            ' the rate.
                            spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = str기존값
                            If str기존값 = "True" Then
                                spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = Color.FromArgb(255, 192, 192)
                            Else
                                spread카드매출리스트.ActiveSheet.Rows(e.Row).BackColor = Color.White
                                spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.카드수수료율).BackColor = Color.FromArgb(255, 255, 192)
                                spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.입금예정액).BackColor = Color.FromArgb(255, 255, 192)
                                spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.예정수수료).BackColor = Color.FromArgb(255, 255, 192)
                            End If
                            Call calc예정입금액수수료(e.Row, False)
                            spread카드매출리스트.Refresh()
                            spread카드매출리스트.ActiveSheet.ActiveColumnIndex = COL_LIST.카드수수료율
                        End If
                    Case COL_LIST.폐기여부
                        Call getValuespread카드매출리스트(e.Row)

                        ' Here str기존값 is the hidden 이전폐기여부, and the requested state comes from the
                        ' clicked cell through m_cls카드내역.폐기여부.
                        str기존값 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전폐기여부).Text)
                        str이전입금여부값 = Trim(spread카드매출리스트.ActiveSheet.Cells(e.Row, COL_LIST.이전입금여부).Text)
                        If str기존값 = "" Then
                            str기존값 = "False"
                        End If
                        If str이전입금여부값 = "" Then
                            str이전입금여부값 = "False"
                        End If

                        bln폐기여부 = False
                        If m_cls카드내역.폐기여부 = "Y" Then
                            bln폐기여부 = True
                        End If

                        bln성공여부 = False
                        Select Case bln폐기여부
                            Case True
                                ' A discard is offered only for rows neither discarded nor
                                ' deposited before. On Yes the record is updated and the row
                                ' removed from the grid whatever the update returned; on No the
                                ' box is cleared again.
                                If str기존값 = "False" And _
                                   str이전입금여부값 = "False" Then
                                    chck = MsgBox("이 자료를 폐기합니다. 그러나 폐기된 자료를 검색하여 복원할 수 있습니다." & _
                                                  vbNewLine & vbNewLine & _
                                                  "폐기하겠습니까?", 4)
                                    If chck = MsgBoxResult.Yes Then
                                        If g_작업환경.b로그기록여부_일괄처리 Then
                                            Try
                                                str작업설명 = "자료폐기"
                                                str작업로그 = "카드내역폐기: [" & _
                                                              m_cls카드내역.거래일자.ToShortDateString & ", " & _
                                                              m_cls카드내역.전표번호 & ", " & _
                                                              m_cls카드내역.카드명 & "(" & _
                                                              m_cls카드내역.카드구분 & "," & _
                                                              m_cls카드내역.카드번호 & ")" & ", " & _
                                                              m_cls카드내역.거래처명 & "(" & _
                                                              m_cls카드내역.거래처코드 & ")" & " ]"
                                                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그 & " 시작", str작업설명, "1", 0)
                                            Catch ex11 As Exception
                                            End Try
                                        End If

                                        If m_cls카드내역.update폐기여부(bln폐기여부) Then
                                            If g_작업환경.b로그기록여부_일괄처리 Then
                                                str작업로그 &= " 완료"
                                            End If
                                        Else
                                            If g_작업환경.b로그기록여부_일괄처리 Then
                                                str작업로그 &= " 실패"
                                            End If
                                        End If

                                        If g_작업환경.b로그기록여부_일괄처리 Then
                                            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그, str작업설명, "1", 0)
                                        End If

                                        spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                    Else
                                        spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                        spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                        spread카드매출리스트.Refresh()
                                    End If
                                ElseIf str기존값 = "False" And _
                                       str이전입금여부값 = "True" Then
                                    ' A row that was already deposited must have its deposit
                                    ' cancelled first, so the box is cleared and the user is told
                                    ' why.
                                    MsgBox("입금된 자료는 직접 폐기할 수 없으므로 먼저 입금취소 작업을 한 후" & vbNewLine & _
                                           "폐기하여 주십시오.", 48)
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "False"
                                    spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Text = "False"
                                    spread카드매출리스트.Focus()
                                End If
                            Case False
                                ' Clearing the box restores only a record that was discarded
                                ' before; on Yes the row leaves the grid, and on No it is ticked
                                ' again.
                                If str기존값 = "True" Then
                                    chck = MsgBox("이것은 폐기된 자료입니다" & vbNewLine & vbNewLine & _
                                                  "복원하겠습니까?", 4)
                                    If chck = MsgBoxResult.Yes Then
                                        If g_작업환경.b로그기록여부_일괄처리 Then
                                            Try
                                                str작업설명 = "자료복원"
                                                str작업로그 = "카드내역복원: [" & _
                                                              m_cls카드내역.거래일자.ToShortDateString & ", " & _
                                                              m_cls카드내역.전표번호 & ", " & _
                                                              m_cls카드내역.카드명 & "(" & _
                                                              m_cls카드내역.카드구분 & "," & _
                                                              m_cls카드내역.카드번호 & ")" & ", " & _
                                                              m_cls카드내역.거래처명 & "(" & _
                                                              m_cls카드내역.거래처코드 & ")" & " ]"
                                                cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그 & " 시작", str작업설명, "1", 0)
                                            Catch ex11 As Exception
                                            End Try
                                        End If

                                        If m_cls카드내역.update폐기여부(bln폐기여부) Then
                                            If g_작업환경.b로그기록여부_일괄처리 Then
                                                str작업로그 &= " 완료"
                                            End If
                                        Else
                                            If g_작업환경.b로그기록여부_일괄처리 Then
                                                str작업로그 &= " 실패"
                                            End If
                                        End If

                                        If g_작업환경.b로그기록여부_일괄처리 Then
                                            cls작업이벤트.write레코드(SCR_ID, g_작업환경.작업자아이디, str작업로그, str작업설명, "1", 0)
                                        End If

                                        spread카드매출리스트.ActiveSheet.RemoveRows(e.Row, 1)
                                    Else
                                        spread카드매출리스트.ActiveSheet.Cells(e.Row, e.Column).Formula = "True"
                                        spread카드매출리스트.Refresh()
                                    End If
                                End If
                        End Select
                End Select
            End With
        Catch ex1 As Exception
            ' Any exception, including one during a deposit cancellation, rolls back an open
            ' transaction before the message is shown.
            If bln트랜잭션적용 Then DbManager.rollbackTrans()
            bln트랜잭션적용 = False
            disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex1, 0)
        End Try

        m_bDoEvents = True
    End Sub

    Private Sub rb카드번호_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb카드번호.CheckedChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            If rb카드번호.Checked Then
                ' Only the sort field changes; the new order appears at the next search.
                m_str정렬필드 = "카드번호"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    Private Sub rb매출일자_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb매출일자.CheckedChanged
        Try
            If Not m_bDoEvents Then Exit Sub

            If rb매출일자.Checked Then
                ' Sorts by sale date from the next search on.
                m_str정렬필드 = "거래일자"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, 16)
        End Try
    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        Call process닫기()
    End Sub

    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    Private Sub chk당일입금_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk당일입금.CheckedChanged
        ' Toggling 당일입금 changes which date fields get13 read, so the search runs at once.
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    Private Sub cb카드번호_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb카드번호.SelectedIndexChanged
        ' Choosing another card runs a new search with that card's kind and number.
        If Not m_bDoEvents Then Exit Sub

        Call process검색()
    End Sub

    Private Sub chk비고_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk비고.CheckedChanged
        If Not m_bDoEvents Then Exit Sub

        ' Only shows or hides the 비고 column; no search runs.
        With spread카드매출리스트.ActiveSheet
            .Columns(COL_LIST.비고).Visible = chk비고.Checked
        End With
    End Sub


    ''' <summary>
    ''' Moves to the first row, from the top, whose trimmed 거래처 or 비고 text contains the trimmed
    ''' search word, using InStr's default binary comparison. An empty word matches the first row,
    ''' because InStr finds an empty string at position 1.
    ''' </summary>
    Private Sub process찾기()
        Dim row As Integer = 0
        Dim msg As String

        With spread카드매출리스트.ActiveSheet
            ' 다음찾기 is disabled until a match is found, so it can only continue a search that has
            ' succeeded.
            btn다음찾기.Enabled = False
            If .RowCount <= 0 Then Exit Sub

            msg = Trim(ed검색어.Text)
            For row = 0 To .RowCount - 1
                '거래처명 및 비고
                If InStr(Trim(.Cells(row, COL_LIST.거래처).Text), msg) <> 0 Or _
                   InStr(Trim(.Cells(row, COL_LIST.비고).Text), msg) <> 0 Then
                    .ActiveRowIndex = row
                    btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next

            MsgBox("검색어를 거래처명에서 찾을 수 없습니다." & vbNewLine & vbNewLine & _
                   "검색어를 확인하여 주십시오.", 48)
        End With
    End Sub

    Private Sub btn찾기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn찾기.Click
        If Not m_bDoEvents Then Exit Sub

        Call process찾기()
    End Sub

    ''' <summary>
    ''' Continues from the row after the active one down to the last row, without wrapping to the
    ''' top; reaching the end disables 다음찾기 and shows a message.
    ''' </summary>
    Private Sub process다음찾기()
        Dim row As Integer = 0
        Dim msg As String

        With spread카드매출리스트.ActiveSheet
            btn다음찾기.Enabled = False
            If .RowCount <= 0 Then Exit Sub

            msg = Trim(ed검색어.Text)
            For row = .ActiveRowIndex + 1 To .RowCount - 1
                '거래처명 및 비고
                If InStr(Trim(.Cells(row, COL_LIST.거래처).Text), msg) <> 0 Or _
                   InStr(Trim(.Cells(row, COL_LIST.비고).Text), msg) <> 0 Then
                    .ActiveRowIndex = row
                    btn다음찾기.Enabled = True
                    Exit Sub
                End If
            Next

            MsgBox("검색어를 모두 찾았습니다." & vbNewLine & vbNewLine & _
                   "더이상 검색어가 없습니다.", 48)
        End With
    End Sub

    Private Sub btn다음찾기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn다음찾기.Click
        If Not m_bDoEvents Then Exit Sub

        Call process다음찾기()
    End Sub
End Class
