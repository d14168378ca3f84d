' Saves the voucher being edited on this form and handles the bank and card amount buttons. The
' save entry points validate the dialog fields and the customer's credit limit, then call
' process전표추가 to insert a new voucher or process전표갱신 to replace an existing one. Both run every
' voucher, item, ledger and customer write inside one DbManager transaction and roll it back when
' a step returns False or throws. m_전표 holds the voucher built from the dialog, while m_이전전표 holds
' the previously saved or loaded version, which the update path reads and deletes before writing
' m_전표 again.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Microsoft.Office.Interop

Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region

    ''' <summary>
    ''' Inserts m_전표 as a new voucher and returns True only when the transaction commits. On success
    ''' it records the saved number, optionally prints, appends the row to the voucher list and
    ''' resets the dialog for the next entry. On failure the transaction is rolled back and the
    ''' dialog keeps its contents.
    ''' </summary>
    Private Function process전표추가(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim b_tran As Boolean
        Dim sMsg As String
        Dim sMsg1 As String
        Dim o자동분개 As cls자동분개

        ' The result starts False, so every GoTo error_exit before the commit leaves it False, and
        ' the code after the label uses that to decide on rollback.
        process전표추가 = False
        b_tran = False
        o자동분개 = New cls자동분개

        ' Saving counts as user activity, so the idle-screen timer is restarted.
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

        Try


            '*** 전표 검사 ******************************************************************************************
            Select Case m_전표.전표종류
                ' Only these voucher kinds have their amounts checked; other kinds skip straight
                ' to logging.
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고
                    Call do금액검사()
            End Select
            '*** 로그기록 ******************************************************************************************
            If Common.g_작업환경.b로그기록여부_전표작업 Then
                ' sMsg1 and sMsg are set only when logging is on, and they are reused by the final
                ' log write after error_exit.
                sMsg1 = "자료추가"
                sMsg = "전표추가작업[" & _
                        m_전표.전표종류명 & ", " & _
                        m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & _
                        m_전표.거래처명 & "(" & m_전표.거래처코드 & ")] 시작"
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, sMsg, sMsg1, "1", 0)
            End If
            '*** START *******************************************************************************************
            m_bDoEvents = False
            ' From here every write joins one transaction, and b_tran marks it as open. Any failed
            ' step jumps to error_exit, which rolls it back, so a partially written voucher is
            ' never committed.
            Call DbManager.beginTrans()
            b_tran = True

            '*** 전표 기록 ******************************************************************************************
            If Not m_전표.write전표레코드(ScreenId, m_전표, DbManager.cls기록종류.추가) Then GoTo error_exit
            '*** 로그기록 ******************************************************************************************
            If Common.g_작업환경.b로그기록여부_전표작업 Then
                ' Replaces the start message with one lacking the start marker, so the final log
                ' reads this text plus the completed or failed marker. If a failure happens before
                ' this line, the final log appends the failed marker to the start message instead.
                sMsg = "전표추가작업[" & _
                        m_전표.전표종류명 & ", " & _
                        m_전표.거래일자.ToShortDateString & ", " & m_전표.전표번호 & ", " & _
                        m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If
            '*** 상품 기록 ******************************************************************************************
            If Not o자동분개.상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, False) Then GoTo error_exit
            '*** 장부 기록 ******************************************************************************************
            If Not o자동분개.전표관련자료기록(ScreenId, m_전표, True) Then GoTo error_exit
            '*** 거래처 기록 ****************************************************************************************
            If Not o자동분개.거래처관련자료기록(ScreenId, m_전표) Then GoTo error_exit
            '*** 입출내역 삭제 ******************************************************************************************
            If Not Common.g_작업환경.b단일계좌사용 Then
                ' When several accounts or cards are in use, the temporary detail rows entered
                ' through the bank and card sub-forms under this date and number are removed
                ' before commit.
                Call cls은행계좌내역.delete계좌내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If
            If Not Common.g_작업환경.b단일카드사용 Then
                Call cls카드내역.delete카드내역임시레코드(m_전표.거래일자, m_전표.전표번호)
            End If

            '*** COMMIT *******************************************************************************************
            If Not DbManager.commitTrans() Then GoTo error_exit
            ' Clearing b_tran after a successful commit keeps the code after error_exit from
            ' rolling back work that is already saved.
            b_tran = False
            process전표추가 = True

            '*** POST PROCESSING   ********************************************************************************
            m_b품목수정됨 = False
            ' The form remembers the saved number and marks itself modified and finished, so the
            ' caller knows data changed when the form closes.
            m_전표번호 = m_전표.전표번호
            m_bModified = True
            m_bFinished = True
            If b명세서출력 Then
                ' The number is copied into the dialog first so that the statement printing in
                ' process명세서 sees the saved voucher.
                Me.ed전표번호.Text = m_전표.전표번호
                Call process명세서()
            End If
            ' Purchase tax invoice handling runs only for purchases whose tax-invoice-received box
            ' is checked, and it runs outside the committed transaction.
            If m_전표.전표종류 = cls전표종류.매입 And Me.chk매입세금계산서수령여부.Checked Then Call process매입계산서()
            appendRowSpread전표리스트(m_전표)



            '*** 다이어로그 항목 clear & New 준비 *****************************************************************
            Call resetDialogItems()
            ' The dialog is cleared and given a new voucher number, then m_전표 is copied into
            ' m_이전전표 so the just-saved voucher becomes the reference for the next entry.
            Call assign신규전표번호()
            m_전표.copyTo(m_이전전표)
            Me.cb거래처코드.Focus()
            ' If the customer combo is disabled for this voucher kind, the kind-specific settings
            ' are reapplied with False.
            If Not Me.cb거래처코드.Enabled Then
                Call 전표종류별_환경설정(False)
            End If

        Catch exception As Exception
            ' An exception rolls back an open transaction and clears b_tran, so the check after
            ' error_exit does not roll back a second time.
            If b_tran Then Call DbManager.rollbackTrans()
            b_tran = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exception, 0)

        End Try
