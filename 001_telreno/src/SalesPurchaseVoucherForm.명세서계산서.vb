' These members of the purchase/sales voucher form react to changes in the bank-account and card
' combos, open related voucher, ledger and history screens, and build the transaction statement
' and tax invoice for the voucher held in m_전표. The combo handlers share the m_bDoEvents flag as a
' re-entry guard. They clear or refill the bank and card amounts, then rebalance the other payment
' fields. The print routines first call getDialogItems and then read m_전표 and the customer master
' record. They copy those values into a statement or invoice object and show it in a separate
' form. The invoice-register routines write or delete entries keyed by the voucher's date and
' number.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports DbManager
Imports System.Data.SqlClient

Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form
    '======================================================================================
    '======================================================================================
    '======================================================================================
    '======================================================================================
    '======================================================================================
    '======================================================================================
    Private Sub cb계좌번호_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb계좌번호.SelectedIndexChanged
        Try
            ' Handlers return at once while m_bDoEvents is False, so amount fields set by code do
            ' not re-trigger this logic.
            If m_bDoEvents = False Then Exit Sub
            Dim str계좌번호 As String = Trim(checknull(cb계좌번호.Text, "S"))
            '---------------------------------------------------------------------
            If str계좌번호 = "" Then
                ' A cleared account clears the bank name and any bank amount, and the remaining
                ' payment fields are then rebalanced.
                lb은행명.Text = ""
                If checknull(ed은행금액.Text, "D") <> 0 Then
                    ed은행금액.Text = ""
                End If
                ' VB's And binds tighter than Or, so this reads as (cash, bank and card all zero)
                ' Or (credit nonzero). Either case only recomputes the credit amount.
                If checknull(ed현금금액.Text, "D") = 0 And
                    checknull(ed은행금액.Text, "D") = 0 And
                    checknull(ed카드금액.Text, "D") = 0 Or checknull(ed외상금액.Text, "D") <> 0 Then
                    calc외상금액()
                    Exit Sub
                End If
                ' The first nonzero field, checked in the order cash, bank, card, takes up the
                ' amount the cleared bank field no longer covers.
                If checknull(ed현금금액.Text, "D") <> 0 Then
                    현금계산및대입(True)
                ElseIf checknull(ed은행금액.Text, "D") <> 0 Then
                    은행금액대입(True, True)
                ElseIf checknull(ed카드금액.Text, "D") <> 0 Then
                    카드금액대입(True, True)
                End If
                ' This exit and the earlier ones leave before autoMake적요 at the end of the
                ' handler, so the remark is rebuilt only after a non-blank account or an error.
                Exit Sub
            End If
            ' A newly chosen account is filled with the bank amount only when none was entered, so
            ' a typed amount is kept.
            If checknull(ed은행금액.Text, "D") = 0 Then 은행금액대입(True, True)
            lb은행명.Text = cls은행계좌.get은행명(str계좌번호)
            ' The balance is looked up for the transaction date on the screen and the account
            ' number resolved from the combo text.
            Call set계좌잔액(dt거래일자.Value, cls은행계좌.get계좌번호(str계좌번호))
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
        Call autoMake적요(True)
    End Sub
    '======================================================================================
    Public Function get카드정보() As Boolean
        ' Fills m_신용카드 from the card combo text and loads its merchant record. It returns False
        ' after showing a message when the kind or number cannot be resolved, or when get신용카드레코드
        ' fails.
        Dim str카드번호 As String
        Dim str메세지 As String
        '--------------------------------------------
        str카드번호 = Trim(cb카드번호.Text)
        m_신용카드.카드구분 = cls카드번호.get카드구분(str카드번호)
        m_신용카드.카드번호 = cls카드번호.get카드번호(str카드번호)
        m_신용카드.카드명 = cls카드번호.get카드명(str카드번호)
        m_신용카드.거래은행명 = cls카드번호.get거래은행명(str카드번호)

        With m_신용카드
            ' An empty kind or an empty number counts as an unknown card, and both values are
            ' echoed in the message.
            If .카드구분 = "" Or .카드번호 = "" Then
                str메세지 = "잘못된 카드번호입니다." & _
                            "카드구분[" & .카드구분 & "], " & _
                            "카드번호[" & .카드번호 & "]"
                MsgBox(str메세지, MsgBoxStyle.Exclamation)
                Return False
            End If
        End With
        '-------------------------------------------------------
        '-- 가맹점 레코드 취득

        If Not m_신용카드.get신용카드레코드() Then
            Return False
        End If
        Return True
    End Function
    '======================================================================================
    Private Sub cb카드번호_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb카드번호.SelectedIndexChanged

        Try
            ' The same m_bDoEvents guard as the account handler, cleared below while this handler
            ' writes the card amount.
            If m_bDoEvents = False Then Exit Sub
            Dim str카드번호 As String = ""
            '-------------------------------------------------------
            '-- 수수료율 표시하기
            str카드번호 = Trim(cb카드번호.Text)
            ' A cleared card resets m_신용카드, clears the bank-name and fee-rate labels and the card
            ' amount, and rebalances the payment fields the same way the account handler does.
            If str카드번호 = "" Then
                m_신용카드.카드구분 = ""
                m_신용카드.카드번호 = ""
                lb카드은행명.Text = ""
                lb카드수수료율.Text = ""

                If checknull(ed카드금액.Text, "D") <> 0 Then
                    ed카드금액.Text = ""
                End If
                If checknull(ed현금금액.Text, "D") = 0 And
                    checknull(ed은행금액.Text, "D") = 0 And
                    checknull(ed카드금액.Text, "D") = 0 Or checknull(ed외상금액.Text, "D") <> 0 Then
                    calc외상금액()
                Else
                    If checknull(ed현금금액.Text, "D") <> 0 Then
                        현금계산및대입(True)
                    ElseIf checknull(ed은행금액.Text, "D") <> 0 Then
                        은행금액대입(True, True)
                    ElseIf checknull(ed카드금액.Text, "D") <> 0 Then
                        카드금액대입(True, True)
                    End If
                End If
                ' The profit figure is recomputed on this path before the early exit, which skips
                ' the remark rebuild and the flag reset at the end.
                calc매출손익3()
                Exit Sub
            End If
            Call get카드정보()
            '-------------------------------------------------------
            lb카드은행명.Text = m_신용카드.거래은행명
            ' The fee rate comes from the record that get카드정보 just loaded into m_신용카드.
            lb카드수수료율.Text = m_신용카드.카드수수료율
            ' With the guard off, the card-amount write below cannot re-enter this handler or the
            ' other guarded handlers. It is turned back on after autoMake적요, on both the normal
            ' and the error path.
            m_bDoEvents = False
            If checknull(ed카드금액.Text, "D") = 0 Then 카드금액대입(True, True)
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        Finally
        End Try
        Call autoMake적요(True)
        m_bDoEvents = True
    End Sub
    '======================================================================================
    Private Sub process전표(ByVal str전표종류 As String, ByVal str작업종류 As String)
        ' One dialog of each form type is created whichever branch runs. Only the dialog for the
        ' voucher kind is shown, modally.
        Dim dlg2110 As New CashVoucherForm
        Dim dlg2120 As New SalesPurchaseVoucherForm
        Dim ptCenter As Point
        Select Case str전표종류
            Case cls전표종류.입금, cls전표종류.출금
                With Me
                    ' The cash-voucher dialog is placed so that its bottom-right corner lines up
                    ' with this form's bottom-right corner.
                    ptCenter.X = .Location.X + .Size.Width - dlg2110.Size.Width
                    ptCenter.Y = .Location.Y + .Size.Height - dlg2110.Size.Height
                End With

                dlg2110.Location = ptCenter
                dlg2110.Text = "2110-입출금전표 " & str작업종류
                Select Case str작업종류
                    Case cls작업종류.추가
                        ' A new voucher (추가) starts on the screen's date with number 0. Every
                        ' other action opens the voucher currently held in m_전표.
                        dlg2110.m_거래일자 = dt거래일자.Value.Date
                        dlg2110.m_전표번호 = 0
                    Case Else
                        dlg2110.m_거래일자 = m_전표.거래일자
                        dlg2110.m_전표번호 = m_전표.전표번호
                End Select
                dlg2110.m_str전표종류 = str전표종류
                dlg2110.m_str작업종류 = str작업종류
                dlg2110.m_strCallerID = getScrId(ScreenId)

                If dlg2110.Visible = False Then
                    dlg2110.ShowDialog()
                    dlg2110.Dispose()
                Else
                    dlg2110.Visible = False
                    dlg2110.ShowDialog()
                End If
            Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁, cls전표종류.재고조정
                dlg2120.Text = "2120-매입/매출전표 " & str작업종류
                Select Case str작업종류
                    Case cls작업종류.추가
                        dlg2120.m_거래일자 = dt거래일자.Value.Date
                        dlg2120.m_전표번호 = 0
                    Case Else
                        dlg2120.m_거래일자 = m_전표.거래일자
                        dlg2120.m_전표번호 = m_전표.전표번호
                End Select
                dlg2120.m_str전표종류 = str전표종류
                dlg2120.m_str작업종류 = str작업종류
                dlg2120.m_strCallerID = getScrId(ScreenId)

                If dlg2120.Visible = False Then
                    dlg2120.ShowDialog()
                    dlg2120.Dispose()
                Else
                    dlg2120.Visible = False
                    dlg2120.ShowDialog()
                End If
            ' These kinds are accepted but open nothing. Any kind not listed in a case throws.
            Case cls전표종류.대체, cls전표종류.AS입고, cls전표종류.AS출고, cls전표종류.AS교체
            Case Else
                Throw (New Exception("[" & str전표종류 & "]는 알수 없는 전표종류입니다."))
        End Select
    End Sub
    '======================================================================================
    '수정전 전표
    Private Sub process수정전전표조회()
        ' Opens the voucher that this one replaced, in view mode, and then puts m_전표's own
        ' identity back.
        Dim m_전표_backup As New cls전표("")
        Try
            If ToolbarsManager.Tools("조회").SharedProps.Enabled = False Then Exit Sub
            '--------------------------------------------------
            m_전표.copy전표번호To(m_전표_backup)
            ' With no previous number nothing has been changed yet, so returning here needs no
            ' restore.
            If m_전표.이전전표번호 = 0 Then Exit Sub
            '------------------------------------------------
            m_전표.거래일자 = m_전표.이전거래일자
            m_전표.전표번호 = m_전표.이전전표번호
            m_전표.전표종류 = m_전표.이전전표종류
            '--------------------------------------------------
            process전표(m_전표.전표종류, cls작업종류.조회)
            '-- 전표번호가 바뀌어서 리턴될 수 있음
            m_전표_backup.copy전표번호To(m_전표)
            '--------------------------------------------------
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the sheet has at least one row and every row's column 10 value is
    ''' zero or negative. An empty sheet gives False.
    ''' </summary>
    Private Function 상품환출전표검사() As Boolean
        With spread매입매출장.ActiveSheet
            If .RowCount <= 0 Then Return False
            For i As Integer = 0 To (.RowCount - 1)
                If checknull(.Cells(i, 10).Text, "D") > 0 Then
                    Return False
                End If
            Next
        End With
        Return True
    End Function
    ''' <summary>
    ''' Builds the transaction statement for the saved voucher from m_전표 and the customer master
    ''' record, and shows it in a TradeStatementForm kept in _transactionStatementDialog.
    ''' </summary>
    Private Sub process명세서()
        Dim s() As String
        '-----------------------------------------
        Dim 거래처자료 As cls거래처마스터
        Dim dbl외상잔액 As Double
        Dim 거래명세서 As cls거래명세서
        ' The routine runs if either the print tool or the save-and-print tool is enabled.
        If (ToolbarsManager.Tools("명세서").SharedProps.Enabled = False And ToolbarsManager.Tools("저장후명세서출력").SharedProps.Enabled = False) Then
            Exit Sub
        End If
        ' The checks that follow read m_전표 after this call. A number of 0 means the voucher has
        ' not been saved.
        Call getDialogItems()
        If m_전표.전표번호 = 0 Then
            MsgBox("거래명세서 출력은 등록된 전표만 가능합니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            '--------------------------------------------------
            Select Case m_전표.전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체, cls전표종류.재고조정
                    MsgBox("거래명세서를 출력할 수 없는 전표입니다.", MsgBoxStyle.Exclamation)
                    Exit Sub
                ' Purchase-side kinds are printed only as return vouchers. That needs the setting
                ' turned on and every line quantity to be negative.
                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                    If Common.g_작업환경.거래명세서_b환출전표출력여부 = False Then
                        Dim str메세지 As String
                        str메세지 = "환출전표의 거래명세서는 출력하지 않음으로 설정되어 있습니다." & vbCrLf & _
                                    "[환경설정]->[공용환경]의 [거래명세서_환출전표출력여부] 변수를" & vbCrLf & _
                                    "확인하신 후 다시 시도하여 주십시오."
                        MsgBox(str메세지, MsgBoxStyle.Exclamation)
                        Exit Sub
                    Else
                        If 상품환출전표검사() = False Then
                            Dim str메세지 As String
                            str메세지 = "환출전표에 대한 거래명세서를 출력하려고 합니다." & vbCrLf & _
                                        "그러나 환출전표에 포함된 모든 상품수량은 -수량 이어야합니다." & vbCrLf & _
                                        "확인하신 후 다시 시도하여주십시오."
                            MsgBox(str메세지, MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    End If
            End Select
            '--------------------------------------------------
            거래처자료 = New cls거래처마스터("")
            ' An unknown customer code ends the routine silently.
            If 거래처자료.get레코드(m_전표.거래처코드) = False Then
                Exit Sub
            End If
            '--------------------------------------------------
            dbl외상잔액 = 거래처자료.외상잔액.get현잔액(m_전표.거래처코드)

            거래명세서 = New cls거래명세서
            With 거래명세서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처자료.사업자번호
                .상호 = Trim(거래처자료.상호)
                .거래처명 = Trim(m_전표.거래처명)
                ' The customer name on the voucher is preferred, with the master's trade name used
                ' when the voucher's name is blank. The address falls back to the business-site
                ' address the same way.
                If .거래처명 = "" And .상호 <> "" Then
                    .거래처명 = .상호
                End If
                .대표자 = 거래처자료.대표자명
                .전화 = 거래처자료.전화
                .긴급전화 = 거래처자료.긴급전화
                .팩스 = 거래처자료.팩스
                .주소 = Trim(거래처자료.주소)
                If .주소 = "" And Trim(거래처자료.사업장주소) <> "" Then
                    .주소 = Trim(거래처자료.사업장주소)
                End If
                .합계금액 = m_전표.합계금액

                .b부가세포함 = False
                If m_전표.부가세 <> 0 Then .b부가세포함 = True
                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액
                .수리비 = 0
                ' Only for AS출고 is the repair charge taken from the voucher's 카드수수료 field.
                ' Otherwise it stays 0.
                If m_전표.전표종류 = cls전표종류.AS출고 Then
                    .수리비 = m_전표.카드수수료
                End If
                .운반비 = m_전표.운반비
                ' Freight is added to the printed total. For example, a total of 110000 with
                ' freight 5000 prints 115000.
                If .운반비 <> 0 Then .합계금액 += .운반비

                ''--거래처잔액포함으로 변경
                .외상잔액 = 거래처자료.외상잔액.외상매출차변 - 거래처자료.외상잔액.외상매출대변 - _
                            (거래처자료.외상잔액.외상매입대변 - 거래처자료.외상잔액.외상매입차변)

                ' The upper bound of the '/'-split is passed as the segment index. For a remark
                ' "a/b/c" that index is 2.
                s = m_전표.비고.Split(CChar("/"))
                .주문번호 = getsplitvalue(m_전표.비고, "/", UBound(s))
                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호
                .전표종류 = m_전표.전표종류

                .b카드매출 = False
                If m_전표.카드금액 <> 0 Then .b카드매출 = True
                .카드명 = m_전표.카드명
                .b계좌입금 = False
                If m_전표.은행금액 <> 0 Then .b계좌입금 = True
                .은행명 = m_전표.은행명
                .계좌번호 = m_전표.계좌번호
                .어음번호 = m_전표.어음번호
                .상단_주석 = g_작업환경.거래명세서_상단_주석
                .담당자_전자우편 = g_작업환경.고객담당자_전자우편
                .하단_주석1 = g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = g_작업환경.거래명세서_하단_주석2
                .내부전달사항 = m_전표.내부전달사항
            End With

            ' Any statement form from an earlier call is disposed before it is replaced, and
            ' errors from that disposal are ignored.
            Try
                If Not _transactionStatementDialog Is Nothing Then
                    _transactionStatementDialog.Dispose()
                End If
            Catch ex As Exception

            End Try

            ' The form is kept in a field so that the next call can dispose it.
            _transactionStatementDialog = New TradeStatementForm

            With _transactionStatementDialog
                .set거래명세서(거래명세서)

                .initMe()
                If .m_b오류발생 Then

                End If
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    '======================================================================================
    Private Sub process계산서()
        ' Builds a tax invoice for a saved sales voucher and shows it modally in a TaxInvoiceForm.
        Dim dlg거래처마스터 As TaxInvoiceForm

        Dim 거래처자료 As cls거래처마스터
        Dim 세금계산서 As cls세금계산서
        '------------------------------------------------------------------
        If ToolbarsManager.Tools("계산서").SharedProps.Enabled = False Then Exit Sub
        Call getDialogItems()
        If m_전표.전표번호 = 0 Then
            MsgBox("세금계산서 발행은 등록된 전표만 가능합니다.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        '-----------------------------------------
        Try
            '--------------------------------------------------
            Select Case m_전표.전표종류
                ' Only 매출 and AS선출고 vouchers go through. Every other kind is refused with a
                ' message.
                Case cls전표종류.매출, cls전표종류.AS선출고
                Case Else
                    MsgBox("매출 자료만 세금계산서 발행이 가능합니다.", MsgBoxStyle.Information)
                    Exit Sub
            End Select
            '--------------------------------------------------
            거래처자료 = New cls거래처마스터("")
            If 거래처자료.get레코드(m_전표.거래처코드) = False Then Exit Sub
            '--------------------------------------------------
            세금계산서 = New cls세금계산서
            세금계산서.init전표관련()
            With 세금계산서
                .주문번호 = ""
                .거래일자 = m_전표.거래일자.ToShortDateString
                .전표번호 = m_전표.전표번호
                .이전거래일자 = m_전표.이전거래일자.ToShortDateString
                .이전전표번호 = m_전표.이전전표번호
                .b세액포함 = False
                If m_전표.부가세 <> 0 Then .b세액포함 = True

                '----------------------------------------
                Dim dbl합계 As Double = 0
                ' With a rate setting of 10, the tax rate is 0.1 and the tax-inclusive multiplier
                ' is 1.1.
                Dim dbl부가세율 As Double = Common.g_작업환경.d부가세율 / 100
                Dim dbl부가포함배율 As Double = (Common.g_작업환경.d부가세율 + 100) / 100
                Dim i As Integer
                Dim res As Integer = 0
                '------------------------------------------
                For i = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                    '--------------------------------------
                    '-- 계산서 항목 4건까지 출력
                    If spread매입매출장.ActiveSheet.RowCount > 4 And res >= 3 Then Exit For
                    '-- 합계행 출력
                    .세액_계산서용(res) = checknull(spread매입매출장.ActiveSheet.GetValue(i, 14), "D")
                    .적요_계산서용(res) = Trim(spread매입매출장.ActiveSheet.Cells(i, 5).Text)
                    .규격_계산서용(res) = Trim(spread매입매출장.ActiveSheet.Cells(i, 6).Text)
                    .수량_계산서용(res) = checknull(spread매입매출장.ActiveSheet.GetValue(i, 10), "D")
                    .단가_계산서용(res) = checknull(spread매입매출장.ActiveSheet.GetValue(i, 11), "D")
                    .공급가액_계산서용(res) = checknull(spread매입매출장.ActiveSheet.GetValue(i, 13), "D")
                    ' A tax-inclusive unit price on a taxed line is converted to net. For example,
                    ' 11000 / 1.1 becomes 10000.
                    If Common.g_작업환경.b부가세포함단가 = True And .세액_계산서용(res) <> 0 Then
                        .단가_계산서용(res) = cls작업환경.round_internal(.단가_계산서용(res) / dbl부가포함배율)
                    End If
                    res = res + 1
                Next
                ' The summary slot sums column 13 from row res to the end. With 7 rows, rows 3 to
                ' 6 are summed and the text reads "<row 3 item> 외 3개 품목". Quantity is 1, the unit
                ' price equals the sum, and the tax is the rounded sum × rate; for example, 40000
                ' gives 4000.
                If spread매입매출장.ActiveSheet.RowCount > 4 Then
                    Dim 적요 As String
                    For i = res To spread매입매출장.ActiveSheet.RowCount - 1
                        dbl합계 = dbl합계 + checknull(spread매입매출장.ActiveSheet.GetValue(i, 13), "D")
                    Next
                    적요 = Trim(spread매입매출장.ActiveSheet.Cells(res, 5).Text)
                    적요 = 적요 & " 외 " & spread매입매출장.ActiveSheet.RowCount - res - 1 & "개 품목"
                    .적요_계산서용(res) = 적요
                    .규격_계산서용(res) = ""
                    .수량_계산서용(res) = 1
                    .단가_계산서용(res) = dbl합계
                    .공급가액_계산서용(res) = dbl합계
                    .세액_계산서용(res) = cls작업환경.round_internal((dbl합계 * dbl부가세율))
                End If
                '----------------------------------------

                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처자료.사업자번호
                .상호 = 거래처자료.상호
                .대표자성명 = 거래처자료.대표자명
                .사업장주소 = 거래처자료.사업장주소
                .업태 = 거래처자료.업태
                .종목 = 거래처자료.업종

                ' The month and day are zero-padded to four characters, so the 5th of March gives
                ' "0305".
                .월일(0) = Format(m_전표.거래일자.Month, "00") + Format(m_전표.거래일자.Day, "00")
                .상품명(0) = g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                ' A single default line of one unit carries the voucher's whole supply amount and
                ' VAT.
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세
                .상품비고(0) = ""

                ' This date takes the last two digits of the four-digit year, followed by month
                ' and day, for six characters in all.
                .년월일 = Mid(Format(m_전표.거래일자.Year, "0000"), 3, 2) + Format(m_전표.거래일자.Month, "00") + Format(m_전표.거래일자.Day, "00")
                .합계공급가액 = m_전표.공급가액
                .합계세액 = m_전표.부가세
                .비고 = ""
                .합계금액 = m_전표.합계금액
                .현금 = m_전표.현금금액
                .어음 = m_전표.어음금액
                .수표 = 0
                .외상미수금 = m_전표.외상금액
                .b영수 = False
                .b청구 = False
                ' Any credit left on the voucher marks the invoice 청구. Otherwise it is marked 영수.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If

            End With

            Try
                If Not dlg거래처마스터 Is Nothing Then
                    dlg거래처마스터.Dispose()
                End If
            Catch ex As Exception

            End Try
            '-- 화면출력
            dlg거래처마스터 = New TaxInvoiceForm
            With dlg거래처마스터
                .set세금계산서(세금계산서)
                .ShowDialog()
                If .m_b오류발생 Then Exit Sub
            End With

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
    '======================================================================================
    ''' <summary>
    ''' Alt+1 / llb거래처: the customer's recent dealings, in 5610 for this customer over the last month.
    ''' </summary>
    Private Sub process거래처최근거래내역조회()
        Try
            ' Nothing opens without a customer on the voucher.
            If m_전표.거래처코드 = "" Then Exit Sub
            Dialog.EnsureDialog5610()
            With Dialog.Dialog5610
                .m_strCallerID = cls공통.getScrId(ScreenId)
                ' The window is one month back from the current time, not from the voucher's date.
                .m_dt시작일자 = Date.Now.AddMonths(-1)
                .m_dt종료일자 = Date.Now
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .Show()
                ' The form is focused only if it did not flag an error while showing.
                If Not .m_b오류발생 Then .Focus()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Alt+2 / llb외상잔액: opens 5310 거래처원장 for this voucher's customer, as 2100 does.
    ''' </summary>
    Private Sub process거래처거래처원장조회()
        ' A new ledger form is created on each call and shown modelessly, so several can be open
        ' at once.
        Dim dlg5310 As CustomerLedgerForm
        Try
            If m_전표.거래처코드 = "" Then Exit Sub
            dlg5310 = New CustomerLedgerForm(True)
            With dlg5310
                .m_strCallerID = cls공통.getScrId(ScreenId)
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = ""
                .Show()
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Registers the purchase tax invoice received for the saved 매입 voucher in 계산서발행대장 (kind 5),
    ''' so that 5210 lists it and 2100 shows the voucher as registered.
    ''' </summary>
    Private Sub process매입계산서()
        Dim 거래처자료 As New cls거래처마스터("")
        Dim 발행대장 As New cls계산서발행대장
        Try
            ' Nothing is written if the customer code is not found in the master.
            If 거래처자료.get레코드(m_전표.거래처코드) = False Then Exit Sub
            With 발행대장
                ' The record is reset first, so fields not set below keep init레코드's values and not
                ' those of an earlier use.
                .init레코드()
                .등록일자 = m_전표.거래일자
                .계산서종류 = cls계산서종류.매입세금계산서
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = 거래처자료.사업자번호
                .상호 = 거래처자료.상호
                .대표자성명 = 거래처자료.대표자명
                .사업장주소 = 거래처자료.사업장주소
                .업태 = 거래처자료.업태
                .종목 = 거래처자료.업종
                .합계공급가액 = m_전표.공급가액
                .합계세액 = m_전표.부가세
                .합계금액 = m_전표.합계금액
                .현금 = m_전표.현금금액
                .어음 = m_전표.어음금액
                .외상미수금 = m_전표.외상금액
                ' Receipt when nothing is left on credit, as the sales invoice marks 영수/청구.
                .영수여부 = IIf(.외상미수금 = 0, "Y", "N")
                .거래일자 = m_전표.거래일자
                .전표번호 = m_전표.전표번호
                ' Each call adds a new register row. Nothing here checks for an existing entry for
                ' the same voucher.
                .write레코드(ScreenId, cls기록종류.추가)
            End With
        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the voucher's invoice entries (and their item lines). Callers run it inside their own
    ''' transaction (b트랜잭션 False), so an error is left to them to roll back.
    ''' </summary>
    Private Sub process매출계산서발행대장삭제(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, ByVal b트랜잭션 As Boolean)
        ' Entries are deleted through a fresh register object, matched by voucher date and number.
        Call New cls계산서발행대장().delete레코드BY전표번호(dt거래일자, n전표번호)
    End Sub

    Private Sub process매입계산서발행대장삭제(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer, ByVal b트랜잭션 As Boolean)
        ' Purchase entries are deleted by the same date-and-number call as sales entries.
        Call process매출계산서발행대장삭제(dt거래일자, n전표번호, b트랜잭션)
    End Sub
    '======================================================================================
End Class
