' Form for entering a purchase or sales voucher: a grid of line items plus boxes for totals,
' payment split (credit, cash, bank, card, note), memo and sales staff. initFirst builds the
' domain objects, fixes the voucher kind from m_str전표종류, and then formats the grid, whose visible
' columns depend on the check boxes and on the voucher kind. It must run before the grid is set
' up, because initspread매입매출장 reads m_전표.전표종류. initDialogItems and resetDialogItems clear the
' entry boxes between vouchers and restore the preset customer and freight values.
Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ed전표번호 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상잔액 As System.Windows.Forms.TextBox
    Friend WithEvents ed비고 As System.Windows.Forms.TextBox
    Friend WithEvents ed어음금액 As System.Windows.Forms.TextBox
    Friend WithEvents pnl전표기준내용등록 As System.Windows.Forms.Panel
    Friend WithEvents pnl전표내용등록 As System.Windows.Forms.Panel
    Friend WithEvents ed카드금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed은행금액 As System.Windows.Forms.TextBox
    Friend WithEvents ed외상금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label

    ''' <summary>
    ''' Passed to every domain-object constructor and to each error message, so errors and data
    ''' access are tagged with this screen.
    ''' </summary>
    Public Const ScreenId As String = "2120-매입/매출전표"

    ''' <summary>
    ''' Copied into the trade-date picker by initFirst, so the caller has to set it before initFirst
    ''' runs.
    ''' </summary>
    Public m_거래일자 As Date

    'frm3110에서 상품코드만 넘겨 주면, frm2120-new에서 스프레드에 아이템 추가한다.
    '상품마스터 검색해서 입력 화면에 뿌리고, rowinfo에 저장 후 전표 클래스에 추가한다.

    Private m_전표 As cls전표
    ''' <summary>
    ''' Built in initFirst alongside m_전표, but no code here reads it.
    ''' </summary>
    Private m_이전전표 As cls전표
    ''' <summary>
    ''' These ledger, account, card, note, product and customer objects are all created fresh in
    ''' initFirst; none of them is touched before that call.
    ''' </summary>
    Private m_계정원장 As cls계정원장
    Private m_계좌내역 As cls은행계좌내역
    Private m_카드내역 As cls카드내역
    Private m_어음대장 As 어음관련.cls어음대장
    Private m_매입매출장 As cls매입매출장
    Private m_거래처원장 As cls거래처원장
    Private m_신용카드 As cls신용카드
    Private m_상품 As cls상품마스터

    Private components As System.ComponentModel.IContainer

    Private m_old배경 As Color
    Private m_old전경 As Color
    Private _transactionStatementDialog As TradeStatementForm


    ''' <summary>
    ''' Formats the 22 grid columns (0 to 21), which must already exist. The voucher kind has to be
    ''' set first, because the visibility of the profit column and labels is decided from m_전표.전표종류.
    ''' </summary>
    Private Sub initspread매입매출장()
        Try
            ' One text cell type is shared by all 22 columns as a default. The numeric columns are
            ' then overwritten below, so the order of these two steps matters.
            Dim type_text As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
            Dim i As Integer
            For i = 0 To 21
                spread매입매출장.ActiveSheet.Columns.Get(i).CellType = type_text
                spread매입매출장.ActiveSheet.Columns.Get(i).AllowAutoSort = True
                spread매입매출장.ActiveSheet.Columns.Get(i).SortIndicator = FarPoint.Win.Spread.Model.SortIndicator.None
                spread매입매출장.ActiveSheet.Columns.Get(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            Next

            ' Three numeric styles are prepared: calculated amounts (columns 12 to 15), quantities
            ' (columns 8 and 10) and unit prices (columns 9, 11 and 18). The exact formats come
            ' from the cls공통 helpers.
            Dim type_price_calc As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue(type_price_calc, 0)

            Dim type_qty As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_qty(type_qty, 0)

            Dim type_price As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            cls공통.setNumCellValue_price(type_price, 0)

            spread매입매출장.ActiveSheet.Columns.Get(8).CellType = type_qty
            spread매입매출장.ActiveSheet.Columns.Get(10).CellType = type_qty
            spread매입매출장.ActiveSheet.Columns.Get(11).CellType = type_price
            spread매입매출장.ActiveSheet.Columns.Get(12).CellType = type_price_calc
            spread매입매출장.ActiveSheet.Columns.Get(13).CellType = type_price_calc
            spread매입매출장.ActiveSheet.Columns.Get(14).CellType = type_price_calc
            spread매입매출장.ActiveSheet.Columns.Get(15).CellType = type_price_calc
            spread매입매출장.ActiveSheet.Columns.Get(9).CellType = type_price
            spread매입매출장.ActiveSheet.Columns.Get(18).CellType = type_price

            ' Column 0 is shown as a whole number with no decimals and is locked, so it cannot be
            ' edited.
            Dim type_num As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
            type_num.DecimalPlaces = 0
            spread매입매출장.ActiveSheet.Columns.Get(0).CellType = type_num

            With spread매입매출장.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = Common.g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White

                .Columns.Get(0).Locked = True
                .Columns.Get(1).Visible = chk분류명.Checked
                .Columns.Get(2).Visible = chk제조사.Checked
                .Columns.Get(3).Visible = chk모델명.Checked
                .Columns.Get(4).Visible = chk품번.Checked
                .Columns.Get(6).Visible = chk규격.Checked
                .Columns.Get(7).Visible = chk단위.Checked
                .Columns.Get(9).Visible = chk손익금액.Checked
                .Columns.Get(9).Locked = True

                ' The profit column and the three groups of profit label and box appear only when
                ' the profit check box is ticked and the voucher is a sales kind. For example, a
                ' purchase voucher hides them even if the box is ticked.
                .Columns.Get(12).Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                .Columns.Get(12).Locked = True
                lb매출손익.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                ed매출손익.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                lb2매출손익.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                lb매출손익2.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                ed매출손익2.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                lb2매출손익2.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                lb매출손익3.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                ed매출손익3.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                lb2매출손익3.Visible = (chk손익금액.Checked) And cls전표종류.is매출전표(m_전표.전표종류)
                .Columns.Get(13).Visible = chk부가세계산.Checked
                .Columns.Get(14).Visible = chk부가세계산.Checked
                ' Columns 17, 18, 19 and 21 are hidden whatever the check boxes say.
                .Columns.Get(17).Visible = False
                .Columns.Get(17).Locked = True

                .Columns.Get(18).Visible = False

                .Columns.Get(19).Visible = False

                .Columns.Get(21).Visible = False
            End With


            ' Column 8 (quantity) is locked, so it cannot be typed into directly in the grid.
            spread매입매출장.ActiveSheet.Columns.Get(8).Locked = True
            cls공통.spread키재정의(spread매입매출장, True)

        Catch ex As Exception
            ' Any failure is shown to the user and then swallowed, so the caller carries on with a
            ' partly formatted grid.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the foreground and background colours for the selected voucher kind from cls전표.get전표색상
    ''' through fg and bg. The foreground is applied to the kind combo and the background to the
    ''' whole form.
    ''' </summary>
    Private Sub set전표종류별색상()
        Dim bg As Color
        Dim fg As Color
        cls전표.get전표색상(ucb전표종류.Value, fg, bg)
        ucb전표종류.ForeColor = fg
        Me.BackColor = bg
    End Sub

    ''' <summary>
    ''' The voucher object gets the kind before the combo is searched, so m_전표 holds the kind even
    ''' when the value is then rejected.
    ''' </summary>
    Private Sub set전표종류()
        m_전표.전표종류 = m_str전표종류

        Dim i As Integer
        For i = 0 To ucb전표종류.Items.Count - 1
            If CStr(ucb전표종류.Items.Get(i).DataValue) = m_str전표종류 Then
                ucb전표종류.SelectedIndex = i
                Exit For
            End If
        Next

        ' When no item matches, the For loop ends with i equal to Items.Count. This includes an
        ' empty list, where i = 0 = Count, and it is how the "not found" case is detected.
        If i = ucb전표종류.Items.Count Then
            ' The error flag is raised before throwing. In initFirst the exception is caught and
            ' shown, and initFirst then returns False.
            m_b오류발생 = True
            Throw New Exception("전표종류 '" + m_str전표종류 + "'는 잘못된 값입니다.")
        End If

    End Sub

    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ed현금금액 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed적요 As System.Windows.Forms.TextBox
    Friend WithEvents ed운반비 As System.Windows.Forms.TextBox
    Friend WithEvents ed합계금액 As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Clears every entry box and restores the preset customer and freight values. It returns True
    ''' on success, and False when an exception was caught and shown.
    ''' </summary>
    Private Function resetDialogItems() As Boolean
        Try

            ed전표번호.Text = ""

            ' The customer combo text is written as name=code. For example, name A and code 001
            ' give "A=001". The credit balance is then loaded for that code.
            If m_str거래처코드 <> "" Then
                cb거래처코드.Text = m_str거래처명 + "=" + m_str거래처코드
                setDialog외상잔액(m_str거래처코드)
            Else
                cb거래처코드.Text = ""
                ed외상잔액.Text = ""
            End If

            ' Grid rows are removed only when this flag is set; otherwise lines already entered
            ' survive the reset.
            If (m_b스프레드초기화 = True) Then
                spread매입매출장.ActiveSheet.RowCount = 0
            End If
            lb품명.Text = ""
            lb상태.Text = ""
            ed공급가액.Text = ""
            ed부가세.Text = ""
            ed합계금액.Text = ""
            ed매출손익.Text = ""
            ed매출손익2.Text = ""
            ed매출손익3.Text = ""

            ed운반비.Text = ""
            ' A preset freight of 0 leaves the box blank instead of showing a formatted zero.
            If m_d운반비 <> 0 Then
                ed운반비.Text = cls작업환경.format_internal(m_d운반비)
            End If

            ed외상금액.Text = ""
            ed현금금액.Text = ""
            ed은행금액.Text = ""
            cb계좌번호.Text = ""
            lb은행명.Text = ""
            ed카드금액.Text = ""
            cb카드번호.Text = ""
            lb카드은행명.Text = ""
            lb카드수수료율.Text = ""
            ed어음금액.Text = ""
            ed어음번호.Text = ""
            ed적요.Text = ""
            ed비고.Text = ""
            ed내부전달사항.Text = ""


            cb영업담당자.Text = ""
            Return True
        Catch ex As Exception
            ' After the message the function reaches its end without Return, so it yields the
            ' Boolean default, False.
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Prepares the screen once before the first voucher. The order matters: domain objects, then
    ''' the voucher kind (which can throw), then the VAT setting and payment lists, and finally the
    ''' grid, which reads the kind. It returns False on any caught error.
    ''' </summary>
    Private Function initFirst() As Boolean
        Try
            Dim bEnable As Boolean
            Dim str조건 As String
            loadConfig()

            m_bModified = False

            setAuthority()

            ' New voucher and ledger objects are made on every call, which drops any earlier state
            ' held in these fields.
            m_전표 = New cls전표(ScreenId)
            m_이전전표 = New cls전표(ScreenId)

            m_계정원장 = New cls계정원장(ScreenId)
            m_계좌내역 = New cls은행계좌내역
            m_카드내역 = New cls카드내역("")
            m_어음대장 = New 어음관련.cls어음대장
            m_매입매출장 = New cls매입매출장(ScreenId)
            m_거래처원장 = New cls거래처원장(ScreenId)
            m_신용카드 = New cls신용카드(ScreenId)
            m_상품 = New cls상품마스터(ScreenId)

            '영업담당자
            cb영업담당자.Items.Clear()
            cls직원마스터.load직원목록(ScreenId, cb영업담당자)

            dt거래일자.Value = m_거래일자
            ' An unknown kind throws here and jumps to the Catch, so the VAT, payment-list and
            ' grid setup below are skipped.
            set전표종류()

            bEnable = False
            str조건 = ""
            chk상계후잔액.Checked = Common.g_작업환경.거래처외상잔액_b상계후잔액표시여부

            set부가세계산여부()

            ' The profit check box is disabled by default; only the sales and AS advance-shipment
            ' kinds enable it.
            chk손익금액.Enabled = False
            bEnable = True
            ' The voucher kind picks the card category: purchase and inbound consignment kinds use
            ' purchase cards, while sales and outbound consignment kinds use sales cards. Any
            ' other kind loads neither account nor card lists.
            Select Case m_str전표종류
                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                    str조건 = cls카드구분.구매
                Case cls전표종류.매출, cls전표종류.AS선출고
                    chk손익금액.Enabled = True
                    str조건 = cls카드구분.판매
                Case cls전표종류.데모위탁, cls전표종류.판매위탁
                    str조건 = cls카드구분.판매
                Case Else
                    bEnable = False
            End Select
            If bEnable Then
                Common.g_작업환경.load계좌리스트(cb계좌번호)
                Common.g_작업환경.load카드리스트(cb카드번호, str조건)
            End If

            '' 계좌번호와 카드번호는 기본적으로 선택할 수 없게 한다.
            cb계좌번호.Enabled = False
            llb은행금액.Enabled = True
            cb카드번호.Enabled = False
            llb카드금액.Enabled = True
            '' 단일 계좌 사용 설정이 있을 경우 계좌번호는 입력된다.
            If Common.g_작업환경.b단일계좌사용 = True Then
                ' The account and card combos stay disabled unless the matching single-account or
                ' single-card setting is on.
                cb계좌번호.Enabled = True
            End If
            ''개별 카드리스트 사용 설정이 있을 경우 카드번호는 입력된다.
            If Common.g_작업환경.b단일카드사용 = True Then
                cb카드번호.Enabled = True
            End If

            chk거래처최근단가사용.Checked = Common.g_작업환경.b거래처_최근단가사용

            ' The grid is formatted last, after m_전표 exists and its kind is set, since column
            ' visibility depends on both.
            initspread매입매출장()

            Return True
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    ''' <summary>
    ''' Ticks the VAT box from the purchase-side setting for purchase kinds (including inventory
    ''' adjustment), and from the sales-side setting for sales and outbound consignment kinds. Any
    ''' other kind leaves it unticked.
    ''' </summary>
    Private Sub set부가세계산여부()
        chk부가세계산.Checked = False
        Select Case m_str전표종류
            Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁, cls전표종류.재고조정
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부_매입
            Case cls전표종류.매출, cls전표종류.AS선출고
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                chk부가세계산.Checked = Common.g_작업환경.b부가세계산여부
        End Select

    End Sub

    '=================================================================================
    '초기화 Dialog
    '=================================================================================
    Private Function initDialogItems() As Boolean
        Try
            ' Returns True only when the reset succeeds; otherwise it falls through to the default
            ' False.
            If resetDialogItems() Then
                Return True
            End If
        Catch ex As Exception
            Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Function

    Friend WithEvents ed공급가액 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dt거래일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ed부가세 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed어음번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