' Reached after success, after a GoTo from a failed step, and after an exception; a rollback
' happens here only for a failed step that left the transaction open.
error_exit:
        If b_tran And Not process전표추가 Then
            Call DbManager.rollbackTrans()
        End If

        '*** 로그기록 ******************************************************************************************
        If Common.g_작업환경.b로그기록여부_전표작업 Then
            If process전표추가 Then
                sMsg = sMsg & " 완료."
            Else
                sMsg = sMsg & " 실패."
            End If
            Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, sMsg, sMsg1, "1", 0)
        End If
        ' UI event processing is restored on every exit path.
        m_bDoEvents = True
    End Function


    ''' <summary>
    ''' Replaces the saved voucher m_이전전표 with the edited m_전표 in one transaction. It keeps the old
    ''' inventory valuation amounts, removes the old invoice register entries and ledger data, and
    ''' writes the new voucher. It then merges the old valuation into the new amounts before the
    ''' ledger is written. Returns True only when the commit succeeds.
    ''' </summary>
    Private Function process전표갱신(Optional ByVal b명세서출력 As Boolean = False) As Boolean
        Dim b_tran As Boolean
        Dim sMsg As String
        Dim sMsg1 As String
        Dim o자동분개 As cls자동분개
        Dim n조회금액1 As Double, n조회금액2 As Double

        process전표갱신 = False
        b_tran = False
        o자동분개 = New cls자동분개
        Common.g_작업환경.화면보호기_시작시간 = System.DateTime.Now

        Dim n_재고자산평가이익 As Double, n_재고자산평가손실 As Double
        Dim 조정금액 As Double
        Dim bIssue계산서이미발행 As Boolean

        ' Set only when an issued sales tax invoice exists and the user answers Yes; this flag
        ' alone decides whether the sales invoice register entry is deleted below.
        bIssue계산서이미발행 = False
        Try
            '*** 전표 검사 ******************************************************************************************
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고
                    Call do금액검사()
            End Select

            '*** 계산서 발행여부 확인 ****************************************
            If m_이전전표.전표종류 = cls전표종류.매출 And m_이전전표.계산서출력여부 = "Y" Then
                If MsgBox("이미 세금계산서가 발행된 전표입니다." & vbNewLine & _
                            "전표를 수정한 후 계산서를 재 발행할 예정인가요?" & vbNewLine & vbNewLine & _
                            "예를 선택하면 기 발행된 계산서 내역을 삭제합니다.", _
                            MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes Then
                    bIssue계산서이미발행 = True
                End If
            End If

            '*** 로그기록 ******************************************************************************************
            If Common.g_작업환경.b로그기록여부_전표작업 Then
                sMsg1 = "자료갱신"
                sMsg = "전표갱신작업[" & _
                        m_이전전표.전표종류명 & ", " & _
                        m_이전전표.거래일자.ToShortDateString & ", " & m_이전전표.전표번호 & ", " & _
                        m_이전전표.거래처명 & "(" & m_이전전표.거래처코드 & ")] 시작"
                Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, sMsg, sMsg1, "1", 0)
            End If
            '*** START *******************************************************************************************
            m_bDoEvents = False
            ' The transaction opens before the old valuation amounts are read, so the reads, the
            ' deletes and the new writes all share it.
            Call DbManager.beginTrans()
            b_tran = True

            '*** 재고자산평가이익·손실액 기록 *********************************************************************
            n_재고자산평가이익 = 0
            ' For a purchase or stock adjustment, the valuation gain and loss booked to the ledger
            ' under the old date and number are read here, before delete전표2 or delete전표3 runs
            ' further down. Other voucher kinds keep both values at 0.
            n_재고자산평가손실 = 0
            Select Case m_이전전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    If Not m_계정원장.get계정금액(m_이전전표.거래일자, m_이전전표.전표번호, "재평익", n조회금액1, n조회금액2, n_재고자산평가이익) Then GoTo error_exit
                    If Not m_계정원장.get계정금액(m_이전전표.거래일자, m_이전전표.전표번호, "재평실", n조회금액1, n조회금액2, n_재고자산평가손실) Then GoTo error_exit
            End Select
            m_전표.이전_재고자산평가이익 = n_재고자산평가이익
            m_전표.이전_재고자산평가손실 = n_재고자산평가손실
            Select Case m_이전전표.전표종류
                Case cls전표종류.재고조정
                    ' For a stock adjustment, the old voucher's own supply amount is taken out of
                    ' the kept valuation. With 공급가액 = 5000 the kept gain drops by 5000; with 공급가액
                    ' = -3000 the kept loss drops by 3000.
                    If m_이전전표.공급가액 > 0 Then
                        m_전표.이전_재고자산평가이익 = m_전표.이전_재고자산평가이익 - m_이전전표.공급가액
                    Else
                        m_전표.이전_재고자산평가손실 = m_전표.이전_재고자산평가손실 - m_이전전표.공급가액 * -1
                    End If
            End Select

            '*** 회계장부 기록 ************************************************************************************
            '       - 계산서관련 대장으로부터 삭제
            If m_이전전표.전표종류 = cls전표종류.매입 Then
                ' Purchase invoice register entries are always removed for the old purchase
                ' voucher. Sales entries are removed only when the user agreed to reissue.
                Call process매입계산서발행대장삭제(m_이전전표.거래일자, m_이전전표.전표번호, False)
            End If
            If m_이전전표.전표종류 = cls전표종류.매출 Then
                If bIssue계산서이미발행 Then
                    Call process매출계산서발행대장삭제(m_이전전표.거래일자, m_이전전표.전표번호, False)
                End If
            End If
            '       - 장부 지우기
            If m_b전표번호고정 Then
                ' With a fixed voucher number the old voucher is removed through delete전표3,
                ' otherwise through delete전표2. A failure throws, and the Catch block rolls back.
                If Not m_이전전표.delete전표3 Then
                    process전표갱신 = False
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            Else
                If Not m_이전전표.delete전표2(ScreenId, False) Then
                    process전표갱신 = False
                    Throw New Exception("수정된 전표를 저장할 수 없습니다. 수정전전표 보관 오류")
                End If
            End If
            '       - 전표번호 보정
            With m_전표
                ' The number is reset to 0 only when both single-account and single-card use are
                ' on, and the number is not fixed or the date changed. In every other case the old
                ' number is kept.
                If (Common.g_작업환경.b단일계좌사용 And Common.g_작업환경.b단일카드사용) AndAlso _
                              (Not m_b전표번호고정 Or Not (m_전표.거래일자 = m_이전전표.거래일자)) Then
                    .전표번호 = 0
                End If
                ' The old date, number and kind, plus the modifier and time, are stored on the new
                ' voucher before it is written.
                .이전거래일자 = m_이전전표.거래일자
                .이전전표번호 = m_이전전표.전표번호
                .이전전표종류 = m_이전전표.전표종류
                .최종수정일자 = Date.Now
                .최종수정자 = Common.g_작업환경.작업자아이디
            End With
            '       - 전표 기록
            If Not m_전표.write전표레코드(ScreenId, m_전표, DbManager.cls기록종류.추가) Then GoTo error_exit

            '*** 상품 기록 ******************************************************************************************
            If Not o자동분개.상품관련자료기록(ScreenId, m_전표, spread매입매출장, 4, 8, 10, 11, 13, 14, 15, 16, 9, 17, 18, 19, True) Then GoTo error_exit

            '*** 재고자산평가이익·손실 적용 : 매입, 재고조정의 경우 *********************************
            Select Case m_전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    ' Old and new valuation amounts are summed and netted into a single side. For
                    ' example, gain 100 plus old 50 gives 150, and loss 20 plus old 200 gives 220;
                    ' the net is -70, so the loss becomes 70 and the gain becomes 0.
                    If (m_전표.이전_재고자산평가이익 <> 0 Or m_전표.이전_재고자산평가손실 <> 0) Then
                        m_전표.재고자산평가이익 = m_전표.재고자산평가이익 + m_전표.이전_재고자산평가이익
                        m_전표.재고자산평가손실 = m_전표.재고자산평가손실 + m_전표.이전_재고자산평가손실
                        조정금액 = m_전표.재고자산평가이익 - m_전표.재고자산평가손실
                        m_전표.재고자산평가이익 = 0
                        m_전표.재고자산평가손실 = 0
                        If 조정금액 > 0 Then
                            m_전표.재고자산평가이익 = 조정금액
                        Else
                            m_전표.재고자산평가손실 = 조정금액 * -1
                        End If
                    End If
            End Select

            '*** 장부 기록 ******************************************************************************************
            If Not o자동분개.전표관련자료기록(ScreenId, m_전표, True) Then GoTo error_exit
            '*** 거래처 기록 ****************************************************************************************
            If Not o자동분개.거래처관련자료기록(ScreenId, m_전표) Then GoTo error_exit
            '*** 로그기록 ******************************************************************************************
            If Common.g_작업환경.b로그기록여부_전표작업 Then
                sMsg = "전표갱신작업[" & _
                        m_전표.전표종류명 & ", " & _
                        m_전표.거래일자.ToShortDateString & ", " & m_이전전표.전표번호 & " to " & m_전표.전표번호 & ", " & _
                        m_전표.거래처명 & "(" & m_전표.거래처코드 & ")]"
            End If
            '*** COMMIT *******************************************************************************************
            process전표갱신 = DbManager.commitTrans
            ' A failed commit jumps to error_exit with b_tran still True, so the transaction is
            ' rolled back there.
            If Not process전표갱신 Then GoTo error_exit
            b_tran = False
            ' After the commit, the list row is updated in place and the dialog is refilled from
            ' the saved voucher, instead of being cleared as in the add path.
            m_b전표저장됨 = True
            m_b품목수정됨 = False
            '*** POST PROCESSING   ********************************************************************************
            If b명세서출력 Then
                Me.ed전표번호.Text = m_전표.전표번호
                Call process명세서()
            End If
            If m_전표.전표종류 = cls전표종류.매입 And Me.chk매입세금계산서수령여부.Checked Then Call process매입계산서()
            m_bModified = True
            updateCurrentRowSpread전표리스트(m_전표)
            setDialogItems()
            m_bFinished = True

        Catch exception As Exception
            If b_tran Then Call DbManager.rollbackTrans()
            b_tran = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exception, 0)

        End Try
