' Handles the toolbar actions of the sales slip list screen: printing a trade statement or a tax
' invoice for the selected slip row, running the day close, exporting the slip grid to an Excel
' file, opening related ledger and report forms, and closing. Both print routines follow one path:
' check that the toolbar tool is enabled and the grid has rows, load the active row into m_전표
' through getValuespread전표리스트, read the customer master record, fill a document object and hand it
' to a new print form. The print-status cell of the active row (column 0 or 1) is then rewritten
' from m_전표. m_전표 is shared state that each action overwrites, and errors are reported through
' Common.disErrMsg under SCR_ID.
Imports FarPoint.Win.Spread.Model

Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    Public m_strCallerID As String = ""     ' 이 화면을 호출한 화면ID
    Public m_b오류발생 As Boolean = False       ' 초기화 과정에서 오류 발생시 True로 설정함.

    ' <spread전표리스트> 시트의 칼럼 필드명 (인덱스는 0부터 시작함)
    '
    '  0 명세서출력여부   1 계산서출력여부   2 등록일자     3 등록자
    '  4 최종수정일자     5 최종수정자       6 거래일자     7 거래처코드
    '  8 전표번호         9 전표종류        10 계정과목    11 적요
    ' 12 공급가액        13 부가세          14 합계금액    15 운반비
    ' 16 매출손익        17 외상금액        18 현금금액    19 은행금액
    ' 20 카드금액        21 어음금액        22 비고        23 폐기여부
    ' 24 ID
    Public strFieldArray() As String = New String() {"명세서출력여부", "계산서출력여부", _
        "등록일자", "등록자", "최종수정일자", "최종수정자", "거래일자", "거래처코드", "전표번호", "전표종류", _
        "계정과목", "적요", "공급가액", "부가세", "합계금액", "운반비", "매출손익", "외상금액", "현금금액", "은행금액", "카드금액", "어음금액", _
        "비고", "폐기여부", "ID"}

    ' <spread상품리스트> 시트의 칼럼 필드명 (인덱스는 0부터 시작함)
    '
    '  0 ID          1 상품분류명    2 상품제조사    3 상품모델명
    '  4 상품명      5 상품규격      6 상품단위      7 수량
    '  8 단가        9 공급가       10 부가세       11 합계금액
    ' 12 손익금액   13 비고         14 상품코드     15 이전단가
    ' 16 dummy field
    Public str상품리스트FieldArray() As String = New String() {"ID", _
        "상품분류명", "상품제조사", "상품모델명", "상품명", "상품규격", "상품단위", "수량", "단가", "공급가", _
        "부가세", "합계금액", "손익금액", "비고", "상품코드", "이전단가", ""}

    ''' <summary>
    ''' Holds whichever slip was loaded last; the print routines fill it from the active row and
    ''' process거래처원장 overwrites its customer code and name.
    ''' </summary>
    Friend m_전표 As cls전표 = New cls전표("")     ' <spread전표리스트> 리스트의 전표정보를 표시하기위해 멤버 정의함
    Private m_계정일계 As cls계정일계 = New cls계정일계("")
    Private m_검색조건 As cls전표검색조건 = New cls전표검색조건()
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    Private m_bDoEvents As Boolean = False      ' 초기화중 이벤트 발생 유무
    Private m_bFirstRun As Boolean = True       ' 화면 최초 로드후 1회 실행 flag
    Private m_bRunning As Boolean = False       ' spread 입력모드로 변경중 이벤트처리flag

    Private m_이전전표 As cls전표 = New cls전표("")

    Private m_계좌내역 As cls은행계좌내역 = New cls은행계좌내역()
    Private m_카드내역 As cls카드내역 = New cls카드내역("")

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the designer-created components before the base form is disposed.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '///////////////////////////////////////////////////////////////////////////////
    Private Sub process명세서()
        ' Returns without any message when the tool is disabled or the slip grid is empty, so
        ' callers need not check either.
        If Not ToolbarManager.Tools("명세서").SharedProps.Enabled Then
            Return
        End If

        If spread전표리스트.ActiveSheet.RowCount <= 0 Then
            Return
        End If

        Dim i_curr_row As Integer = 0
        Try
            i_curr_row = spread전표리스트.ActiveSheet.ActiveRowIndex
            ' Everything below reads the slip from m_전표, not from the grid, so this load must come
            ' first.
            getValuespread전표리스트(i_curr_row)

            ' 입금, 출금, 대체 and 재고조정 slips are refused. 매입, 데모수탁 and 판매수탁 are handled as return slips
            ' and need both the environment setting and 상품환출전표검사 to pass. Every other kind falls
            ' through and is printed.
            Select Case m_전표.전표종류

                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체, cls전표종류.재고조정
                    ' 재고조정 전표는 사실 매출전표와 종류는 같으나 계산서출력을
                    ' 위해 매출임에도 불구하고 재고조정으로 처리한 경우이므로 출력대상에서 제외한다.
                    MsgBox("거래명세서를 출력할 수 없는 전표입니다.", MsgBoxStyle.Exclamation)
                    Return

                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                    If Not Common.g_작업환경.거래명세서_b환출전표출력여부 Then
                        MsgBox("환출전표의 거래명세서는 출력하지 않음으로 설정되어 있습니다." & vbCrLf & _
                            "[환경설정]->[공용환경]의 [거래명세서_환출전표출력여부] 변수를" & vbCrLf & _
                            "확인하신 후 다시 시도하여 주십시오.", MsgBoxStyle.Exclamation)
                        Return
                    Else
                        If Not 상품환출전표검사() Then
                            MsgBox("환출전표에 대한 거래명세서를 출력하려고 합니다." & vbCrLf & "그러나 환출전표에 포함된 모든 상품수량은 -수량 이어야합니다." & vbCrLf & "확인하신 후 다시 시도하여주십시오.", MsgBoxStyle.Exclamation)
                            Return
                        End If
                    End If
            End Select

            ' 전표의 거래처 정보를 가져온다.
            Dim cls거래처_temp As cls거래처마스터
            cls거래처_temp = New cls거래처마스터("")
            ' A customer code with no master record ends the routine silently, with no message.
            If cls거래처_temp.get레코드(m_전표.거래처코드) <> True Then
                Return
            End If

            ' 거래처 잔액정보
            cls거래처_temp.외상잔액.get현잔액(m_전표.거래처코드)

            Dim cls명세서_temp As cls거래명세서
            cls명세서_temp = New cls거래명세서()
            With cls명세서_temp
                .거래처코드 = m_전표.거래처코드
                .사업자번호 = cls거래처_temp.사업자번호
                .상호 = Trim(cls거래처_temp.상호)
                .거래처명 = Trim(m_전표.거래처명)
                ' The customer's 상호 is used when the slip carries no customer name; the address
                ' falls back to the business address in the same way.
                If .거래처명 = "" And .상호 <> "" Then
                    .거래처명 = .상호
                End If
                .대표자 = cls거래처_temp.대표자명
                .전화 = cls거래처_temp.전화
                .긴급전화 = cls거래처_temp.긴급전화
                .팩스 = cls거래처_temp.팩스
                .주소 = Trim(cls거래처_temp.주소)
                If .주소 = "" And Trim(cls거래처_temp.사업장주소) <> "" Then
                    .주소 = Trim(cls거래처_temp.사업장주소)
                End If

                .합계금액 = m_전표.합계금액
                .b부가세포함 = False
                ' Any non-zero VAT marks the statement as VAT-inclusive, negative VAT on return
                ' slips included.
                If m_전표.부가세 <> 0 Then
                    .b부가세포함 = True
                End If

                .외상금액 = m_전표.외상금액
                .현금금액 = m_전표.현금금액
                .은행금액 = m_전표.은행금액
                .카드금액 = m_전표.카드금액
                .어음금액 = m_전표.어음금액
                .운반비 = m_전표.운반비
                .수리비 = 0
                ' For AS출고 slips the slip's 카드수수료 value is printed as the repair charge; all other
                ' kinds print 0.
                If m_전표.전표종류 = cls전표종류.AS출고 Then
                    .수리비 = m_전표.카드수수료
                End If
                ' Freight is added to the printed total only, e.g. 합계금액 110,000 plus 운반비 5,000
                ' prints 115,000; m_전표.합계금액 itself is unchanged.
                If .운반비 <> 0 Then
                    .합계금액 += .운반비
                End If
                ' Net balance is receivable (debit minus credit) less payable (credit minus
                ' debit), e.g. sales debit 500 and credit 200, purchase credit 100 and debit 40
                ' give 300 − 60 = 240.
                .외상잔액 = (cls거래처_temp.외상잔액.외상매출차변 - cls거래처_temp.외상잔액.외상매출대변) - (cls거래처_temp.외상잔액.외상매입대변 - cls거래처_temp.외상잔액.외상매입차변)
                ' 전표의 비고칼럼에 주문번호 정보가 있는 경우 분리해 낸다.
                Dim as_temp() As String = m_전표.비고.Split("/"c)
                ' UBound of the split gives the index of the last "/"-separated piece of 비고, e.g.
                ' "memo/A123" gives 1, and that index is passed to getsplitvalue with the same
                ' separator.
                .주문번호 = cls공통.getsplitvalue(m_전표.비고, "/", UBound(as_temp))
                .거래일자 = m_전표.거래일자.ToShortDateString()
                .전표번호 = CStr(m_전표.전표번호)
                .전표종류 = m_전표.전표종류
                .b카드매출 = False
                If m_전표.카드금액 <> 0 Then
                    .b카드매출 = True
                End If
                .카드명 = m_전표.카드명
                .b계좌입금 = False
                If m_전표.은행금액 <> 0 Then
                    .b계좌입금 = True
                End If
                .은행명 = m_전표.은행명
                .계좌번호 = m_전표.계좌번호
                .어음번호 = m_전표.어음번호
                .상단_주석 = Common.g_작업환경.거래명세서_상단_주석
                .담당자_전자우편 = Common.g_작업환경.고객담당자_전자우편
                .하단_주석1 = Common.g_작업환경.거래명세서_하단_주석1
                .하단_주석2 = Common.g_작업환경.거래명세서_하단_주석2

                .내부전달사항 = m_전표.내부전달사항

            End With

            Try
                ' dlg2105 outlives this call, so the previous instance is disposed first; any
                ' error from that disposal is ignored.
                If Not dlg2105 Is Nothing Then dlg2105.Dispose()

            Catch ex As Exception
            End Try

            dlg2105 = New TradeStatementForm()

            With dlg2105
                .set거래명세서(cls명세서_temp)
                .initMe()
                ' 전표출력여부 설정
                If Not .m_b오류발생 AndAlso m_전표.get출력여부() = True Then
                    With spread전표리스트.ActiveSheet
                        Dim s_toggle As String = "False"
                        If Trim(m_전표.명세서출력여부).ToUpper() = "Y" Then
                            s_toggle = "True"
                        End If
                        .SetFormula(.ActiveRowIndex, 0, s_toggle)
                    End With
                End If
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process계산서()
        If Not ToolbarManager.Tools("계산서").SharedProps.Enabled Then
            Return
        End If

        If spread전표리스트.ActiveSheet.RowCount <= 0 Then
            Return
        End If
        Dim dlg2106 As TaxInvoiceForm = Nothing
        Dim n_row As Integer = 0, i_curr_row As Integer = 0
        Dim n_sum_row As Integer
        Dim s_temp As String = ""
        Try
            i_curr_row = spread전표리스트.ActiveSheet.ActiveRowIndex
            getValuespread전표리스트(i_curr_row)

            ' Only 매출 slips get a tax invoice; 재고조정 and every other kind are refused with a
            ' message.
            If m_전표.전표종류 <> cls전표종류.매출 Then
                MsgBox("매출 자료만 세금계산서를 출력할 수 있습니다." & vbCrLf & "선택한 자료는 매출자료가 아닙니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Return
            End If

            ' 전표의 거래처 정보를 가져온다.
            Dim cls거래처_temp As cls거래처마스터
            cls거래처_temp = New cls거래처마스터("")
            ' As in process명세서, a missing customer record ends the routine silently.
            If cls거래처_temp.get레코드(m_전표.거래처코드) <> True Then
                Return
            End If

            Dim cls세금계산서_temp As cls세금계산서
            cls세금계산서_temp = New cls세금계산서()
            With cls세금계산서_temp
                .책번호_권 = 0
                .책번호_호 = 0
                .일련번호 = ""
                .init전표관련()
                .주문번호 = ""
                .거래일자 = m_전표.거래일자.ToShortDateString()
                .전표번호 = m_전표.전표번호
                .이전거래일자 = m_전표.이전거래일자.ToShortDateString()
                .이전전표번호 = m_전표.이전전표번호
                .b세액포함 = False
                If m_전표.부가세 <> 0 Then
                    .b세액포함 = True
                End If

                Dim d_합계공급가액 As Double = 0
                ' With a rate setting of 10, d_세율 is 0.1 and d_부가세율 is 1.1.
                Dim d_세율 As Double = Common.g_작업환경.d부가세율 / 100.0R
                Dim d_부가세율 As Double = (Common.g_작업환경.d부가세율 + 100) / 100.0R
                ' 서식에 옮겨담을 내용은 최대 4라인이며 상품리스트 시트에 행이 5라인 이상인 경우
                ' 4라인째부터 마지막 라인까지 내용을 합산하여 4라인째에 합계정보로 옮겨담는다.
                '
                Dim i As Integer = 0
                ' With more than 4 product rows the loop stops once i reaches 3, so rows 0–2 are
                ' copied and n_row is 3 on exit. With 4 or fewer rows every row is copied and
                ' n_row ends at n_rows.
                Dim n_rows As Integer = spread상품리스트.ActiveSheet.RowCount
                For n_row = 0 To n_rows - 1
                    If n_rows > 4 And i >= 3 Then
                        Exit For
                    End If

                    ' Product columns used: 10 부가세, 4 상품명, 5 상품규격, 7 수량, 8 단가, 9 공급가; empty cells
                    ' are read through checknull with the "D" type.
                    .세액_계산서용(i) = CDbl(cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(n_row, 10), "D"))
                    .적요_계산서용(i) = Trim(spread상품리스트.ActiveSheet.Cells(n_row, 4).Text)
                    .규격_계산서용(i) = Trim(spread상품리스트.ActiveSheet.Cells(n_row, 5).Text)
                    .수량_계산서용(i) = CDbl(cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(n_row, 7), "D"))
                    .단가_계산서용(i) = CDbl(cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(n_row, 8), "D"))
                    .공급가액_계산서용(i) = CDbl(cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(n_row, 9), "D"))
                    ' When unit prices include VAT and the row has VAT, the price is stripped of
                    ' it, e.g. 11,000 / 1.1 = 10,000, rounded by round_internal.
                    If Common.g_작업환경.b부가세포함단가 And .세액_계산서용(i) <> 0 Then
                        .단가_계산서용(i) = cls작업환경.round_internal(.단가_계산서용(i) / d_부가세율)
                    End If

                    i += 1

                Next
                ' The fourth line sums the supply amount of rows n_row through the last. With 6
                ' rows, rows 3–5 are summed and labelled with row 3's name plus " 외 2개 품목" (6 − 3
                ' − 1). Quantity is 1, unit price equals the sum, and VAT is the rounded sum times
                ' the rate.
                If n_rows > 4 Then
                    For n_sum_row = n_row To n_rows - 1
                        d_합계공급가액 += CDbl(cls공통.checknull(spread상품리스트.ActiveSheet.GetValue(n_sum_row, 9), "D"))
                    Next

                    s_temp = Trim(spread상품리스트.ActiveSheet.Cells(n_row, 4).Text)
                    s_temp = s_temp & " 외 " & CStr(n_rows - n_row - 1) & "개 품목"

                    .적요_계산서용(n_row) = s_temp
                    .규격_계산서용(n_row) = ""
                    .수량_계산서용(n_row) = 1
                    .단가_계산서용(n_row) = d_합계공급가액
                    .공급가액_계산서용(n_row) = d_합계공급가액
                    .세액_계산서용(n_row) = cls작업환경.round_internal(d_합계공급가액 * d_세율)
                End If

                .거래처코드 = m_전표.거래처코드
                .사업자번호 = cls거래처_temp.사업자번호
                .상호 = cls거래처_temp.상호
                .대표자성명 = cls거래처_temp.대표자명
                .사업장주소 = cls거래처_temp.사업장주소
                .업태 = cls거래처_temp.업태
                .종목 = cls거래처_temp.업종

                ' Month and day are zero-padded, so month 3 day 5 gives "0305".
                .월일(0) = Format(m_전표.거래일자.Month, "00") & Format(m_전표.거래일자.Day, "00")
                ' The first item line carries one summary entry with the configured default item
                ' name, quantity 1, and the slip's whole supply amount and VAT.
                .상품명(0) = Common.g_작업환경.세금계산서_기본품목명
                .상품규격(0) = ""
                .상품코드(0) = ""
                .수량(0) = 1
                .단가(0) = m_전표.공급가액
                .공급가액(0) = .수량(0) * .단가(0)
                .세액(0) = m_전표.부가세
                .상품비고(0) = ""

                ' The year is formatted to four digits and Mid keeps characters 3–4, giving a
                ' two-digit year ahead of month and day.
                .년월일 = Mid(Format(m_전표.거래일자.Year, "0000"), 3, 2) & Format(m_전표.거래일자.Month, "00") & Format(m_전표.거래일자.Day, "00")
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

                ' Exactly one of 청구 and 영수 is set: 청구 when any amount is left on credit, 영수
                ' otherwise.
                If .외상미수금 <> 0 Then
                    .b청구 = True
                Else
                    .b영수 = True
                End If

            End With

            Try
                If Not dlg2106 Is Nothing Then dlg2106.Dispose()

            Catch ex As Exception
            End Try

            dlg2106 = New TaxInvoiceForm()

            With dlg2106
                .set세금계산서(cls세금계산서_temp)

                ' ShowDialog blocks until the form closes, so the print status below is read only
                ' after the user has finished.
                .ShowDialog()
                ' 전표출력여부 설정
                If Not .m_b오류발생 AndAlso m_전표.get출력여부() = True Then
                    With spread전표리스트.ActiveSheet
                        Dim s_toggle As String = "False"
                        If Trim(m_전표.계산서출력여부).ToUpper() = "Y" Then
                            s_toggle = "True"
                        End If
                        ' Column 1 is 계산서출력여부, following the same "Y" to "True" rule as the
                        ' statement.
                        .SetFormula(.ActiveRowIndex, 1, s_toggle)
                    End With
                End If

            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process전표일보()
        Dim bFlag As Boolean = False

        Try
            ' Dialog.Dialog2310 is one shared instance; it is shown when hidden and brought to
            ' focus, and nothing happens if EnsureDialog2310 does not return True.
            bFlag = Dialog.EnsureDialog2310()
            If bFlag <> True Then
                Return
            End If

            If Dialog.Dialog2310.Visible <> True Then
                Dialog.Dialog2310.Show()
            End If
            Dialog.Dialog2310.Focus()
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process일마감()
        Dim bFlag As Boolean = False

        Try
            If Not ToolbarManager.Tools("일마감").SharedProps.Enabled Then
                ' Exit Try jumps past the handler, so the cursor reset after End Try still runs.
                Exit Try
            End If
            Me.Cursor = Cursors.WaitCursor

            ' The close runs over a single day, with dt거래일자 as both start and end, and reports
            ' progress on BottomStatusBar.
            bFlag = m_계정일계.일마감_종합(SCR_ID, dt거래일자.Value, dt거래일자.Value, False, BottomStatusBar) ' 종합정보 갱신하는 경우

        Catch ex As Exception
            ' The cursor is reset before the error box appears; the reset after End Try covers
            ' every other path.
            Me.Cursor = Cursors.Default
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        Me.Cursor = Cursors.Default

    End Sub


    Private Sub process엑셀파일로저장()

        Try
            If Not ToolbarManager.Tools("엑셀파일로저장").SharedProps.Enabled Then
                Return
            End If
            ' An empty 인증키 and a key that fails valid인증키 get different messages; both stop the
            ' export before the cursor changes.
            If Common.g_작업환경.환경설정.valid인증키(Common.g_작업환경) = False Then
                If Common.g_작업환경.인증키 = "" Then
                    MsgBox("사용자 인증을 받지 않아 이 기능을 사용할 수 없습니다." & vbCrLf & "사용자등록을 하고 인증키를 부여받아야 이 기능을 사용할 수 있습니다.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Else
                    MsgBox("잘못된 인증키입니다." & vbCrLf & "사업자번호 및 상호가 변경된 경우 인증키를 다시 부여 받으십시오.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                End If
                Return
            End If
            Me.Cursor = Cursors.WaitCursor
            ' 파일명 설정
            Dim s_파일명 As String = cls작업환경.출력문서폴더 & "\2100-전표리스트_" & dt시작일자.Value.ToString("yyyy-MM-dd") & "_" & _
                dt종료일자.Value.ToString("yyyy-MM-dd") & "_" & DateTime.Now.ToString("yyyy-MM-dd") & ".xls"

            ' The file goes to the output folder and is named with the search start date, end date
            ' and today's date; only custom column headers are written.
            spread전표리스트.SaveExcel(s_파일명, IncludeHeaders.ColumnHeadersCustomOnly)

        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' Reached on success and after an error, so the wait cursor never stays on.
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub process거래처원장()
        Dim dlg5310 As CustomerLedgerForm
        Dim s_temp As String = ""

        Try

            With spread전표리스트.ActiveSheet
                If .RowCount <= 0 Then
                    Return
                End If
                ' Column 7 holds the customer name and code in one text; piece 1 is stored as
                ' 거래처코드 and piece 0 as 거래처명, overwriting those fields of m_전표.
                s_temp = cls공통.checknull(.Cells(.ActiveRowIndex, 7).Text, "S")
                m_전표.거래처코드 = cls공통.getsplitvalue(s_temp, 1)
                m_전표.거래처명 = cls공통.getsplitvalue(s_temp, 0)
            End With

            ' Each call opens a new modeless ledger form for that customer, tagged with this
            ' screen's ID from getScrId.
            dlg5310 = New CustomerLedgerForm(True)
            With dlg5310
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_str거래처코드 = m_전표.거래처코드
                .m_str거래처명 = m_전표.거래처명
                .m_str거래처상호 = ""

                .Show()
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process현금출납장()
        Dim dlg3010 As CashBookForm

        Try
            ' Like the balance and journal forms below, a new modeless instance opens on every
            ' call, tagged with this screen's ID.
            dlg3010 = New CashBookForm(True)
            With dlg3010
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process은행계좌잔액()
        Dim dlg3020 As BankBalanceForm

        Try
            dlg3020 = New BankBalanceForm()
            With dlg3020
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub


    Private Sub process신용카드잔액()
        Dim dlg3030 As CardBalanceForm

        Try
            dlg3030 = New CardBalanceForm()
            With dlg3030
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .Show()
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process분개장()
        Dim dlg3240 As Dialog3240Form

        Try
            dlg3240 = New Dialog3240Form()
            With dlg3240
                .m_strCallerID = cls공통.getScrId(SCR_ID)
                .m_b초기검색실행 = True
                .Show()
            End With
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub process일결산보고서()
        Try
            Dim dlg2510 As SettlementReportForm = New SettlementReportForm()
            dlg2510.m_strCallerID = cls공통.getScrId(SCR_ID)
            ' 2501화면과 구분지어 주어야 하므로 스크린ID 변경
            dlg2510.SCR_ID = "2510-일결산보고서"
            ' Runs in daily mode for the global working date, not the date chosen on this screen.
            dlg2510.m_str작업종류 = "일"
            dlg2510.m_dt기준일 = Common.g_작업환경.작업일자
            dlg2510.Show()
        Catch ex As Exception
            Common.disErrMsg(SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through the normal form close path, so Dispose runs for this form's components.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()
    End Sub

End Class
