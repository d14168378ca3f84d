' Keeps the money columns of the voucher grid consistent with each other. For each row, the
' quantity (column 10), unit price (11), amount (13), tax (14) and total (15) are derived from one
' another using the VAT rate. The VAT-inclusive price setting used depends on the voucher type:
' purchase-like types use one setting and every other type uses the other. Choosing a product
' fills a row from the search dialog, picks a unit price (the master price or the customer's
' recent price) and then prices the row with calc금액; for some sales it also appends zero-priced
' part rows for an assembly. While code writes cells it turns the shared flag m_bDoEvents off, so
' the VAT checkbox and edit-start handlers return early; some routines restore the earlier value
' and others force it back to True.
#Region "IMPORT"

Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

#End Region
Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

#Region "CONST"

#End Region

#Region "FIELD"

    '이벤트 스프레드(현재 포커스된) 행의 데이타 변경여부를 체크하기 위한 변수
    '(OnEditChange => OnLeaveCell 이벤트 순서로 발생. 자칫 OnLeaveCell 이벤트에서 
    '값을 체크하기에는 양쪽 셀 값이 같아진다.
    'Microsoft 제품 지원 자료실 사례 INFO : UltraWinGrid : You Cannot Test the Value of a Cell in the LeaveCell Event

#End Region

#Region "부가세 계산"
    ''' <summary>
    ''' Recomputes tax, total and, under a VAT-inclusive price setting, the unit price of every row,
    ''' then runs calcSpread once and returns focus to the grid. Here the voucher type is read from
    ''' ucb전표종류. m_bDoEvents is forced to True at the end, even if it was False on entry.
    ''' </summary>
    Private Sub process부가세재계산()
        Dim dbl수량 As Double
        Dim dbl금액 As Double
        Dim dbl단가 As Double

        Dim dbl세액 As Double
        Dim dbl합계 As Double
        Dim dbl부가세율비율 As Double
        Dim dbl부가세율곱 As Double

        Dim i As Integer

        Try
            m_bDoEvents = False

            ' The rate setting is a percentage, so a setting of 10 gives 0.1 here.
            dbl부가세율비율 = Common.g_작업환경.d부가세율 / 100
            dbl부가세율곱 = (Common.g_작업환경.d부가세율 + 100) / 100

            With Me.spread매입매출장.ActiveSheet
                If .RowCount > 0 Then
                    For i = 0 To .RowCount - 1
                        ' Quantity, unit price and amount are read from columns 10, 11 and 13
                        ' through checknull with "D", so they arrive as numbers.
                        dbl수량 = cls공통.checknull(.Cells(i, 10).Text, "D")
                        dbl단가 = cls공통.checknull(.Cells(i, 11).Text, "D")
                        dbl금액 = cls공통.checknull(.Cells(i, 13).Text, "D")
                        ' These are reset for each row: a row that fails the quantity/amount test
                        ' below is written back with tax 0 and total 0, while its amount is kept.
                        dbl세액 = 0
                        dbl합계 = 0
                        ' A row that has a quantity and a price but no amount yet gets its amount
                        ' from calc금액 first, so the recomputation below has an amount to work
                        ' from.
                        If dbl금액 = 0 And dbl수량 <> 0 And dbl단가 <> 0 Then
                            Call calc금액(i)
                            dbl금액 = cls공통.checknull(.Cells(i, 13).Text, "D")
                        End If

                        ' With a rate of 10, an amount of 1000 gives tax 100 and total 1100 when
                        ' the VAT box is checked, or tax 0 and total 1000 when it is unchecked.
                        If dbl수량 <> 0 And dbl금액 <> 0 Then
                            '금액을 수정
                            If chk부가세계산.Checked = True Then
                                dbl세액 = cls작업환경.round_internal(dbl금액 * dbl부가세율비율)
                            Else
                                dbl세액 = 0
                            End If
                            dbl합계 = dbl금액 + dbl세액

                            ' Under a VAT-inclusive price setting the unit price is rebuilt from
                            ' the total. For example, quantity 2 and total 1100 give a price of
                            ' 550. With VAT on, the total is then re-derived as quantity × price
                            ' and tax absorbs any rounding difference against the amount. With VAT
                            ' off, the amount itself becomes quantity × price.
                            Select Case ucb전표종류.Value
                                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                                    If Common.g_작업환경.b부가세포함매입단가 = True Then
                                        dbl단가 = cls작업환경.round_internal(dbl합계 / dbl수량)
                                        If chk부가세계산.Checked = True Then
                                            dbl단가 = cls작업환경.round_internal(dbl단가)
                                            dbl합계 = dbl수량 * dbl단가
                                            dbl세액 = dbl합계 - dbl금액
                                        Else
                                            dbl금액 = dbl수량 * dbl단가       '금액을 계산
                                            dbl합계 = dbl금액
                                        End If
                                    End If
                                Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                                    If Common.g_작업환경.b부가세포함단가 = True Then
                                        dbl단가 = cls작업환경.round_internal(dbl합계 / dbl수량)
                                        If chk부가세계산.Checked = True Then
                                            dbl단가 = cls작업환경.round_internal(dbl단가)
                                            dbl합계 = dbl수량 * dbl단가
                                            dbl세액 = dbl합계 - dbl금액
                                        Else
                                            dbl금액 = dbl수량 * dbl단가       '금액을 계산
                                            dbl합계 = dbl금액
                                        End If
                                    End If
                            End Select
                            ' The price cell is rewritten only for rows that passed the
                            ' quantity/amount test.
                            .Cells(i, 11).Text = cls작업환경.format_internal_price(dbl단가)
                        End If
                        .Cells(i, 13).Text = cls작업환경.format_internal(dbl금액)
                        .Cells(i, 14).Text = cls작업환경.format_internal(dbl세액)
                        .Cells(i, 15).Text = cls작업환경.format_internal(dbl합계)
                    Next

                    calcSpread()
                    Me.spread매입매출장.Focus()
                End If
            End With
            '부가세 재계산
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Sub
    ''' <summary>
    ''' Shows the amount and tax columns (13 and 14) only while VAT is calculated, then recomputes
    ''' every row. The handler does nothing while m_bDoEvents is off.
    ''' </summary>
    Private Sub chk부가세계산_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk부가세계산.CheckedChanged
        If m_bDoEvents = False Then Return

        With Me.spread매입매출장
            .ActiveSheet.Columns(13).Visible = Me.chk부가세계산.Checked
            .ActiveSheet.Columns(14).Visible = Me.chk부가세계산.Checked
        End With

        process부가세재계산()
    End Sub
#End Region

#Region "계산메소드"

    ''' <summary>
    ''' Writes amount, tax and total (columns 13–15) for one row from its quantity and unit price.
    ''' It uses the VAT-inclusive setting for the voucher type in m_전표, together with the VAT
    ''' checkbox. It is called from process부가세재계산 and updateRowSpread매입매출장. A quantity of 0 writes 0
    ''' to all three columns.
    ''' </summary>
    Sub calc금액(ByVal row As Integer)
        '금액(금액,세액, 합계)을 계산
        '부가세포함 금액을 입력했을때 함수를 잘 살펴보시기 바랍니다.


        Dim bVat As Boolean
        Dim dbl단가 As Double = 0
        Dim dbl금액계산 As Double
        Dim dbl세액계산 As Double
        Dim dbl합계계산 As Double
        Dim dbl수량 As Double = 1

        bVat = True

        dbl수량 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.Cells(row, 10).Text, "D")

        dbl단가 = cls공통.checknull(Me.spread매입매출장.ActiveSheet.Cells(row, 11).Text, "D")
        dbl금액계산 = 0
        dbl세액계산 = 0
        dbl합계계산 = 0

        ' Purchase-like types use the purchase-price setting; every other type uses the sales
        ' setting.
        Select Case m_전표.전표종류
            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                bVat = Common.g_작업환경.b부가세포함매입단가
            Case Else
                bVat = Common.g_작업환경.b부가세포함단가
        End Select

        If dbl수량 <> 0 Then
            If chk부가세계산.Checked = True Then    '부가세를계산
                ' For a VAT-inclusive price, the total is quantity × price and the amount is
                ' backed out of it. For example, rate 10, quantity 2 and price 550 give total
                ' 1100, amount round(1100 / 1.1) = 1000 and tax 100. Because tax is taken as the
                ' difference, amount plus tax equals the total exactly.
                If bVat = True Then '부가세 포함단가
                    dbl합계계산 = dbl수량 * dbl단가
                    dbl금액계산 = cls작업환경.round_internal(dbl합계계산 / ((Common.g_작업환경.d부가세율 + 100) / 100))
                    dbl세액계산 = dbl합계계산 - dbl금액계산
                Else '부가세 별도단가

                    ' For a price that excludes VAT, quantity 2 and price 500 give amount 1000,
                    ' tax round(100) = 100 and total 1100.
                    dbl금액계산 = dbl수량 * dbl단가                                     '금액을 계산
                    dbl세액계산 = cls작업환경.round_internal(dbl금액계산 * (Common.g_작업환경.d부가세율 / 100)) '부가세액을 계산
                    dbl합계계산 = dbl금액계산 + dbl세액계산                           '합계금액을 계산
                End If

            Else
                ' With VAT off, tax is 0 and the total equals the amount, whatever the price
                ' setting.
                dbl금액계산 = dbl수량 * dbl단가                                     '금액을 계산
                dbl세액계산 = 0
                dbl합계계산 = dbl금액계산 + dbl세액계산                           '합계금액을 계산
            End If
        End If


        Me.spread매입매출장.ActiveSheet.Cells(row, 13).Text = cls작업환경.format_internal(dbl금액계산)
        Me.spread매입매출장.ActiveSheet.Cells(row, 14).Text = cls작업환경.format_internal(dbl세액계산)
        Me.spread매입매출장.ActiveSheet.Cells(row, 15).Text = cls작업환경.format_internal(dbl합계계산)

    End Sub

    ''' <summary>
    ''' Works the reverse of calc금액: it derives the quantity (column 10) by dividing the row's
    ''' existing amount or total by its unit price. It saves and restores m_bDoEvents, so callers
    ''' that already turned events off keep them off.
    ''' </summary>
    Private Sub calc수량(ByVal row As Integer)

        Dim bm_bDoEvents As Boolean = m_bDoEvents

        Try
            m_bDoEvents = False

            Dim dbl가격반올림 As Double
            Dim dbl금액 As Double
            Dim dbl세액 As Double
            Dim dbl합계 As Double
            Dim dbl단가 As Double

            Dim dbl마이너스 As Double
            Dim str전표종류 As String

            With Me.spread매입매출장.ActiveSheet
                dbl단가 = cls공통.checknull(.Cells(row, 11).Text, "D")
                ' A zero price leaves the quantity untouched. Exit Try skips the division but
                ' still reaches the m_bDoEvents restore below.
                If dbl단가 = 0 Then Exit Try

                dbl금액 = cls공통.checknull(.Cells(row, 13).Text, "D")
                dbl세액 = cls공통.checknull(.Cells(row, 14).Text, "D")
                dbl합계 = cls공통.checknull(.Cells(row, 15).Text, "D")

                str전표종류 = m_전표.전표종류

                Select Case str전표종류
                    Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                        ' The Boolean setting is stored into a Double, so True becomes -1 and
                        ' False becomes 0; the test below only checks for a nonzero value.
                        dbl마이너스 = Common.g_작업환경.b부가세포함매입단가
                    Case Else
                        dbl마이너스 = Common.g_작업환경.b부가세포함단가
                End Select

                ' With a VAT-inclusive setting and VAT on, the total is divided by the price:
                ' total 1100 and price 550 give quantity 2. In every other case the amount is
                ' divided by the price.
                If dbl마이너스 <> 0 Then
                    If chk부가세계산.Checked = True Then    '부가세를계산
                        dbl가격반올림 = cls작업환경.round_internal(dbl합계 / dbl단가)
                    Else
                        dbl가격반올림 = cls작업환경.round_internal(dbl금액 / dbl단가)
                    End If
                Else
                    dbl가격반올림 = cls작업환경.round_internal(dbl금액 / dbl단가)
                End If
                .Cells(row, 10).Text = cls작업환경.format_internal_qty(dbl가격반올림)
            End With
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = bm_bDoEvents
    End Sub