error_exit:
        ' Rolls back only when a step failed with the transaction still open; the Catch block has
        ' already cleared b_tran for exceptions.
        If b_tran And Not process전표갱신 Then
            Call DbManager.rollbackTrans()
        End If

        ' Event processing is restored before the final log write, on every exit path.
        m_bDoEvents = True
        '*** 로그기록 ******************************************************************************************
        If Common.g_작업환경.b로그기록여부_전표작업 Then
            If process전표갱신 Then
                sMsg = sMsg & " 완료."
            Else
                sMsg = sMsg & " 실패."
            End If
            Call cls작업이벤트.write레코드(ScreenId, Common.g_작업환경.작업자아이디, sMsg, sMsg1, "1", 0)
        End If
    End Function


    ''' <summary>
    ''' Returns True unless a sale or AS pre-release puts the customer over the credit limit. Any
    ''' exception also returns False, which reports the error and blocks the save.
    ''' </summary>
    Private Function check거래처여신한도액() As Boolean
        Dim n미수금 As Double
        Dim o거래처여신한도 As cls거래처여신한도
        Dim err As Exception

        ' Starts True, so voucher kinds other than these two, or a disabled limit setting, pass
        ' without any read.
        check거래처여신한도액 = True
        Try
            Select Case m_전표.전표종류
                Case cls전표종류.매출, cls전표종류.AS선출고
                    If Not Common.g_작업환경.b거래처_여신한도적용여부 Then Exit Try

                    n미수금 = 0
                    ' Receivable equals the sales credit balance minus the purchase credit balance
                    ' plus this voucher's credit amount. For example, 1,000,000 - 200,000 +
                    ' 300,000 = 1,100,000, which exceeds a limit of 1,000,000, so the save is
                    ' blocked.
                    n미수금 = m_거래처원장.외상매출잔액 - m_거래처원장.외상매입잔액 + m_전표.외상금액
                    o거래처여신한도 = New cls거래처여신한도(ScreenId)
                    o거래처여신한도.거래처코드 = m_전표.거래처코드
                    o거래처여신한도.read레코드()
                    ' Only vouchers with a nonzero credit amount are checked. A limit of 0 blocks
                    ' whenever the receivable is positive and the zero-limit setting is on; with
                    ' that setting off, a zero limit is skipped.
                    If m_전표.외상금액 <> 0 And _
                                   (n미수금 > o거래처여신한도.여신한도액 And _
                                    (o거래처여신한도.여신한도액 <> 0 Or Common.g_작업환경.b거래처_여신한도0_사용여부)) Then
                        If o거래처여신한도.여신한도액 = 0 Then
                            MsgBox("거래처 [" & m_전표.거래처명 & "]의 여신한도액이 0 입니다." & vbNewLine & vbNewLine & _
                                   "여신한도액을 증액하거나 환경설정에서 [거래처_여신한도0_사용여부]를 False로" & vbNewLine & _
                                   "변경한 후 계속할 수 있습니다." & vbNewLine & vbNewLine & _
                                   "[거래처_여신한도0_사용여부]가 False로 지정되면 여신한도=0인 거래처는 여신한도를" & vbNewLine & _
                                   "검사하지 않습니다", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        Else
                            MsgBox("거래처 [" & m_전표.거래처명 & "]의 여신한도액이 초과되었습니다." & vbNewLine & vbNewLine & _
                                   "여신한도액을 증액한 후 계속할 수 있습니다." & vbNewLine & vbNewLine & _
                                   "여신한도액은 [거래처정보관리]에서 등록할 수 있습니다." & vbNewLine & vbNewLine & _
                                   "여신한도액 적용 여부는 회사환경 변수 [거래처_여신한도적용여부]를 사용합니다.", _
                                   MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                        End If
                        check거래처여신한도액 = False
                        Exit Try
                    End If
            End Select
        Catch err
            check거래처여신한도액 = False
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", err, 0)
        End Try
    End Function


    ''' <summary>
    ''' Validates the dialog and always saves through the add path, leaving the form open for the
    ''' next voucher. Each failed check shows a message, focuses the offending field and returns
    ''' without saving.
    ''' </summary>
    Private Sub process저장후계속(Optional ByVal b명세서출력 As Boolean = False)
        Dim bOK As Boolean

        ' Guards against calls from shortcuts while the button is disabled.
        If Not btn저장후계속.Enabled Then Exit Sub

        '*** 편집중일 때와 수정 후 신규 인력 시 자료 clear 할 준비
        bOK = True
        With spread매입매출장.ActiveSheet
            ' Any open cell edit in the item sheet is ended first so that getDialogItems reads
            ' committed cell values.
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        '*** 다이어로그 항목 ==> dialog 항목객체로 ===============================
        Call getDialogItems()
        '*** Validation Check ********************************************************************************
        If m_전표.거래처코드 = "" Then
            MsgBox("거래처코드가 입력되지 않았습니다", MsgBoxStyle.Information)
            Me.cb거래처코드.Focus()
            Exit Sub
        End If
        ' The all-zero warning is skipped when the secondary kind m_str전표종류2 is AS교체.
        If (m_전표.합계금액 = 0 And m_전표.공급가액 = 0 And m_전표.부가세 = 0 And m_전표.운반비 = 0) AndAlso _
            m_str전표종류2 <> cls전표종류.AS교체 Then
            If MsgBox("합계금액=0 입니다. 계속하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                Me.ed합계금액.Focus()
                Exit Sub
            End If
        End If
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.Information)
            Me.cb카드번호.Focus()
            Exit Sub
        End If
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.Information)
            Me.cb계좌번호.Focus()
            Exit Sub
        End If
        If m_전표.거래처코드 = cls작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            MsgBox("일반거래처 [$$일반$$]는 외상거래를 할 수 없습니다.", _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Me.ed외상금액.Focus()
            Exit Sub
        End If
        ' The credit check runs last, after all field checks pass, and it may show its own
        ' message.
        If Not check거래처여신한도액() Then Exit Sub

        '*** Main Process ***************************************************************************************
        bOK = process전표추가(b명세서출력)
        ' m_bCanceld is cleared only on a successful save.
        If bOK Then
            m_bCanceld = False
        End If

    End Sub

    '*** private *************************************************************************************
    Private Sub process저장후닫기(Optional ByVal b명세서출력 As Boolean = False)
        Dim bOK As Boolean

        ' Performs the same checks as process저장후계속, except that the zero-total prompt applies to
        ' every kind. It then saves by add or update and closes the form on success.
        If Not btn저장후닫기.Enabled Then Exit Sub

        '*** 편집중일 때와 수정 후 신규 인력 시 자료 clear 할 준비
        bOK = True
        With spread매입매출장.ActiveSheet
            processEditModeOff(.ActiveRowIndex, .ActiveColumnIndex, False)
        End With

        '*** 다이어로그 항목 ==> dialog 항목객체로 ===============================
        Call getDialogItems()
        '*** Validation Check ********************************************************************************
        If m_전표.거래처코드 = "" Then
            MsgBox("거래처가 지정되지 않았습니다", MsgBoxStyle.Information)
            Me.cb거래처코드.Focus()
            Exit Sub
        End If
        If (m_전표.합계금액 = 0 And m_전표.공급가액 = 0 And m_전표.부가세 = 0 And m_전표.운반비 = 0) Then
            If MsgBox("합계금액=0 입니다. 계속하시겠습니까?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then
                Me.ed합계금액.Focus()
                Exit Sub
            End If
        End If
        If m_전표.카드금액 <> 0 And m_전표.카드번호 = "" Then
            MsgBox("신용카드를 선택하지 않았습니다.", MsgBoxStyle.Information)
            Me.cb카드번호.Focus()
            Exit Sub
        End If
        If m_전표.은행금액 <> 0 And m_전표.계좌번호 = "" Then
            MsgBox("은행계좌를 선택하지 않았습니다.", MsgBoxStyle.Information)
            Me.cb계좌번호.Focus()
            Exit Sub
        End If
        If m_전표.거래처코드 = cls작업환경.일반거래처코드 And m_전표.외상금액 <> 0 Then
            MsgBox("일반거래처 [$$일반$$]는 외상거래를 할 수 없습니다.", _
                        MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Me.ed외상금액.Focus()
            Exit Sub
        End If
        If Not check거래처여신한도액() Then Exit Sub

        '*** Main Process ***************************************************************************************
        If m_전표.전표번호 = 0 Or m_str작업종류 = DbManager.cls작업종류.추가 Then
            ' A voucher with number 0, or a form opened in add mode, is inserted; otherwise the
            ' existing voucher is replaced through process전표갱신.
            bOK = process전표추가(b명세서출력)
        Else
            bOK = process전표갱신(b명세서출력)
        End If

        If bOK Then
            m_bCanceld = False
            ' The saved date is kept in m_거래일자 before closing, so the caller can read it after the
            ' form closes.
            m_거래일자 = m_전표.거래일자
            Me.Close()
        End If
    End Sub


    Private Sub process현금금액()
        Try
            '*** START *******************************************************************************************
            m_bDoEvents = False

            ' Event processing is suspended while 현금계산및대입 runs, and it is restored on both the
            ' normal and the exception path.
            Call 현금계산및대입(True)

            Me.ed현금금액.Focus()
        Catch exception As Exception
            m_bDoEvents = True
            ' The error is rethrown to the caller with only its message, after event processing
            ' has been restored.
            Throw New Exception(exception.Message)
        End Try
        m_bDoEvents = True
    End Sub

    Private Sub process은행금액()
        Dim frm As BankAmountForm
        Dim exception As Exception

        Try
            ' In single-account mode no sub-form is used; the account combo is simply opened for a
            ' direct choice.
            If Common.g_작업환경.b단일계좌사용 Then
                With Me.cb계좌번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Try
            End If
            ' An empty or zero bank amount is prefilled with the credit amount, except in
            ' view-only mode, so the sub-form starts with the unpaid balance.
            If CDbl(cls공통.checknull(Trim(Me.ed은행금액.Text), "D")) = 0 And _
                      m_str작업종류 <> DbManager.cls작업종류.조회 Then
                Me.ed은행금액.Text = Me.ed외상금액.Text
            End If

            '*** 다이어로그 항목 ==> dialog 항목객체로 ===============================
            Call getDialogItems()
            '*** Validation Check ********************************************************************************
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다", MsgBoxStyle.Information)
                Exit Try
            End If

            '*** Main Process ************************************************************************************
            frm = New BankAmountForm
            ' The sub-form receives the voucher's identity, kind, deposit or withdrawal direction,
            ' customer, memo and current bank amount, and it runs modally.
            frm.m_str작업종류 = m_str작업종류
            frm.m_거래일자 = m_전표.거래일자
            frm.m_전표번호 = m_전표.전표번호
            frm.m_전표종류 = m_전표.전표종류
            frm.m_전표종류명 = m_전표.전표종류명
            frm.m_전표보조종류 = m_전표.전표보조종류
            frm.m_n입출금구분 = m_전표.get입출금구분
            frm.m_거래처코드 = m_전표.거래처코드
            frm.m_적요 = m_전표.적요
            frm.m_d은행금액 = m_전표.은행금액
            frm.ShowDialog()
            '*** POST PROCESSING   ********************************************************************************
            If frm.m_bWrittenData Then
                ' Results are copied back only when the sub-form reports written data. The total
                ' replaces the bank amount, and the first account fills the combo as
                ' number=name=bank, or empties it when no account was returned.
                Me.ed은행금액.Text = cls작업환경.format_internal(frm.m_d합계금액)
                If frm.m_str첫번째계좌번호 <> "" Then
                    Me.cb계좌번호.Text = frm.m_str첫번째계좌번호 & "=" & _
                                           frm.m_str첫번째계좌명 & "=" & frm.m_str첫번째계좌은행명
                Else
                    Me.cb계좌번호.Text = ""
                End If
            End If
            ' The form is marked unfinished even when the sub-form saved nothing.
            m_bFinished = False

        Catch exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exception, 0)

        End Try
    End Sub

    Private Sub process카드금액()
        Dim frm As CardAmountForm
        Dim exception As Exception

        Try
            ' In single-card mode the card combo is opened directly instead of the sub-form.
            If Common.g_작업환경.b단일카드사용 Then
                With Me.cb카드번호
                    .Focus()
                    .DroppedDown = True
                End With
                Exit Try
            End If
            ' A zero card amount is prefilled with the credit amount unless the form is view-only.
            If CDbl(cls공통.checknull(Trim(Me.ed카드금액.Text), "D")) = 0 And _
                                 m_str작업종류 <> DbManager.cls작업종류.조회 Then
                Me.ed카드금액.Text = Me.ed외상금액.Text
            End If

            '*** 다이어로그 항목 ==> dialog 항목객체로 ===============================
            Call getDialogItems()
            '*** Validation Check ********************************************************************************
            If m_전표.거래처코드 = "" Then
                MsgBox("거래처가 지정되지 않았습니다.", MsgBoxStyle.Information)
                Exit Try
            End If

            '*** Main Process ************************************************************************************
            frm = New CardAmountForm
            frm.m_str작업종류 = m_str작업종류
            frm.m_거래일자 = m_전표.거래일자
            frm.m_전표번호 = m_전표.전표번호
            frm.m_전표종류 = m_전표.전표종류
            frm.m_전표종류명 = m_전표.전표종류명
            frm.m_전표보조종류 = m_전표.전표보조종류
            frm.m_거래처코드 = m_전표.거래처코드
            frm.m_카드거래종류 = m_전표.카드거래종류
            frm.m_적요 = m_전표.적요
            frm.m_d카드금액 = m_전표.카드금액
            frm.ShowDialog()
            '*** POST PROCESSING   ********************************************************************************
            If frm.m_bModified Then
                ' Unlike the bank handler, this one checks the sub-form's m_bModified flag and
                ' also shows the first card's bank name in the label.
                Me.ed카드금액.Text = cls작업환경.format_internal(frm.m_d합계금액)
                ' The combo text is built as kind=number=name=bank, as its entries are.
                Me.cb카드번호.Text = frm.m_str첫번째카드구분 & "=" & frm.m_str첫번째카드번호 & "=" & frm.m_str첫번째카드명 & "=" & frm.m_str첫번째카드은행명
                Me.lb카드은행명.Text = frm.m_str첫번째카드은행명
            End If
            ' The form is marked unfinished whether or not the card sub-form changed anything.
            m_bFinished = False

        Catch exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exception, 0)

        End Try
    End Sub

    Private Sub process어음금액()
        Try

        Catch ex As Exception

        End Try
    End Sub
    '*** private **********************************************************************************
    Private Sub process닫기()
        Try
            ' Errors raised while the form closes are shown to the user instead of being
            ' propagated.
            Me.Close()
        Catch exception As Exception
            Call Common.disErrMsg(ScreenId, "오류가 발생되었습니다.", exception, 0)
        End Try
    End Sub
End Class