#End Region

#Region "상품선택"
    ''' <summary>
    ''' Fills one grid row from a product: descriptive columns 1–7, the stored purchase price and
    ''' its tax-included flag (9 and 17), stock (8) and the unit price (11). It then calls calc금액
    ''' and moves the cursor. When b조립부품 is True, the price is forced to zero for part rows.
    ''' m_bDoEvents is saved and restored, so nested calls from 상품선택 keep events off.
    ''' </summary>
    Private Sub updateRowSpread매입매출장(ByVal row As Integer, ByRef 상품 As cls상품마스터, Optional ByVal b조립부품 As Boolean = False)
        '매개변수 매입매출장에서사용
        '상품을 스프레드에 선택했을때 다이얼로그로부터 값을 가져와 현재행을 업데이트.
        'getDialogItem() 함수로부터는 스프레드의 선택된 행으로 업데이트 되고,
        'Application에서 설정한 정보로는 현재 선택된 행으로 업데이트된다.

        Dim bm_bDoEvents As Boolean = m_bDoEvents

        Try
            m_bDoEvents = False
            Dim dbl매입단가 As Double
            Dim dbl최근거래단가 As Double
            Dim b최근거래 As Boolean = False

            getDialogItems()
            With Me.spread매입매출장.ActiveSheet
                ' In edit mode, column 20 keeps the product code the row was last loaded with. If
                ' it is still empty, it is seeded from column 4 before column 4 is overwritten, so
                ' the test below can tell whether the product changed.
                If m_str작업종류 = DbManager.cls작업종류.수정 AndAlso (Trim(.Cells(row, 20).Text) = "" And Trim(.Cells(row, 4).Text) <> "") Then
                    .Cells(row, 20).Text = .Cells(row, 4).Text
                End If

                .Cells(row, 1).Text = 상품.상품분류명
                .Cells(row, 2).Text = 상품.상품제조사
                .Cells(row, 3).Text = 상품.상품모델명
                .Cells(row, 4).Text = 상품.상품코드
                .Cells(row, 5).Text = 상품.상품명
                .Cells(row, 6).Text = 상품.상품규격
                .Cells(row, 7).Text = 상품.상품단위
                ' New vouchers always refresh the price, flag and stock. Columns 18 and 19, where
                ' the edit-start handler keeps a price snapshot, are cleared.
                If m_str작업종류 = DbManager.cls작업종류.추가 Then
                    .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                    .Cells(row, 17).Text = 상품.매입가격세액포함여부
                    .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                    .Cells(row, 18).Text = ""
                    .Cells(row, 19).Text = ""
                Else

                    '수정일 경우 상품코드가 변경되었을 때 업데이트
                    If Trim(.Cells(row, 9).Text) = "" Or Trim(.Cells(row, 20).Text) <> 상품.상품코드 Then
                        ' In edit mode these columns are refreshed only when the purchase price is
                        ' blank or the product differs from column 20; column 20 then takes the
                        ' new code.
                        .Cells(row, 9).Text = cls작업환경.format_internal_price(상품.매입가격)
                        .Cells(row, 17).Text = 상품.매입가격세액포함여부
                        .Cells(row, 8).Text = cls작업환경.format_internal_qty(cls상품마스터.상품현재고.상품현재고)
                        .Cells(row, 20).Text = 상품.상품코드
                        .Cells(row, 18).Text = ""
                        .Cells(row, 19).Text = ""
                    End If
                End If
            End With
            ' The pink marker is cleared first and is set again only when a recent transaction
            ' price is used.
            spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = Color.Empty
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                    dbl매입단가 = 상품.매입가격

                    ' With the recent-price option, a nonzero price from get최근거래단가 replaces the
                    ' master price. Under the VAT-inclusive setting, the returned flag decides the
                    ' conversion: a False flag with VAT on multiplies by (100 + rate)/100, and a
                    ' True flag with VAT off divides by it. At rate 10, 1000 becomes 1100, and
                    ' 1100 becomes 1000.
                    If chk거래처최근단가사용.Checked = True Then
                        If m_매입매출장.get최근거래단가(ScreenId, m_전표.거래처코드, 상품.상품코드, cls전표종류.매입, dbl최근거래단가, b최근거래) AndAlso dbl최근거래단가 <> 0 Then
                            dbl매입단가 = dbl최근거래단가
                            If Common.g_작업환경.b부가세포함매입단가 Then
                                If chk부가세계산.Checked = True And b최근거래 = False Then
                                    dbl매입단가 = cls작업환경.round_internal(dbl매입단가 * (Common.g_작업환경.d부가세율 + 100) / 100)
                                ElseIf chk부가세계산.Checked = False And b최근거래 = True Then
                                    dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                                End If
                            End If
                            spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = Color.LightPink
                        ElseIf Common.g_작업환경.b부가세포함매입단가 = True Then
                            If chk부가세계산.Checked = False Then
                                dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                            End If
                        End If
                    Else
                        If Common.g_작업환경.b부가세포함매입단가 = True Then
                            If chk부가세계산.Checked = False Then
                                dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                            End If
                        End If
                    End If


                ' Every other voucher type starts from the retail price and looks up recent 매출
                ' prices instead. It applies the same conversions using the sales VAT-inclusive
                ' setting.
                Case Else
                    dbl매입단가 = 상품.상품소매출가격
                    If chk거래처최근단가사용.Checked = True Then
                        If m_매입매출장.get최근거래단가(ScreenId, m_전표.거래처코드, 상품.상품코드, cls전표종류.매출, dbl최근거래단가, b최근거래) AndAlso dbl최근거래단가 <> 0 Then
                            dbl매입단가 = dbl최근거래단가
                            If Common.g_작업환경.b부가세포함단가 Then
                                If chk부가세계산.Checked = True And b최근거래 = False Then
                                    dbl매입단가 = cls작업환경.round_internal(dbl매입단가 * (Common.g_작업환경.d부가세율 + 100) / 100)
                                ElseIf chk부가세계산.Checked = False And b최근거래 = True Then
                                    dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                                End If
                            End If
                            spread매입매출장.ActiveSheet.Cells(row, 11).BackColor = Color.LightPink
                        ElseIf Common.g_작업환경.b부가세포함단가 = True Then
                            If chk부가세계산.Checked = False Then
                                dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                            End If
                        End If
                    Else
                        If Common.g_작업환경.b부가세포함단가 = True Then
                            If chk부가세계산.Checked = False Then
                                dbl매입단가 = cls작업환경.round_internal(dbl매입단가 / ((100 + Common.g_작업환경.d부가세율) / 100))
                            End If
                        End If
                    End If
            End Select
            ' Part rows get a zero price, so calc금액 gives them zero amount and tax. calc조립부품수량
            ' relies on that zero price to recognise them.
            If b조립부품 = True Then dbl매입단가 = 0
            spread매입매출장.ActiveSheet.Cells(row, 11).Text = dbl매입단가
            calc금액(row)
            ' Focus goes to the price cell when the price is zero, and otherwise to the quantity
            ' cell.
            If dbl매입단가 = 0 Then
                spread매입매출장.ActiveSheet.SetActiveCell(row, 11)
                spread매입매출장.ActiveSheet.AddSelection(row, 11, 1, 1)
            Else
                spread매입매출장.ActiveSheet.SetActiveCell(row, 10)
                spread매입매출장.ActiveSheet.AddSelection(row, 10, 1, 1)
            End If
        Catch ex As Exception
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = bm_bDoEvents

    End Sub


    ''' <summary>
    ''' Opens ProductSearchForm with the search text and m_상품, and returns True only when a product
    ''' code was chosen; the active row is then filled from m_상품. If the patch flag and the parts
    ''' setting are on, the voucher type is 매출 or AS선출고, and the row had no product before, the
    ''' chosen product's parts are appended as extra rows. On exit m_bDoEvents is set to True,
    ''' whatever its earlier value.
    ''' </summary>
    Private Function 상품선택(ByVal str검색어 As String) As Boolean
        상품선택 = False
        Dim dlg As ProductSearchForm = Nothing
        Dim str현재행의조립품코드 As String


        Dim dbl조립수량 As Double
        Dim dbl조립품수량 As Double
        Dim i As Integer

        Dim cnt As Integer

        Dim arr부품코드 As ArrayList
        Dim arr부품수량 As ArrayList
        Dim c상품 As cls상품마스터
        Dim c조립품정보 As cls조립품정보

        Try
            m_bDoEvents = False

            ' A blank search term returns False without opening the dialog.
            If Trim(str검색어) = "" Then Exit Try

            dlg = New ProductSearchForm
            dlg.m_str검색어 = str검색어
            dlg.m_선택된상품코드 = ""

            dlg.m_cls상품마스터 = m_상품

            dlg.ShowDialog()
            If dlg.m_선택된상품코드 <> "" Then

                str현재행의조립품코드 = ""
                With Me.spread매입매출장.ActiveSheet
                    ' The code is read before the row is updated, so an empty value means the row
                    ' had no product yet; part rows are added only in that case.
                    str현재행의조립품코드 = cls공통.checknull(.GetValue(.ActiveRowIndex, 4), "S")
                    ' An empty quantity defaults to 1 before the row is priced, and that quantity
                    ' also scales the part rows below.
                    If Trim(.GetValue(.ActiveRowIndex, 10)) = "" Then .SetValue(.ActiveRowIndex, 10, 1)
                    updateRowSpread매입매출장(.ActiveRowIndex, m_상품) '현재 선택된 행으로 업데이트

                    '조립품정보 조립품 처리...

                    If Common.g_작업환경.패치_조립품정보_부품수량 = True Then
                        If (m_전표.전표종류 = cls전표종류.매출 Or m_전표.전표종류 = cls전표종류.AS선출고) And Common.g_작업환경.조립품선택시_b부품포함여부 And str현재행의조립품코드 = "" Then
                            dbl조립수량 = cls공통.checknull(.GetValue(.ActiveRowIndex, 10), "D")
                            cnt = .ActiveRowIndex
                            arr부품코드 = New ArrayList
                            arr부품수량 = New ArrayList
                            dbl조립품수량 = 1

                            c조립품정보 = New cls조립품정보(ScreenId)
                            With c조립품정보
                                .조립품코드 = dlg.m_선택된상품코드
                                .load부품목록(arr부품코드, arr부품수량)
                            End With
                            ' Part rows start after the last grid row. If that row already holds a
                            ' product code, they start one row further down, and rows are added as
                            ' needed.
                            i = .RowCount - 1
                            If cls공통.checknull(.GetValue(i, 4), "S") <> "" Then i = i + 1

                            c상품 = New cls상품마스터(ScreenId)
                            For cnt2 As Integer = 0 To arr부품코드.Count - 1
                                If .RowCount <= i Then .AddRows(i, 1)

                                ' Each part's quantity is the assembly quantity × the per-assembly
                                ' quantity, so assembly quantity 3 and part quantity 2 give 6. The
                                ' remark "/조립부품" marks the row for calc조립부품수량.
                                dbl조립품수량 = cls공통.checknull(arr부품수량(cnt2), "D")

                                .SetValue(i, 10, dbl조립수량 * dbl조립품수량)
                                .SetValue(i, 16, "/조립부품")
                                With c상품
                                    .상품코드 = arr부품코드(cnt2)
                                    ' If a part's record cannot be read, no further parts are
                                    ' added.
                                    If .read레코드(False) = False Then Exit For
                                End With
                                updateRowSpread매입매출장(i, c상품, True)
                                i = i + 1
                            Next
                            ' After the parts are appended, the active row returns to the assembly
                            ' row.
                            .ActiveRowIndex = cnt
                        End If
                    End If


                End With
                상품선택 = True
            End If
            dlg.Dispose()
        Catch ex As Exception
            상품선택 = False
            ' The dialog is disposed on both the success path and the error path.
            If dlg IsNot Nothing Then dlg.Dispose()
            Call disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
        m_bDoEvents = True
    End Function

#End Region

    ''' <summary>
    ''' Runs as a cell enters edit mode. It stores the cell's value in m_strOldCellValue for later
    ''' comparison and refreshes purchase-price data for the row's product. Any exception is
    ''' swallowed without a message.
    ''' </summary>
    Private Sub spread매입매출장_EditModeStarting(ByVal sender As Object, ByVal e As EditModeStartingEventArgs) Handles spread매입매출장.EditModeStarting
        If m_bDoEvents = False Then Exit Sub

        Dim str상품코드 As String
        Dim intRow As Integer
        Dim intCol As Integer

        Try
            With Me.spread매입매출장.ActiveSheet


                If .RowCount <= 0 Then Exit Sub

                intRow = .ActiveRowIndex
                intCol = .ActiveColumnIndex

                m_strOldCellValue = cls공통.checknull(.GetValue(intRow, intCol), "S")

                str상품코드 = cls공통.checknull(.Cells(intRow, 4).Text, "S")
                If str상품코드 = "" Then Exit Sub
                Dim c상품매입가격 As New cls상품매입가격("")
                c상품매입가격.상품코드 = str상품코드
                ' This runs only when the purchase-price lookup succeeds. New vouchers get columns
                ' 9 and 17 refreshed and columns 18 and 19 cleared.
                If c상품매입가격.get매입가격세액포함(c상품매입가격.매입가격, c상품매입가격.매입가격세액포함) = True Then
                    If m_str작업종류 = DbManager.cls작업종류.추가 Then
                        .Cells(intRow, 9).Text = cls작업환경.format_internal_price(c상품매입가격.매입가격)
                        .Cells(intRow, 17).Text = c상품매입가격.매입가격세액포함
                        .Cells(intRow, 18).Text = ""
                        .Cells(intRow, 19).Text = ""
                    ElseIf Trim(.Cells(intRow, 18).Text) = "" Then
                        Select Case m_전표.전표종류
                            Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                                .Cells(intRow, 18).Text = .Cells(intRow, 11).Text
                                .Cells(intRow, 19).Text = "N"
                                If Common.g_작업환경.b부가세포함매입단가 And chk부가세계산.Checked Then
                                    .Cells(intRow, 19).Text = "Y"
                                End If
                            Case Else
                                .Cells(intRow, 18).Text = ""
                                .Cells(intRow, 19).Text = ""
                        End Select
                    End If
                End If

            End With
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rescales the part rows directly below the given assembly row. Each following row that has
    ''' "/조립부품" in its remark, a zero price and a code in the assembly's parts list gets quantity =
    ''' assembly quantity × per-part quantity. The walk stops at the first row that fails any test,
    ''' or at the grid's end. Nothing changes if the parts list fails to load, and errors are
    ''' swallowed.
    ''' </summary>
    Private Sub calc조립부품수량(ByVal a_row As Integer)
        Dim tmp_row As Integer = a_row
        Dim dbl원조립품수량 As Double = 0
        Try
            With Me.spread매입매출장.ActiveSheet
                dbl원조립품수량 = cls공통.checknull(.GetValue(tmp_row, 10), "D")
                Dim dbl부품수량 As Double = 1
                Dim bFind As Boolean
                Dim dbl단가 As Double
                Dim cnt As Integer
                Dim str부품코드 As String
                Dim str비고 As String
                Dim arr부품코드 As ArrayList
                Dim arr부품수량 As ArrayList
                Dim c조립품정보 As New cls조립품정보(ScreenId)
                arr부품코드 = New ArrayList
                arr부품수량 = New ArrayList


                c조립품정보.조립품코드 = cls공통.checknull(.GetValue(tmp_row, 4), "S")

                If c조립품정보.load부품목록(arr부품코드, arr부품수량) = False Then Exit Sub

                dbl단가 = 0
                bFind = False

                Do
                    tmp_row = tmp_row + 1
                    If tmp_row >= .RowCount Then Exit Do


                    str부품코드 = cls공통.checknull(.GetValue(tmp_row, 4), "S")
                    str비고 = cls공통.checknull(.GetValue(tmp_row, 16), "S")
                    dbl단가 = cls공통.checknull(.GetValue(tmp_row, 11), "D")

                    bFind = False
                    If InStr(str비고, "/조립부품") <> 0 And dbl단가 = 0 Then
                        For cnt = 0 To arr부품코드.Count - 1
                            ' After Exit For, cnt still indexes the matching part, and it is used
                            ' below to pick that part's quantity.
                            If str부품코드 = arr부품코드(cnt) Then
                                bFind = True
                                Exit For
                            End If
                        Next
                        If bFind Then
                            dbl부품수량 = cls공통.checknull(arr부품수량(cnt), "D")
                            .SetValue(tmp_row, 10, dbl원조립품수량 * dbl부품수량)
                        End If
                    End If
                    ' The first row that is not a matching part row ends the walk, so only the
                    ' contiguous block under the assembly is changed.
                    If bFind = False Then Exit Do
                Loop
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
