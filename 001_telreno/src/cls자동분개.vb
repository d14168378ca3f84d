''' <summary>
''' Posts one voucher (cls전표) into the subsidiary books and removes it again: account-ledger lines,
''' daily account totals, bank-account and card entries, the bill register, the partner ledger, and
''' the purchase/sales book with its stock and purchase-price history. The public entry points come
''' as record/delete pairs for voucher data, partner data and product data, and each writes a
''' success or failure line through cls작업이벤트 when the detail-log flag in g_작업환경 is on. Ledger
''' posting builds one cls계정원장 object and changes its amount, account and counterpart fields before
''' each write, so any field not set again carries over into the next line. Product posting adds
''' revaluation gains and losses and cost of sales onto the 전표 it receives, and the purchase and
''' sales journal methods later read those totals from that same object.
''' </summary>
Public Class cls자동분개

    ''' <summary>
    ''' Deletes the account-ledger rows keyed by the voucher's trade date and number. A False from
    ''' the data class is passed up unchanged; an exception is rethrown with ex.ToString (type,
    ''' message and stack text) as the new message, so callers only ever see a plain Exception.
    ''' </summary>
    Private Function 계정원장삭제(ByRef 전표 As cls전표) As Boolean
        Try
            Dim objDB As New cls계정원장("")
            If objDB.delete계정원장레코드(전표.거래일자, 전표.전표번호) = False Then Return False

            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same delete pattern as 계정원장삭제, applied to bank-account entries keyed by trade date and
    ''' voucher number.
    ''' </summary>
    Private Function 계좌내역삭제(ByRef 전표 As cls전표) As Boolean
        Try
            Dim objDB As New cls은행계좌내역
            If objDB.delete계좌내역레코드(전표.거래일자, 전표.전표번호) = False Then Return False

            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same delete pattern, applied to card entries for the voucher's trade date and number.
    ''' </summary>
    Private Function 카드내역삭제(ByRef 전표 As cls전표) As Boolean
        Try
            Dim objDB As New cls카드내역("")
            If objDB.delete카드내역레코드(전표.거래일자, 전표.전표번호) = False Then Return False

            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Same delete pattern, applied to the bill register for the voucher's trade date and number.
    ''' </summary>
    Private Function 어음대장삭제(ByRef 전표 As cls전표) As Boolean
        Try
            Dim objDB As New 어음관련.cls어음대장
            If objDB.delete어음대장레코드(전표.거래일자, 전표.전표번호) = False Then Return False

            Return True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Removes the partner-ledger side of a voucher through 거래처원장삭제. The log text and title are
    ''' only assigned when the detail-log flag is on, and the same flag gates the log write at the
    ''' end, so both variables are read only on the path that assigned them.
    ''' </summary>
    Public Function 거래처관련자료삭제(ByVal scrid As String, ByRef 전표 As cls전표) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료삭제"
                msg = "거래처관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            '거래처원장 기록
            If 거래처원장삭제(scrid, 전표) = False Then Return False

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        ' Reached only when the Try block finishes normally. A False from the helper returns
        ' straight out of the Try, and an exception is rethrown, so neither of those paths writes
        ' a log record.
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Removes what 전표관련자료기록 posts for a voucher: daily totals, account ledger, bank entries, card
    ''' entries and the bill register. The first step that returns False ends the method at once;
    ''' steps already completed are not undone here, and because the early return leaves the Try, no
    ''' log record is written for that case.
    ''' </summary>
    Public Function 전표관련자료삭제(ByVal scrid As String, ByRef 전표 As cls전표) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료삭제"
                msg = "전표관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            ' When a bank amount exists, the account-code lookup runs before anything is removed.
            ' If the bank account cannot be resolved, the method stops with every record still in
            ' place.
            If 전표.은행금액 <> 0d Then
                If cls은행계좌.get계좌계정코드(scrid, 전표.계좌번호, 전표.계좌계정코드) = False Then Return False
            End If
            ' Daily totals are restored before the ledger rows they belong to are deleted. After
            ' that the fixed order is ledger, bank, card, bill, and each step runs only if the one
            ' before it succeeded.
            If 계정일계삭제(전표) = False Then Return False
            If 계정원장삭제(전표) = False Then Return False
            If 계좌내역삭제(전표) = False Then Return False
            If 카드내역삭제(전표) = False Then Return False
            If 어음대장삭제(전표) = False Then Return False

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Reverses a voucher's product lines: stock is restored, then the purchase price, then the
    ''' book rows are deleted. b영구삭제 is passed to delete전표 unchanged; callers that omit it pass
    ''' False.
    ''' </summary>
    Public Function 상품관련자료삭제(ByVal scrid As String, ByRef 전표 As cls전표, Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료삭제"
                msg = "상품관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 삭제"
            End If

            Dim obj상품현재고 As New cls상품현재고
            Dim obj매입매출장 As New cls매입매출장(scrid)
            obj매입매출장.거래일자 = 전표.거래일자
            ' Data kind "0" is the value this class also uses for the voucher's own rows in the
            ' ledger, bank, card and partner-ledger objects. Daily totals use "2".
            obj매입매출장.자료종류 = "0"
            obj매입매출장.전표번호 = 전표.전표번호
            obj매입매출장.전표종류 = 전표.전표종류
            '관련자료 삭제 이전에 재고수량 복원
            If obj매입매출장.restore상품현재고 = False Then Return False
            '관련자료 삭제 이전에 매입단가 복원
            If obj매입매출장.restore매입단가 = False Then Return False
            '매입매출장에서 전표 삭제
            If obj매입매출장.delete전표(b영구삭제) = False Then Return False

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function

#Region " 전표 수정관련 "

    ''' <summary>
    ''' Posts a receipt voucher as double entry. It writes the credit lines first: the voucher's own
    ''' account for 공급가액, then collected VAT. Next comes a card fee line if one applies, and then
    ''' one debit line for each means of receipt. Every write reuses m_계정원장, so only the fields
    ''' assigned before a write change. Returns False at the first failed write or on an unknown
    ''' card type; lines written before that point stay written.
    ''' </summary>
    Private Function 분개_입금전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        ' Clearing the debit keeps the credit lines that follow from carrying any debit left on
        ' the shared object by the caller.
        m_계정원장.차변금액 = 0d
        '대변
        Dim str상대계정코드 As String = ""
        ' Builds a comma-joined list of the receiving accounts for the first credit line's 상대계정코드
        ' and sets its display kind. The last matching test wins: cash 100 with a bill 50 gives
        ' the 현금 and 받을어음 codes and 대체, while cash alone gives 입금. If no test matches, 표시전표종류
        ' keeps whatever value the object already held.
        If 전표.현금금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += cls계정코드.현금
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        If 전표.은행금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        ' Only card sales of type 거래 add a receivable to the list. It is 외상매출금 when the voucher's
        ' own account is 외상매출금, and 미수금 for any other account.
        If 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.거래 And 전표.카드금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            If 전표.계정코드 = cls계정코드.외상매출금 Then
                str상대계정코드 += cls계정코드.외상매출금
            Else
                str상대계정코드 += cls계정코드.미수금
            End If
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += cls계정코드.받을어음
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        m_계정원장.상대계정코드 = str상대계정코드
        m_계정원장.대변금액 = 전표.공급가액
        If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        ' The VAT line changes only the account and the credit amount, so it inherits the previous
        ' line's counterpart list and display kind.
        If 전표.부가세 <> 0d Then
            m_계정원장.계정코드 = cls계정코드.예수부가세
            m_계정원장.대변금액 = 전표.부가세
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        n매출원가 = 0d
        ' A card settlement (type 입출금) with a fee books that fee as a debit to 지급수수료. The
        ' counterpart follows the same 외상매출금/미수금 choice used above; n매출원가 only holds the fee
        ' amount here.
        If 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.입출금 And 전표.카드수수료 <> 0d Then
            n매출원가 = 전표.카드수수료
            m_계정원장.차변금액 = n매출원가
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.지급수수료
            If 전표.계정코드 = cls계정코드.외상매출금 Then
                m_계정원장.상대계정코드 = cls계정코드.외상매출금
            Else
                m_계정원장.상대계정코드 = cls계정코드.미수금
            End If
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        ' The debit side starts here. Clearing the credit stops the last credit or fee amount from
        ' being written again on the debit lines. From this point the counterpart column holds
        ' 전표.계정명, the account's name rather than a code.
        m_계정원장.대변금액 = 0d
        If 전표.상대계정코드 <> "" And 전표.상대계정금액 <> 0d Then
            m_계정원장.차변금액 = 전표.상대계정금액
            m_계정원장.계정코드 = 전표.상대계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '현금
        If 전표.현금금액 <> 0d Then
            m_계정원장.차변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '계좌
        If 전표.은행금액 <> 0d Then
            m_계정원장.차변금액 = 전표.은행금액
            ' Bank debits go to 전표.계좌계정코드. The public entry points resolve that code through
            ' cls은행계좌.get계좌계정코드 before posting whenever 은행금액 is nonzero.
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '카드사용 입금
        m_계정원장.대변금액 = 0d
        If 전표.카드번호 <> "" Then
            ' Only type 거래 adds a debit here. Type 입출금 adds nothing, since its fee line was
            ' written earlier. Any other type makes the method return False, after the credit
            ' lines are already in the ledger.
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래   '외상매출금이라면
                    If 전표.카드금액 <> 0d Then
                        m_계정원장.차변금액 = 전표.카드금액
                        Select Case 전표.계정코드
                            Case cls계정코드.외상매출금
                                m_계정원장.계정코드 = cls계정코드.외상매출금
                            Case Else
                                m_계정원장.계정코드 = cls계정코드.미수금
                        End Select
                        m_계정원장.상대계정코드 = 전표.계정명
                        m_계정원장.표시전표종류 = cls전표종류명.대체
                        If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
                    End If

                Case cls카드거래종류.입출금

                Case Else
                    Return False
            End Select
        End If
        '받을어음
        If 전표.어음금액 <> 0d Then
            m_계정원장.차변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If


        Return bResult
    End Function

    ''' <summary>
    ''' Posts a payment voucher. It mirrors 분개_입금전표 with the sides swapped: the voucher's account is
    ''' debited with 공급가액, VAT goes to 부가세대급금, fee lines are debits, and each means of payment is
    ''' credited. Unlike the receipt path, the first line's counterpart list holds account names as
    ''' literal text rather than cls계정코드 values.
    ''' </summary>
    Private Function 분개_출금전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        m_계정원장.대변금액 = 0d
        '차변
        Dim str상대계정코드 As String = ""
        If 전표.현금금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "현금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        If 전표.은행금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        '외상매입시 전표발생 부분 -> 대체전표
        If 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.거래 And 전표.카드금액 <> 0d Then
            ' Card purchases of type 거래 are listed as 미지급비용 and switch the display kind to 대체. The
            ' list is joined with commas in the same order as the credit lines written later.
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "미지급비용"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "지급어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If

        m_계정원장.상대계정코드 = str상대계정코드
        m_계정원장.차변금액 = 전표.공급가액
        If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        ' VAT and fee lines keep the credit at zero from the start of the method, and VAT inherits
        ' the first line's counterpart list and display kind.
        If 전표.부가세 <> 0d Then
            m_계정원장.계정코드 = cls계정코드.부가세대급금
            m_계정원장.차변금액 = 전표.부가세
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        '수수료 (카드입출금시)
        If 전표.카드번호 <> "" And 전표.카드거래종류 = cls카드거래종류.입출금 And 전표.카드수수료 <> 0d Then
            m_계정원장.차변금액 = 전표.카드수수료
            m_계정원장.계정코드 = cls계정코드.지급수수료
            m_계정원장.상대계정코드 = cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '무통장입금에 따른 보통예금 인출시
        If 전표.은행금액 <> 0d And 전표.카드수수료 <> 0d And 전표.카드번호 = "" And 전표.카드금액 = 0d Then
            ' With no card number and no card amount, a nonzero 카드수수료 on a bank payment is booked
            ' as a transfer fee to 송금수수료 against 보통예금. Within this method, this is the only use of
            ' the fee field without a card.
            m_계정원장.차변금액 = 전표.카드수수료
            m_계정원장.계정코드 = cls계정코드.송금수수료
            m_계정원장.상대계정코드 = cls계정코드.보통예금
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        '계정분개
        m_계정원장.차변금액 = 0d
        ' Clearing the debit first keeps the credit lines free of the last fee or VAT amount. The
        ' other-account credit is written only when both its code and amount are present.
        If 전표.상대계정코드 <> "" And 전표.상대계정금액 <> 0d Then
            m_계정원장.대변금액 = 전표.상대계정금액
            m_계정원장.계정코드 = 전표.상대계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        '현금 (순현금금액만 적용)
        If 전표.현금금액 <> 0d Then
            m_계정원장.대변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        '계좌
        If 전표.은행금액 <> 0d Then
            m_계정원장.대변금액 = 전표.은행금액
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        ' Type 거래 credits the card amount to 미지급비용, with the voucher's own account code as
        ' counterpart. Type 입출금 is accepted only for the 미지급비용 account; any other account or card
        ' type returns False after the debit lines are already written.
        If 전표.카드번호 <> "" Then
            Select Case 전표.카드거래종류
                Case cls카드거래종류.거래
                    If 전표.카드금액 <> 0d Then
                        With m_계정원장
                            .대변금액 = 전표.카드금액
                            .계정코드 = cls계정코드.미지급비용
                            .상대계정코드 = 전표.계정코드
                            .표시전표종류 = cls전표종류명.대체
                            If .write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
                        End With
                    End If

                Case cls카드거래종류.입출금
                    Select Case 전표.계정코드
                        Case cls계정코드.미지급비용
                            ' The difference between the voucher total and what was actually paid,
                            ' counting bank net of fee, is credited to 잡이익. With total 10,000,
                            ' cash 0, bank 9,700, fee 300 and bills 0, the result is 10,000 − (0 +
                            ' 9,400 + 0) = 600. With bank 10,300 and fee 300 it is 0, and no line
                            ' is written.
                            n총원가 = 전표.합계금액 - (전표.현금금액 + _
                                         (전표.은행금액 - 전표.카드수수료) + _
                                         전표.어음금액)

                            If n총원가 <> 0d Then
                                With m_계정원장
                                    .대변금액 = n총원가
                                    .계정코드 = cls계정코드.잡이익
                                    .상대계정코드 = 전표.계정코드
                                    .표시전표종류 = cls전표종류명.출금
                                    If .write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
                                End With
                            End If

                        Case Else
                            Return False
                    End Select

                Case Else
                    Return False
            End Select
        End If
        '지급어음
        If 전표.어음금액 <> 0d Then
            m_계정원장.대변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.지급어음
            m_계정원장.상대계정코드 = 전표.계정명
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If


        Return bResult
    End Function

    ''' <summary>
    ''' Posts a purchase voucher. It debits 상품 with 공급가액 plus VAT and freight lines, then credits
    ''' each means of payment with the display name 매입 as counterpart. Finally it writes paired 상품
    ''' lines for any revaluation gain or loss that 상품매입가격관련자료기록 has added onto the same 전표.
    ''' </summary>
    Private Function 분개_매입전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        '차변
        m_계정원장.대변금액 = 0d
        m_계정원장.차변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.상품
        m_계정원장.표시전표종류 = cls전표종류명.매입
        '대변
        Dim str상대계정코드 As String = ""
        ' The display kind follows the last matching test in the order credit, cash, bank, card,
        ' bill. Credit plus cash shows 출금 because the cash test comes later; cash plus card shows
        ' 대체.
        If 전표.외상금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "외상매입금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.현금금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "현금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        If 전표.은행금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.출금
        End If
        If 전표.카드금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "미지급비용"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "지급어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        m_계정원장.상대계정코드 = str상대계정코드
        If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        ' VAT and freight are extra debit lines that change only the account and amount, so both
        ' inherit the counterpart list and display kind from the 상품 line.
        If 전표.부가세 <> 0d Then
            m_계정원장.차변금액 = 전표.부가세
            m_계정원장.계정코드 = cls계정코드.부가세대급금
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        If 전표.운반비 <> 0d Then
            m_계정원장.차변금액 = 전표.운반비
            m_계정원장.계정코드 = cls계정코드.운반비
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        '결제금액
        m_계정원장.차변금액 = 0d
        '현금
        If 전표.현금금액 <> 0d Then
            ' From here the debit is zero and each means of payment gets its own credit line. The
            ' counterpart is the voucher-kind name constant 매입, not an account code.
            m_계정원장.대변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        '계좌
        If 전표.은행금액 <> 0d Then
            m_계정원장.대변금액 = 전표.은행금액
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.출금
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        '외상금액
        If 전표.외상금액 <> 0d Then
            m_계정원장.대변금액 = 전표.외상금액
            m_계정원장.계정코드 = cls계정코드.외상매입금
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        If 전표.카드금액 <> 0d Then
            m_계정원장.대변금액 = 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.미지급비용
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        If 전표.어음금액 <> 0d Then
            m_계정원장.대변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.지급어음
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        m_계정원장.비고 = "재고재평가/" & 전표.비고
        ' Each revaluation amount is written as a balanced pair: a gain credits 재고재산평가이익 and
        ' debits 상품, and a loss does the reverse. Both lines carry the "재고재평가/" prefix set just
        ' above in their 비고.
        If 전표.재고자산평가이익 <> 0d Then
            m_계정원장.차변금액 = 0d
            m_계정원장.대변금액 = 전표.재고자산평가이익
            m_계정원장.계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False

            m_계정원장.차변금액 = 전표.재고자산평가이익
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        If 전표.재고자산평가손실 <> 0d Then
            m_계정원장.차변금액 = 전표.재고자산평가손실
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.상대계정코드 = cls전표종류명.매입
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False

            m_계정원장.차변금액 = 0d
            m_계정원장.대변금액 = 전표.재고자산평가손실
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Posts a sales voucher, and is also used for AS선출고. It credits 상품매출 with 공급가액, credits VAT
    ''' and freight, and debits each means of receipt with the literal "매출" as counterpart. When
    ''' 매출원가 has been accumulated on the 전표, it closes with a cost-of-sales pair.
    ''' </summary>
    Private Function 분개_매출전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        '대변
        m_계정원장.차변금액 = 0d
        m_계정원장.대변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.상품매출
        m_계정원장.표시전표종류 = cls전표종류명.매출
        '차변
        Dim str상대계정코드 As String = ""
        If 전표.외상금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.현금금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "현금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        If 전표.은행금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        ' A card sale lists 외상매출금 again. A voucher with both credit and card amounts therefore
        ' shows that name twice in the counterpart list, while only one combined receivable line
        ' is written below.
        If 전표.카드금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "받을어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        m_계정원장.상대계정코드 = str상대계정코드
        If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        If 전표.부가세 <> 0d Then
            m_계정원장.대변금액 = 전표.부가세
            m_계정원장.계정코드 = cls계정코드.예수부가세
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        ' Freight is written on the credit side to 운반비, like the revenue and VAT lines, with their
        ' counterpart list and display kind.
        If 전표.운반비 <> 0d Then
            m_계정원장.대변금액 = 전표.운반비
            m_계정원장.계정코드 = cls계정코드.운반비
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '현금
        m_계정원장.대변금액 = 0d
        If 전표.현금금액 <> 0d Then
            m_계정원장.차변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '계좌
        If 전표.은행금액 <> 0d Then
            m_계정원장.차변금액 = 전표.은행금액
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        ' Credit and card amounts are merged into one 외상매출금 debit: credit 300 with card 200 gives
        ' a single line of 500.
        If 전표.외상금액 <> 0d Or 전표.카드금액 <> 0d Then
            m_계정원장.차변금액 = 전표.외상금액 + 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '받을어음
        If 전표.어음금액 <> 0d Then
            m_계정원장.차변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = "매출"
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        m_계정원장.대변금액 = 0d
        ' 매출원가 is totalled by 상품관련자료기록_일괄처리 or _개별처리 from each row's last purchase price. It is
        ' posted as a debit to 상품매출원가 and an equal credit to 상품, with each line naming the other
        ' as counterpart.
        If 전표.매출원가 <> 0d Then
            m_계정원장.차변금액 = 전표.매출원가
            m_계정원장.계정코드 = cls계정코드.상품매출원가
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        m_계정원장.차변금액 = 0d
        If 전표.매출원가 <> 0d Then
            m_계정원장.대변금액 = 전표.매출원가
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.상품매출원가
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Posts a stock-adjustment voucher. The sign of 공급가액 marks a quantity gain or loss, and the
    ''' two revaluation totals carry price changes; every amount becomes a balanced pair between 상품
    ''' and the valuation gain or loss account. Returns True without writing anything when all three
    ''' amounts are zero.
    ''' </summary>
    Private Function 분개_재고조정(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        If 전표.공급가액 = 0d And 전표.재고자산평가이익 = 0d And 전표.재고자산평가손실 = 0d Then Return True

        m_계정원장.계정코드 = cls계정코드.상품
        m_계정원장.차변금액 = 0d
        m_계정원장.대변금액 = 0d
        Dim str상대계정코드 As String
        ' A positive 공급가액 debits 상품 and names 재고재산평가이익; a negative one credits 상품 with the
        ' absolute value and names 재고재산평가손실. For −5,000, 상품 is credited 5,000 and the second line
        ' debits 재고재산평가손실 5,000.
        If 전표.공급가액 > 0d Then
            m_계정원장.차변금액 = 전표.공급가액
            str상대계정코드 = cls계정코드.재고재산평가이익
        Else
            m_계정원장.대변금액 = -전표.공급가액
            str상대계정코드 = cls계정코드.재고재산평가손실
        End If
        m_계정원장.표시전표종류 = cls전표종류명.대체
        m_계정원장.상대계정코드 = str상대계정코드
        m_계정원장.비고 = "수량조정/" & 전표.비고
        If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        If 전표.공급가액 > 0d Then
            m_계정원장.차변금액 = 0d
            m_계정원장.대변금액 = 전표.공급가액
            m_계정원장.계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        If 전표.공급가액 < 0d Then
            m_계정원장.차변금액 = -전표.공급가액
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        ' Price revaluation uses the same paired lines as the purchase path, tagged "단가조정/" so it
        ' can be told apart from the "수량조정/" quantity lines written above.
        m_계정원장.비고 = "단가조정/" & 전표.비고
        If 전표.재고자산평가이익 <> 0d Then
            m_계정원장.차변금액 = 0d
            m_계정원장.대변금액 = 전표.재고자산평가이익
            m_계정원장.계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False

            m_계정원장.차변금액 = 전표.재고자산평가이익
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가이익
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If
        If 전표.재고자산평가손실 <> 0d Then
            m_계정원장.차변금액 = 전표.재고자산평가손실
            m_계정원장.대변금액 = 0d
            m_계정원장.계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.상대계정코드 = cls계정코드.상품
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False

            m_계정원장.차변금액 = 0d
            m_계정원장.대변금액 = 전표.재고자산평가손실
            m_계정원장.계정코드 = cls계정코드.상품
            m_계정원장.상대계정코드 = cls계정코드.재고재산평가손실
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, "추가") = False Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Posts an after-sales shipment as service revenue. The structure matches 분개_매출전표 with 용역매출 as
    ''' both the credited account and the debit counterpart, but there are no cost-of-sales lines
    ''' and freight is conditional.
    ''' </summary>
    Private Function 분개_AS출고전표(ByRef 전표 As cls전표, ByRef m_계정원장 As cls계정원장) As Boolean

        Dim bResult As Boolean = True
        Dim n매출원가 As Double = 0d
        Dim n총원가 As Double = 0d

        '대변
        m_계정원장.차변금액 = 0d
        m_계정원장.대변금액 = 전표.공급가액
        m_계정원장.계정코드 = cls계정코드.용역매출
        m_계정원장.표시전표종류 = cls전표종류명.AS출고
        '차변
        Dim str상대계정코드 As String = ""
        If 전표.외상금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.현금금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "현금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        If 전표.은행금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "보통예금"
            m_계정원장.표시전표종류 = cls전표종류명.입금
        End If
        If 전표.카드금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "외상매출금"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        If 전표.어음금액 <> 0d Then
            If str상대계정코드 <> "" Then str상대계정코드 += ","
            str상대계정코드 += "받을어음"
            m_계정원장.표시전표종류 = cls전표종류명.대체
        End If
        m_계정원장.상대계정코드 = str상대계정코드
        If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        If 전표.부가세 <> 0d Then
            m_계정원장.대변금액 = 전표.부가세
            m_계정원장.계정코드 = cls계정코드.예수부가세
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        If 전표.운반비 <> 0d Then
            ' Freight is credited only when 운반비부담 is "1"; any other value, including "2", writes
            ' no freight line.
            Select Case 전표.운반비부담                 '운반비부담 =  '1' : 우리측부담
                Case "1"                                '             '2' : 거래처측부담
                    m_계정원장.대변금액 = 전표.운반비
                    m_계정원장.계정코드 = cls계정코드.운반비
                    If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False

                Case "2"

            End Select
        End If
        '현금
        m_계정원장.대변금액 = 0d
        If 전표.현금금액 <> 0d Then
            m_계정원장.차변금액 = 전표.현금금액
            m_계정원장.계정코드 = cls계정코드.현금
            m_계정원장.상대계정코드 = cls계정코드.용역매출
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        '계좌
        If 전표.은행금액 <> 0d Then
            m_계정원장.차변금액 = 전표.은행금액
            m_계정원장.계정코드 = 전표.계좌계정코드
            m_계정원장.상대계정코드 = cls계정코드.용역매출
            m_계정원장.표시전표종류 = cls전표종류명.입금
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        If 전표.외상금액 <> 0d Or 전표.카드금액 <> 0d Then
            m_계정원장.차변금액 = 전표.외상금액 + 전표.카드금액
            m_계정원장.계정코드 = cls계정코드.외상매출금
            m_계정원장.상대계정코드 = cls계정코드.용역매출
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If
        '받을어음
        If 전표.어음금액 <> 0d Then
            m_계정원장.차변금액 = 전표.어음금액
            m_계정원장.계정코드 = cls계정코드.받을어음
            m_계정원장.상대계정코드 = cls계정코드.용역매출
            m_계정원장.표시전표종류 = cls전표종류명.대체
            If m_계정원장.write계정원장레코드(m_계정원장, DbManager.cls기록종류.추가) = False Then Return False
        End If

        Return bResult
    End Function

#End Region

    ''' <summary>
    ''' Copies the voucher header onto one new ledger object and dispatches on voucher kind to the
    ''' matching journal method, which then changes that object line by line. A journal method
    ''' returning False exits the Try with bResult still False. The kinds listed with Return True
    ''' post nothing and still count as success; an unknown kind returns False.
    ''' </summary>
    Private Function 계정원장기록(ByRef 전표 As cls전표) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim m_계정원장 As New cls계정원장("")
            Dim n매출원가 As Double = 0d
            Dim n총원가 As Double = 0d

            m_계정원장.거래일자 = 전표.거래일자
            m_계정원장.자료종류 = "0"
            m_계정원장.전표번호 = 전표.전표번호
            m_계정원장.전표종류 = 전표.전표종류
            m_계정원장.전표종류명 = 전표.전표종류명
            m_계정원장.거래처코드 = 전표.거래처코드
            m_계정원장.고객담당자 = 전표.고객담당자
            m_계정원장.계정코드 = 전표.계정코드
            m_계정원장.적요 = 전표.적요
            m_계정원장.비고 = 전표.비고
            m_계정원장.폐기여부 = "N"

            ' AS선출고 shares the sales journal. AS출고 returns True here, so 분개_AS출고전표 is not reached
            ' through this dispatch.
            Select Case 전표.전표종류
                Case cls전표종류.입금
                    If 분개_입금전표(전표, m_계정원장) = False Then Exit Try

                Case cls전표종류.출금
                    If 분개_출금전표(전표, m_계정원장) = False Then Exit Try

                Case cls전표종류.매입
                    If 분개_매입전표(전표, m_계정원장) = False Then Exit Try

                Case cls전표종류.매출, cls전표종류.AS선출고
                    If 분개_매출전표(전표, m_계정원장) = False Then Exit Try

                Case cls전표종류.재고조정
                    If 분개_재고조정(전표, m_계정원장) = False Then Exit Try

                Case cls전표종류.대체
                    Return True

                Case cls전표종류.AS입고
                    Return True

                Case cls전표종류.AS출고
                    Return True

                Case cls전표종류.AS교체
                    Return True

                Case cls전표종류.데모수탁
                    Return True

                Case cls전표종류.데모위탁
                    Return True

                Case cls전표종류.판매수탁
                    Return True

                Case cls전표종류.판매위탁
                    Return True

                Case Else
                    Return False
            End Select

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Rebuilds the daily account totals for the voucher's date and number with data kind "2". It
    ''' then clears the day-closing flag for that date unless the caller passes False, so a caller
    ''' can keep the closing state while re-posting.
    ''' </summary>
    Private Function 계정일계기록(ByRef 전표 As cls전표, Optional ByVal b일마감여부초기화 As Boolean = True) As Boolean
        Dim obj As New cls계정일계("")

        obj.거래일자 = 전표.거래일자
        obj.자료종류 = "2"
        obj.전표번호 = 전표.전표번호

        '계정일계 기록
        If obj.일계누계집계() = False Then Return False
        '연관된 일마감여부 초기화
        If b일마감여부초기화 = True Then
            If obj.일마감여부_초기화(전표.거래일자) = False Then Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Uses 일계누계복원 instead of 일계누계집계. Unlike the record path, it always clears the day-closing flag
    ''' for the trade date.
    ''' </summary>
    Private Function 계정일계삭제(ByRef 전표 As cls전표) As Boolean
        Dim obj As New cls계정일계("")

        obj.거래일자 = 전표.거래일자
        obj.자료종류 = "2"
        obj.전표번호 = 전표.전표번호

        '계정일계 삭제
        If obj.일계누계복원() = False Then Return False
        '연관된 일마감여부 초기화
        If obj.일마감여부_초기화(전표.거래일자) = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Records card activity only when the voucher has a card number and is an income-type or
    ''' expense-type voucher; other kinds return True with nothing written. A failed write jumps to
    ''' Exit_function and returns False; exceptions are rethrown.
    ''' </summary>
    Private Function 카드내역기록(ByRef 전표 As cls전표) As Boolean
        Dim obj As cls카드내역
        Dim bResult As Boolean = False
        Dim n입출금여부 As Integer
        Try
            If 전표.카드번호 = "" Then Return True

            obj = New cls카드내역("")

            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                    n입출금여부 = 1


                Case cls전표종류.출금, cls전표종류.매입
                    n입출금여부 = 2

                Case Else
                    Return True
            End Select

            With obj
                .거래일자 = 전표.거래일자
                .자료종류 = "0"
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                .카드거래종류 = 전표.카드거래종류
                ' In single-card mode the entry is built from the voucher. Type 거래 stores the card
                ' amount with no linked voucher, while type 입출금 stores the voucher total and
                ' copies the linked date, number and kind. Otherwise the staged temporary card
                ' rows are copied in and then deleted for this date and number.
                If g_작업환경.b단일카드사용 = True Then
                    .거래처코드 = 전표.거래처코드
                    .카드구분 = 전표.카드구분
                    .카드번호 = 전표.카드번호
                    .적요 = 전표.적요
                    .거래금액 = 0d
                    .입출금액 = 0d
                    Select Case .카드거래종류
                        Case cls카드거래종류.거래
                            .거래금액 = 전표.카드금액
                            .입출금여부 = "N"
                            .관련전표번호 = 0
                            .관련전표종류 = ""

                        Case cls카드거래종류.입출금
                            .입출금액 = 전표.합계금액
                            .입출금여부 = "Y"
                            .관련일자 = 전표.관련일자
                            .관련전표번호 = 전표.관련전표번호
                            .관련전표종류 = 전표.관련전표종류

                    End Select
                    .카드수수료율 = 전표.카드수수료율
                    .카드수수료 = 전표.카드수수료
                    .비고 = 전표.비고
                    .폐기여부 = "N"

                    ' No record is written when both amounts are zero, for example a card type
                    ' other than 거래 or 입출금, which leaves both at zero.
                    If .거래금액 <> 0d Or .입출금액 <> 0d Then
                        bResult = .write카드내역레코드(obj, DbManager.cls기록종류.추가)
                        If bResult = False Then GoTo Exit_function
                    End If
                Else
                    '신용카드내역 기록
                    bResult = .copy카드내역임시레코드(obj)
                    If bResult = False Then GoTo Exit_function
                    '신용카드임시내역 자료 삭제
                    bResult = cls카드내역.delete카드내역임시레코드(전표.거래일자, 전표.전표번호)
                    If bResult = False Then GoTo Exit_function

                End If
            End With

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
Exit_function:
        Return bResult

    End Function

    ''' <summary>
    ''' Moves the staged temporary bill rows for this voucher into the bill register, then deletes
    ''' the staged rows. The delete result becomes the return value; a voucher with no bill amount
    ''' returns True at once.
    ''' </summary>
    Private Function 어음대장기록(ByRef 전표 As cls전표) As Boolean
        Try
            If 전표.어음금액 = 0d Then Return True

            Dim obj As New 어음관련.cls어음대장
            Dim bResult As Boolean
            obj.전표일자 = 전표.거래일자
            obj.전표번호 = 전표.전표번호
            obj.전표종류 = 전표.전표종류
            bResult = obj.copy어음대장임시레코드(obj)
            If bResult = False Then Return False
            '어음대장임시내역 자료 삭제
            bResult = obj.delete어음대장임시레코드(전표.거래일자, 전표.전표번호)

            Return bResult
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Copies the voucher header onto a partner-ledger row and zeroes all eight amount fields. The
    ''' mapping method that follows uses += on some of them, so they must start at zero for each
    ''' voucher.
    ''' </summary>
    Private Sub 전표내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, ByRef 전표 As cls전표)

        거래처원장.사업장코드 = 전표.사업장코드
        거래처원장.거래일자 = 전표.거래일자
        거래처원장.자료종류 = "0"
        거래처원장.전표번호 = 전표.전표번호
        거래처원장.전표종류 = 전표.전표종류
        거래처원장.전표종류명 = 전표.전표종류명
        거래처원장.거래처코드 = 전표.거래처코드
        거래처원장.거래처명 = 전표.거래처명
        거래처원장.고객담당자 = 전표.고객담당자
        거래처원장.계정코드 = 전표.계정코드
        거래처원장.매입금액 = 0d
        거래처원장.매출금액 = 0d
        거래처원장.외상매입차변 = 0d
        거래처원장.외상매입대변 = 0d
        거래처원장.외상매출차변 = 0d
        거래처원장.외상매출대변 = 0d
        거래처원장.카드외상매출차변 = 0d
        거래처원장.카드외상매출대변 = 0d
        거래처원장.폐기여부 = "N"

    End Sub

    ''' <summary>
    ''' Sets the partner-ledger amounts for a voucher and reports in b기록 whether a row should be
    ''' written at all. For 입금 and 출금 the voucher's account decides which payable or receivable side
    ''' moves, and the other-account amount can add to a second side. Transfer, stock adjustment and
    ''' unknown kinds set b기록 to False.
    ''' </summary>
    Private Sub 분개내용을거래처원장에대입(ByRef 거래처원장 As cls거래처원장, ByRef 전표 As cls전표, ByRef b기록 As Boolean)

        b기록 = True
        전표내용을거래처원장에대입(거래처원장, 전표)

        Select Case 전표.전표종류
            Case cls전표종류.입금, cls전표종류.출금
                Select Case 전표.계정코드
                    Case cls계정코드.외상매입금
                        ' For a payable account, direction comes from get입출금구분: a receipt credits
                        ' 외상매입 with the total and a payment debits it. A counterpart account that
                        ' is itself a payable or receivable adds its amount on the matching side,
                        ' with += so the two can land on the same field.
                        Select Case 전표.get입출금구분()
                            Case cls입출금구분.입금
                                거래처원장.외상매입대변 = 전표.합계금액
                                Select Case 전표.상대계정코드
                                    Case cls계정코드.외상매출금
                                        거래처원장.외상매출차변 += 전표.상대계정금액
                                    Case cls계정코드.외상매입금
                                        거래처원장.외상매입차변 += 전표.상대계정금액
                                End Select

                            Case cls입출금구분.출금
                                거래처원장.외상매입차변 = 전표.합계금액
                                Select Case 전표.상대계정코드
                                    Case cls계정코드.외상매출금
                                        거래처원장.외상매출대변 += 전표.상대계정금액
                                    Case cls계정코드.외상매입금
                                        거래처원장.외상매입대변 += 전표.상대계정금액
                                End Select

                        End Select
                    Case cls계정코드.외상매출금
                        Select Case 전표.get입출금구분()
                            Case cls입출금구분.입금    '현재고 증가 (입금)
                                ' A card sale of type 거래 debits the card receivable with 카드금액 and
                                ' credits the ordinary receivable with the total. A card
                                ' settlement credits the card receivable with bank plus fee: bank
                                ' 9,700 and fee 300 give 10,000.
                                If 전표.카드번호 <> "" Then
                                    If 전표.카드거래종류 = cls카드거래종류.거래 Then
                                        거래처원장.카드외상매출차변 = 전표.카드금액
                                        거래처원장.외상매출대변 = 전표.합계금액
                                    Else
                                        거래처원장.카드외상매출대변 = 전표.은행금액 + 전표.카드수수료
                                    End If
                                Else
                                    거래처원장.외상매출대변 = 전표.합계금액
                                End If

                                Select Case 전표.상대계정코드
                                    Case cls계정코드.외상매출금
                                        거래처원장.외상매출차변 += 전표.상대계정금액
                                    Case cls계정코드.외상매입금
                                        거래처원장.외상매입차변 += 전표.상대계정금액
                                End Select

                            Case cls입출금구분.출금    '현잔액 감소 (출금)
                                If 전표.카드번호 <> "" Then
                                    If 전표.카드거래종류 = cls카드거래종류.거래 Then
                                        거래처원장.카드외상매출대변 = 전표.카드금액
                                        거래처원장.외상매출차변 = 전표.합계금액
                                    Else
                                        거래처원장.카드외상매출차변 = 전표.은행금액 + 전표.카드수수료
                                    End If
                                Else
                                    거래처원장.외상매출차변 = 전표.합계금액
                                End If

                                Select Case 전표.상대계정코드
                                    Case cls계정코드.외상매출금
                                        거래처원장.외상매출대변 += 전표.상대계정금액
                                    Case cls계정코드.외상매입금
                                        거래처원장.외상매입대변 += 전표.상대계정금액
                                End Select

                        End Select

                    Case Else
                        ' For any other account, only a counterpart account of 외상매입금 or 외상매출금
                        ' produces a row, and the row's account becomes that counterpart. A
                        ' missing counterpart, a zero amount or any other counterpart code clears
                        ' b기록.
                        If 전표.상대계정코드 = "" Or 전표.상대계정금액 = 0d Then
                            b기록 = False
                            Exit Sub
                        End If
                        거래처원장.계정코드 = 전표.상대계정코드
                        Select Case 전표.상대계정코드

                            Case cls계정코드.외상매입금
                                Select Case 전표.get입출금구분()
                                    Case cls입출금구분.입금 '대변기입
                                        거래처원장.외상매입차변 = 전표.상대계정금액
                                    Case cls입출금구분.출금    '차변기입
                                        거래처원장.외상매입대변 = 전표.상대계정금액

                                End Select

                            Case cls계정코드.외상매출금
                                Select Case 전표.get입출금구분()
                                    Case cls입출금구분.입금    '차변기입
                                        거래처원장.외상매출차변 = 전표.상대계정금액

                                    Case cls입출금구분.출금    '대변기입
                                        거래처원장.외상매출대변 = 전표.상대계정금액

                                End Select

                            Case Else
                                b기록 = False
                                Exit Sub

                        End Select
                End Select

            ' Purchases record the total as 매입금액 and the credit part as a payable credit. The
            ' row's account is 상품 unless a credit amount exists, in which case it becomes 외상매입금.
            Case cls전표종류.매입
                거래처원장.매입금액 = 전표.합계금액
                거래처원장.외상매입대변 = 전표.외상금액
                거래처원장.계정코드 = cls계정코드.상품
                If 전표.외상금액 <> 0d Then
                    거래처원장.계정코드 = cls계정코드.외상매입금
                End If

            Case cls전표종류.매출, cls전표종류.AS선출고
                거래처원장.매출금액 = 전표.합계금액
                거래처원장.외상매출차변 = 전표.외상금액
                거래처원장.카드외상매출차변 = 전표.카드금액
                거래처원장.계정코드 = cls계정코드.상품매출
                If 전표.외상금액 <> 0d Then
                    거래처원장.계정코드 = cls계정코드.외상매출금
                End If

            Case cls전표종류.대체
                b기록 = False

            ' After-sales vouchers fill the same sales-side amounts as 매출, with an empty account
            ' code.
            Case cls전표종류.AS입고, cls전표종류.AS출고
                거래처원장.매출금액 = 전표.합계금액
                거래처원장.외상매출차변 = 전표.외상금액
                거래처원장.카드외상매출차변 = 전표.카드금액
                거래처원장.계정코드 = ""
                b기록 = True

            Case cls전표종류.재고조정
                b기록 = False

            ' Demo and consignment vouchers are written with all amounts still zero, so only the
            ' header fields reach the ledger.
            Case cls전표종류.데모수탁, cls전표종류.데모위탁
                b기록 = True

            Case cls전표종류.판매수탁, cls전표종류.판매위탁
                b기록 = True

            Case Else
                b기록 = False

        End Select

    End Sub

    ''' <summary>
    ''' Writes one partner-ledger row for the voucher and then updates the running balance with "+".
    ''' When the mapping clears b기록, the method exits the Try with bResult still True, so vouchers
    ''' that produce no row report success. b중복자료무시 is passed straight to the write.
    ''' </summary>
    Public Function 거래처원장기록(ByVal scrid As String, _
                              ByRef 전표 As cls전표, _
                              Optional ByVal b중복자료무시 As Boolean = False) As Boolean

        Dim bResult As Boolean = True
        Dim b기록 As Boolean = True
        Try
            Dim obj거래처원장 As New cls거래처원장("")

            '기존 거래처원장 수정
            분개내용을거래처원장에대입(obj거래처원장, 전표, b기록)
            If b기록 = False Then Exit Try
            bResult = obj거래처원장.write거래처원장레코드(scrid, obj거래처원장, DbManager.cls기록종류.추가, b중복자료무시)
            If bResult = False Then
                Exit Try
            End If

            ' Only vouchers that move money or sales value update the running balance. Demo and
            ' consignment rows are written to the ledger without touching it.
            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.매입, cls전표종류.매출, _
                     cls전표종류.AS선출고, cls전표종류.AS입고, cls전표종류.AS출고
                    bResult = obj거래처원장.write현잔액(scrid, "+")
                    If bResult = False Then
                        Exit Try
                    End If
            End Select

        Catch ex As Exception
            bResult = False
            Throw New Exception(ex.ToString)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Reruns the same mapping as 거래처원장기록, so the same voucher kinds are skipped and the object
    ''' carries the amounts recorded before, provided 전표 is unchanged. It then deletes by date,
    ''' number and partner code and updates the running balance with "-".
    ''' </summary>
    Private Function 거래처원장삭제(ByVal scrid As String, _
                              ByRef 전표 As cls전표) As Boolean

        Dim bResult As Boolean = True
        Dim b기록 As Boolean = True
        Try
            Dim obj거래처원장 As New cls거래처원장("")

            '거래처원장 삭제
            분개내용을거래처원장에대입(obj거래처원장, 전표, b기록)
            If b기록 = False Then Exit Try
            bResult = obj거래처원장.delete레코드(scrid, 전표.거래일자, 전표.전표번호, 전표.거래처코드)
            If bResult = False Then
                Exit Try
            End If

            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.매입, cls전표종류.매출, _
                     cls전표종류.AS선출고, cls전표종류.AS입고, cls전표종류.AS출고
                    '현잔액 수정
                    bResult = obj거래처원장.write현잔액(scrid, "-")
                    If bResult = False Then
                        Exit Try
                    End If
            End Select

        Catch ex As Exception
            bResult = False
            Throw New Exception(ex.ToString)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Records bank-account activity for income-type and expense-type vouchers. In single-account
    ''' mode, a voucher with no bank amount returns True immediately. Otherwise the staged temporary
    ''' bank rows are copied in and deleted, and this happens even when 은행금액 is zero.
    ''' </summary>
    Private Function 계좌내역기록(ByRef 전표 As cls전표) As Boolean
        Dim obj As cls은행계좌내역
        Dim bResult As Boolean = False
        Dim n입출금여부 As Integer
        Try
            If g_작업환경.b단일계좌사용 = True And 전표.은행금액 = 0d Then Return True

            obj = New cls은행계좌내역

            Select Case 전표.전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고
                    n입출금여부 = 1

                Case cls전표종류.출금, cls전표종류.매입
                    n입출금여부 = 2

                Case Else
                    bResult = True
                    Exit Try
            End Select

            With obj
                .거래일자 = 전표.거래일자
                .자료종류 = "0"
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                If g_작업환경.b단일계좌사용 = True Then
                    If 전표.은행금액 <> 0d Then
                        .거래처코드 = 전표.거래처코드
                        .계좌번호 = 전표.계좌번호
                        .적요 = 전표.적요
                        ' n입출금여부 is 1 for income kinds and 2 for expense kinds, so the bank amount
                        ' lands in 입금액 or 출금액. A row is written only when one of them is nonzero.
                        Select Case n입출금여부
                            Case 1
                                .입금액 = 전표.은행금액
                                .출금액 = 0d

                            Case 2
                                .입금액 = 0d
                                .출금액 = 전표.은행금액

                            Case Else
                                .입금액 = 0d
                                .출금액 = 0d

                        End Select
                        .비고 = 전표.비고
                        .폐기여부 = "N"
                        If .입금액 <> 0d Or .출금액 <> 0d Then
                            bResult = .write계좌내역레코드(obj, DbManager.cls기록종류.추가)
                            If bResult = False Then GoTo Exit_function
                        End If
                    End If
                Else
                    '중앙은행계좌내역 기록
                    bResult = .copy계좌내역임시레코드(obj)
                    ' Any failed copy or delete returns False through Exit_function, skipping the
                    ' success assignment.
                    If bResult = False Then GoTo Exit_function
                    '중앙은행계좌임시내역 자료 삭제
                    bResult = cls은행계좌내역.delete계좌내역임시레코드(전표.거래일자, 전표.전표번호)
                    If bResult = False Then GoTo Exit_function
                End If
            End With

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
Exit_function:
        Return bResult

    End Function

    ''' <summary>
    ''' Posts the voucher's accounting side in a fixed order: account-code lookup, ledger, daily
    ''' totals, bank, card, bill. The first False returns at once with the earlier records kept.
    ''' b일마감여부초기화 is passed only to the daily-total step.
    ''' </summary>
    Public Function 전표관련자료기록(ByVal scrid As String, _
                                      ByRef 전표 As cls전표, _
                                      Optional ByVal b일마감여부초기화 As Boolean = True _
                                      ) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료추가"
                msg = "전표관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If

            ' The lookup must precede 계정원장기록, because the bank debit and credit lines use
            ' 전표.계좌계정코드.
            If 전표.은행금액 <> 0d Then
                If cls은행계좌.get계좌계정코드(scrid, 전표.계좌번호, 전표.계좌계정코드) = False Then Return False
            End If

            '계정원장 기록
            If 계정원장기록(전표) = False Then Return False
            '계정일계 기록
            If 계정일계기록(전표, b일마감여부초기화) = False Then Return False
            '계좌내역 기록
            If 계좌내역기록(전표) = False Then Return False

            '신용카드내역 기록
            If 카드내역기록(전표) = False Then Return False
            '어음대장 기록
            If 어음대장기록(전표) = False Then Return False

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Records only the partner-ledger side, passing False so duplicate rows are not ignored. The
    ''' log pattern matches the other public methods: early returns and exceptions write no log
    ''' line.
    ''' </summary>
    Public Function 거래처관련자료기록(ByVal scrid As String, _
                                      ByRef 전표 As cls전표 _
                                      ) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        Try
            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료추가"
                msg = "거래처관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If

            '거래처원장 기록
            If 거래처원장기록(scrid, 전표, False) = False Then Return False

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function


#Region " 상품관련자료기록 "

    ''' <summary>
    ''' Handles purchase-price history and revaluation for one book row of a 매입 or 재고조정 voucher;
    ''' other kinds return True untouched. It writes a new price record when the price changed or
    ''' the voucher is being edited, then adds revaluation for the stock on hand to 전표. It must run
    ''' before 상품현재고기록, which overwrites 상품현재고 with the row's quantity change.
    ''' </summary>
    Private Function 상품매입가격관련자료기록(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장, _
                                  ByRef 상품현재고 As cls상품현재고, ByRef 상품매입가격 As cls상품매입가격, _
                                  ByVal str매입단가세액포함여부 As String, ByVal str이전매입가격세액포함여부 As String) As Boolean
        Try
            '매입단가 변동사항 기록
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    '매입단가 변동 여부 판단
                    If 매입매출장.이전단가 = 0d Then
                        상품매입가격.상품코드 = 매입매출장.상품코드
                        ' When the row has no previous price, the product's last purchase price
                        ' and its tax flag are loaded. A failed lookup returns False.
                        If 상품매입가격.get매입가격세액포함(매입매출장.이전단가, str이전매입가격세액포함여부) = False Then GoTo Exit_function
                    End If
                    '매입단가 변동 판단
                    If 매입매출장.수정전단가 = 0d AndAlso 매입매출장.단가 = 매입매출장.이전단가 Then
                        ' A new voucher (no pre-edit price) whose price equals the previous price
                        ' changes nothing. For example, 단가 10,000 against 이전단가 10,000 returns True
                        ' without a price write or a revaluation.
                        Return True
                    End If
                    ' d is the VAT multiplier; a rate of 10 gives 1.1. It converts prices between
                    ' tax-included and tax-excluded form.
                    Dim d As Double = (g_작업환경.d부가세율 + 100d) / 100d
                    With 상품매입가격
                        .상품코드 = 매입매출장.상품코드
                        .매입가격 = 매입매출장.단가
                        .매입가격세액포함 = "N"
                        If g_작업환경.b부가세포함매입단가 = True Then .매입가격세액포함 = "Y"

                        ' The stored price follows the global setting. A tax-included entry of
                        ' 11,000 with a tax-excluded setting is stored as 11,000 / 1.1 = 10,000,
                        ' and a tax-excluded 10,000 with a tax-included setting becomes 11,000,
                        ' both through round_internal.
                        If str매입단가세액포함여부 = "Y" And g_작업환경.b부가세포함매입단가 = False Then
                            If d <> 0d Then .매입가격 = cls작업환경.round_internal(.매입가격 / d)
                        End If
                        If str매입단가세액포함여부 = "N" And g_작업환경.b부가세포함매입단가 = True Then
                            .매입가격 = cls작업환경.round_internal(.매입가격 * d)
                        End If
                        ' Accumulated quantity and amount are taken from this row only, and the
                        ' amount uses the row's unconverted 단가.
                        .누적수량 = 매입매출장.수량
                        .누적매입금액 = 매입매출장.수량 * 매입매출장.단가
                        .폐기여부 = "N"
                        .최종거래일자 = 전표.거래일자
                        .최종전표번호 = 전표.전표번호

                        If .write레코드() = False Then GoTo Exit_function

                    End With

                    '재고자산평가손/익 계산
                    If 상품현재고.상품현재고 > 0d Then
                        ' Revaluation needs positive stock on hand, which here is the stock before
                        ' this row's quantity is applied. Both the new price and the old price
                        ' (pre-edit price when editing, otherwise previous price) are brought to
                        ' tax-excluded form first.
                        Dim n현재매입가격 As Double
                        Dim n당시매입단가 As Double
                        Dim n재고평가액 As Double
                        n현재매입가격 = 매입매출장.단가
                        If str매입단가세액포함여부 = "Y" Then
                            If d <> 0d Then n현재매입가격 = cls작업환경.round_internal(n현재매입가격 / d)
                        End If
                        If 매입매출장.수정전단가 <> 0d Then
                            n당시매입단가 = 매입매출장.수정전단가
                            If 매입매출장.수정전단가세액포함여부 = "Y" Then
                                If d <> 0d Then n당시매입단가 = cls작업환경.round_internal(n당시매입단가 / d)
                            End If
                        Else
                            n당시매입단가 = 매입매출장.이전단가
                            If str이전매입가격세액포함여부 = "Y" Then
                                If d <> 0d Then n당시매입단가 = cls작업환경.round_internal(n당시매입단가 / d)
                            End If
                        End If
                        ' The price difference times the stock gives the change in stock value:
                        ' new 10,500, old 10,000 and stock 20 add 10,000 to the gain. A negative
                        ' result is added to the loss as a positive amount.
                        n재고평가액 = (n현재매입가격 - n당시매입단가) * 상품현재고.상품현재고
                        If n재고평가액 < 0d Then
                            전표.재고자산평가손실 += n재고평가액 * -1d
                        Else
                            전표.재고자산평가이익 += n재고평가액
                        End If
                    End If

            End Select

            Return True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

Exit_function:
        Return False
    End Function

    ''' <summary>
    ''' Turns one book row into a stock change. All six stock fields are zeroed and only the field
    ''' matching the voucher kind gets the signed quantity, so a sale of 5 writes 상품현재고 = −5. Kinds
    ''' without a stock field skip the write and still return True.
    ''' </summary>
    Private Function 상품현재고기록(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장, _
                                  ByRef 상품현재고 As cls상품현재고) As Boolean
        Dim bResult As Boolean
        Dim bProcResult As Boolean
        Try
            bProcResult = True

            '상품현재고 초기화
            With 상품현재고
                ' The stock date comes from a fixed DbManager value parsed as a date, so every
                ' change goes to the same current-stock record for the product.
                .재고기준일자 = DateTime.Parse(DbManager.cls기준일자종류.현재고)
                .상품현재고 = 0d
                .상품AS현재고 = 0d
                .상품데모현재고 = 0d
                .상품수탁현재고 = 0d
                .상품데모출고수량 = 0d
                .상품위탁출고수량 = 0d
            End With

            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    상품현재고.상품현재고 = 매입매출장.수량
                Case cls전표종류.매출, cls전표종류.AS선출고
                    상품현재고.상품현재고 = -1d * 매입매출장.수량
                Case cls전표종류.AS입고
                    상품현재고.상품AS현재고 = 매입매출장.수량
                Case cls전표종류.AS출고
                    상품현재고.상품AS현재고 = -1d * 매입매출장.수량
                Case cls전표종류.데모수탁
                    상품현재고.상품데모현재고 = 매입매출장.수량
                Case cls전표종류.판매수탁
                    상품현재고.상품수탁현재고 = 매입매출장.수량
                Case cls전표종류.데모위탁
                    상품현재고.상품데모출고수량 = 매입매출장.수량
                Case cls전표종류.판매위탁
                    상품현재고.상품위탁출고수량 = 매입매출장.수량
                Case Else
                    bProcResult = False
            End Select

            If bProcResult = True Then
                If 상품현재고.write현재고() = False Then GoTo Exit_function
            End If

            bResult = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        Return bResult

Exit_function:
        Return False

    End Function

    ''' <summary>
    ''' Copies the voucher key and partner onto the book object. It also resets the voucher's
    ''' revaluation totals, so each product posting recomputes gains and losses from zero.
    ''' </summary>
    Private Sub 전표내용을매입매출장에대입(ByRef 전표 As cls전표, ByRef 매입매출장 As cls매입매출장)
        매입매출장.거래일자 = 전표.거래일자
        매입매출장.전표번호 = 전표.전표번호
        매입매출장.전표종류 = 전표.전표종류
        매입매출장.거래처코드 = 전표.거래처코드
        매입매출장.고객담당자 = 전표.고객담당자
        매입매출장.폐기여부 = "N"
        전표.재고자산평가이익 = 0d
        전표.재고자산평가손실 = 0d

    End Sub

    ''' <summary>
    ''' Loads the product's stock from the database and copies into 매입매출장.현재고 the bucket that
    ''' matches the voucher kind. After-sales kinds get 0. Returns False only when the load fails.
    ''' </summary>
    Private Function 매입매출장현재고대입(ByRef 상품현재고 As cls상품현재고, ByRef 매입매출장 As cls매입매출장) As Boolean

        If 상품현재고.get현재고() = False Then Return False

        With 매입매출장
            Select Case 매입매출장.전표종류
                Case cls전표종류.매입, cls전표종류.매출, _
                     cls전표종류.AS선출고, cls전표종류.재고조정
                    .현재고 = 상품현재고.상품현재고
                Case cls전표종류.데모수탁
                    .현재고 = 상품현재고.상품데모현재고
                Case cls전표종류.판매수탁
                    .현재고 = 상품현재고.상품수탁현재고
                Case cls전표종류.데모위탁
                    .현재고 = 상품현재고.상품데모출고수량
                Case cls전표종류.판매위탁
                    .현재고 = 상품현재고.상품위탁출고수량
                Case Else
                    .현재고 = 0d
            End Select
        End With

        Return True
    End Function

    ''' <summary>
    ''' Infers whether a row's unit price includes VAT. With VAT present, 수량 2, 단가 11,000 and 합계
    ''' 22,000 match and give "Y", while 단가 10,000 (20,000 ≠ 22,000) gives "N". Without VAT, a
    ''' supply amount that differs from 수량 × 단가 gives "Y". A zero quantity gives "".
    ''' </summary>
    Public Function get단가세액포함여부(ByRef 매입매출장 As cls매입매출장) As String
        '단가세액포함여부 : Y(포함), N(비포함)
        Dim str단가세액포함여부 As String = ""
        With 매입매출장
            If .수량 <> 0d Then
                If .부가세 <> 0d Then
                    If .합계금액 <> .수량 * .단가 Then
                        str단가세액포함여부 = "N"
                    Else
                        str단가세액포함여부 = "Y"
                    End If
                Else
                    If .공급가 <> .수량 * .단가 Then
                        str단가세액포함여부 = "Y"
                    Else
                        str단가세액포함여부 = "N"
                    End If
                End If
            Else
                str단가세액포함여부 = ""
            End If
        End With

        Return str단가세액포함여부
    End Function

    ''' <summary>
    ''' Posts every product row of the grid for any goods-moving voucher kind. For each row with a
    ''' product code it writes the book row, then updates purchase price and revaluation, then the
    ''' stock change. b전표갱신 marks an edit: pre-edit prices are read from the grid and the grid's
    ''' stock is kept instead of reloaded. Failures jump to Exit_function, so unlike the
    ''' early-return methods a failure is still logged.
    ''' </summary>
    Public Function 상품관련자료기록(ByVal scrid As String, ByRef 전표 As cls전표, _
                               ByRef spread매입매출장 As FarPoint.Win.Spread.FpSpread, _
                               ByVal COL_상품코드 As Integer, _
                               ByVal COL_현재고 As Integer, _
                               ByVal COL_수량 As Integer, ByVal COL_단가 As Integer, _
                               ByVal COL_공급가 As Integer, ByVal COL_부가세 As Integer, _
                               ByVal COL_합계금액 As Integer, ByVal COL_비고 As Integer, _
                               ByVal COL_이전단가 As Integer, ByVal COL_이전단가세액포함여부 As Integer, _
                               ByVal COL_수정전단가 As Integer, ByVal COL_수정전단가세액포함여부 As Integer, _
                               ByVal b전표갱신 As Boolean) As Boolean

        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        '원자료 변수
        Dim str매입단가세액포함여부 As String
        Dim str매출단가세액포함여부 As String = "N"
        str매입단가세액포함여부 = "N"
        ' The tax flags start from the global settings and are replaced by each row whose
        ' inference is not empty. A row with zero quantity therefore reuses the flag of the last
        ' row that had one.
        If g_작업환경.b부가세포함매입단가 = True Then str매입단가세액포함여부 = "Y"
        If g_작업환경.b부가세포함단가 = True Then str매출단가세액포함여부 = "Y"
        Try
            ' Invalid kinds throw before the log message is built, so they produce no log line.
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, _
                     cls전표종류.재고조정, cls전표종류.AS입고, _
                     cls전표종류.AS출고, cls전표종류.데모수탁, cls전표종류.데모위탁, _
                     cls전표종류.판매수탁, cls전표종류.판매위탁

                Case Else
                    Throw New Exception("전표종류 '" & 전표.전표종류 & "'는 잘못된 값입니다.")
            End Select

            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료추가"
                msg = "상품관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가"
            End If

            Dim obj매입매출장 As New cls매입매출장("")
            Dim obj상품현재고 As New cls상품현재고
            Dim obj상품매입가격 As New cls상품매입가격("")

            Dim n행 As Integer
            Dim str단가세액포함여부 As String

            전표내용을매입매출장에대입(전표, obj매입매출장)

            ' Every sheet row is visited, and rows with an empty product code are skipped. Numeric
            ' cells go through checknull with "D" and text cells with "S".
            For n행 = 0 To spread매입매출장.ActiveSheet.RowCount - 1
                obj매입매출장.상품코드 = Trim(spread매입매출장.ActiveSheet.Cells(n행, COL_상품코드).Text)
                obj상품현재고.상품코드 = obj매입매출장.상품코드
                obj상품매입가격.상품코드 = obj매입매출장.상품코드
                If obj매입매출장.상품코드 <> "" Then
                    With spread매입매출장.ActiveSheet
                        obj매입매출장.현재고 = cls공통.checknull(.Cells(n행, COL_현재고).Text, "D")
                        obj매입매출장.수량 = cls공통.checknull(.Cells(n행, COL_수량).Text, "D")
                        obj매입매출장.단가 = cls공통.checknull(.Cells(n행, COL_단가).Text, "D")
                        obj매입매출장.공급가 = cls공통.checknull(.Cells(n행, COL_공급가).Text, "D")
                        obj매입매출장.부가세 = cls공통.checknull(.Cells(n행, COL_부가세).Text, "D")
                        obj매입매출장.합계금액 = cls공통.checknull(.Cells(n행, COL_합계금액).Text, "D")
                        obj매입매출장.이전단가 = cls공통.checknull(.Cells(n행, COL_이전단가).Text, "D")
                        obj매입매출장.이전단가세액포함여부 = cls공통.checknull(.Cells(n행, COL_이전단가세액포함여부).Text, "S")

                        ' On a new voucher the pre-edit fields are cleared, so 상품매입가격관련자료기록 treats
                        ' the row as new and uses the previous price as the old price.
                        If b전표갱신 = True Then
                            obj매입매출장.수정전단가 = cls공통.checknull(.Cells(n행, COL_수정전단가).Text, "D")
                            obj매입매출장.수정전단가세액포함여부 = cls공통.checknull(.Cells(n행, COL_수정전단가세액포함여부).Text, "S")
                        Else
                            obj매입매출장.수정전단가 = 0d
                            obj매입매출장.수정전단가세액포함여부 = ""
                        End If

                    End With
                    obj매입매출장.비고 = cls공통.checknull(Trim(spread매입매출장.ActiveSheet.Cells(n행, COL_비고).Text), "S")

                    str단가세액포함여부 = get단가세액포함여부(obj매입매출장)

                    Select Case 전표.전표종류
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                            If str단가세액포함여부 <> "" Then
                                str매입단가세액포함여부 = str단가세액포함여부
                            End If
                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                            If str단가세액포함여부 <> "" Then
                                str매출단가세액포함여부 = str단가세액포함여부
                            End If
                        Case Else

                    End Select

                    ' The grid's stock goes onto the stock object first. On a new voucher
                    ' 매입매출장현재고대입 then overwrites it with the stored stock, and revaluation later
                    ' reads this value before 상품현재고기록 replaces it with the quantity change.
                    obj상품현재고.상품현재고 = obj매입매출장.현재고

                    If b전표갱신 = False Then
                        If 매입매출장현재고대입(obj상품현재고, obj매입매출장) = False Then GoTo Exit_function
                    End If

                    ' A row without a previous price takes the product's last purchase price,
                    ' whatever voucher that price came from.
                    If obj매입매출장.이전단가 = 0d Then
                        '매입매출장 전표의 상품에 이전단가가 없는 경우 상품매입가격 파일에서 해당상품의 최종매입가격을 구한다.
                        '전표번호는 무시한다.
                        If obj상품매입가격.get매입가격세액포함(obj매입매출장.이전단가, obj매입매출장.이전단가세액포함여부) = False Then GoTo Exit_function
                    End If

                    If obj매입매출장.write레코드(DbManager.cls기록종류.추가) = False Then GoTo Exit_function

                    ' A missing tax flag for the previous price falls back to the purchase-price
                    ' setting before it is used to convert that price in revaluation.
                    str단가세액포함여부 = obj매입매출장.이전단가세액포함여부
                    If str단가세액포함여부 = "" Then
                        str단가세액포함여부 = "N"
                        If g_작업환경.b부가세포함매입단가 = True Then str단가세액포함여부 = "Y"
                    End If

                    If 상품매입가격관련자료기록(전표, obj매입매출장, obj상품현재고, obj상품매입가격, _
                                     str매입단가세액포함여부, str단가세액포함여부) = False Then GoTo Exit_function

                    If 상품현재고기록(전표, obj매입매출장, obj상품현재고) = False Then GoTo Exit_function

                End If
            Next
            bResult = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
Exit_function:
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult
    End Function

    ''' <summary>
    ''' Posts product rows from a list grid with fixed columns (code 14, quantity 8, price 9, supply
    ''' 10, VAT 11, total 12, memo 13), for 매입 or 매출 only. Besides the revaluation totals it resets
    ''' and rebuilds 전표.매출원가, which 분개_매출전표 later posts. Stock and the last purchase price are
    ''' always loaded from the database rather than the grid.
    ''' </summary>
    Public Function 상품관련자료기록_일괄처리(ByVal scrid As String, ByRef 전표 As cls전표, _
                               ByRef spread상품리스트 As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim bResult As Boolean = False
        Dim msg As String
        Dim titleMsg As String
        '원자료 변수
        Dim str매입단가세액포함여부 As String
        Dim str매출단가세액포함여부 As String = "N"
        str매입단가세액포함여부 = "N"
        If g_작업환경.b부가세포함단가 = True Then str매출단가세액포함여부 = "Y"
        If g_작업환경.b부가세포함매입단가 = True Then str매입단가세액포함여부 = "Y"
        Try
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출

                Case Else
                    Throw New Exception("매입 또는 매출전표가 아닙니다.")
            End Select

            If g_작업환경.b로그기록여부_전표상세 = True Then
                titleMsg = "자료추가"
                msg = "상품관련자료[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & _
                      CStr(전표.전표번호) & ", " & 전표.거래처명 & "(" & 전표.거래처코드 & ")] 추가(일괄처리)"
            End If

            Dim obj매입매출장 As New cls매입매출장("")
            Dim obj상품현재고 As New cls상품현재고
            Dim obj상품매입가격 As New cls상품매입가격("")

            Dim n행 As Integer
            Dim str단가세액포함여부 As String

            With obj매입매출장
                .거래일자 = 전표.거래일자
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                .거래처코드 = 전표.거래처코드
                .고객담당자 = 전표.고객담당자
                .폐기여부 = "N"

                전표.재고자산평가이익 = 0d
                전표.재고자산평가손실 = 0d
                전표.매출원가 = 0d
            End With

            For n행 = 0 To spread상품리스트.ActiveSheet.RowCount - 1
                obj매입매출장.init수량금액()

                '수량금액변수가 초기화 되므로 체크는 수량금액초기화 이후에 실행되어야 한다.
                obj매입매출장.상품코드 = Trim(spread상품리스트.ActiveSheet.Cells(n행, 14).Text)

                obj상품현재고.상품코드 = obj매입매출장.상품코드
                obj상품매입가격.상품코드 = obj매입매출장.상품코드
                If obj매입매출장.상품코드 <> "" Then
                    obj매입매출장.수량 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 8).Text), "D")
                    obj매입매출장.단가 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 9).Text), "D")
                    obj매입매출장.공급가 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 10).Text), "D")
                    obj매입매출장.부가세 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 11).Text), "D")
                    obj매입매출장.비고 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 13).Text), "S")
                    obj매입매출장.합계금액 = cls공통.checknull(Trim(spread상품리스트.ActiveSheet.Cells(n행, 12).Text), "D")

                    '수량이 0인 자료에 대한 처리 추가: 전표_입력_거래처_리스트에서 입력폼으로 전송시 누계금액이 반영되지 않는 문제, '20160705
                    If obj매입매출장.수량 = 0d Then
                        ' With zero quantity the row is kept but its money fields are cleared, so
                        ' it adds nothing to totals or cost of sales.
                        obj매입매출장.공급가 = 0d
                        obj매입매출장.부가세 = 0d
                        obj매입매출장.합계금액 = 0d
                    End If

                    ' Same inference as get단가세액포함여부, written inline. The starting "Y" is always
                    ' overwritten by one of the branches.
                    str단가세액포함여부 = "Y"
                    With obj매입매출장
                        If .수량 <> 0d Then
                            If .부가세 <> 0d Then
                                If .합계금액 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "N"
                                Else
                                    str단가세액포함여부 = "Y"
                                End If
                            Else
                                If .공급가 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "Y"
                                Else
                                    str단가세액포함여부 = "N"
                                End If
                            End If
                        Else
                            str단가세액포함여부 = ""
                        End If
                    End With

                    Select Case 전표.전표종류
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                            If str단가세액포함여부 <> "" Then
                                str매입단가세액포함여부 = str단가세액포함여부
                            End If

                            ' When prices are kept tax-included but the row's price was
                            ' tax-excluded, the price is rebuilt from the total: 합계 22,000 over 수량
                            ' 2 gives 11,000.
                            If g_작업환경.b부가세포함매입단가 = True And str단가세액포함여부 = "N" Then
                                With obj매입매출장
                                    If .수량 <> 0d Then
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If

                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                            If str단가세액포함여부 <> "" Then
                                str매출단가세액포함여부 = str단가세액포함여부
                            End If
                            If g_작업환경.b부가세포함단가 = True And str단가세액포함여부 = "N" Then
                                With obj매입매출장
                                    If .수량 <> 0d Then
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If
                        Case Else

                    End Select

                    If 매입매출장현재고대입(obj상품현재고, obj매입매출장) = False Then GoTo Exit_function

                    ' 이전단가 is always refreshed from the purchase-price history here, so any grid
                    ' value is not used.
                    If obj상품매입가격.get매입가격세액포함(obj매입매출장.이전단가, obj매입매출장.이전단가세액포함여부) = False Then GoTo Exit_function
                    ' Cost of sales is quantity times the tax-excluded last purchase price, added
                    ' for every row whether the voucher is 매입 or 매출. Three units at a tax-included
                    ' 11,000 with VAT 10 add 3 × 10,000 = 30,000.
                    If obj매입매출장.이전단가세액포함여부 = "Y" Then
                        전표.매출원가 += obj매입매출장.수량 * cls작업환경.round_internal(obj매입매출장.이전단가 / ((g_작업환경.d부가세율 + 100d) / 100d))
                    Else
                        전표.매출원가 += obj매입매출장.수량 * obj매입매출장.이전단가
                    End If

                    If obj매입매출장.write레코드(DbManager.cls기록종류.추가) = False Then
                        GoTo Exit_function
                    End If

                    ' Only purchases update the price history. The fetched tax flag of the
                    ' previous price is passed as loaded, without the blank-to-setting fallback
                    ' used in 상품관련자료기록.
                    If 전표.전표종류 = cls전표종류.매입 Then
                        If 상품매입가격관련자료기록(전표, obj매입매출장, obj상품현재고, obj상품매입가격, _
                                         str매입단가세액포함여부, obj매입매출장.이전단가세액포함여부) = False Then
                            GoTo Exit_function
                        End If
                    End If

                    If 상품현재고기록(전표, obj매입매출장, obj상품현재고) = False Then
                        GoTo Exit_function
                    End If

                End If
            Next

            bResult = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
Exit_function:
        If g_작업환경.b로그기록여부_전표상세 = True Then
            If bResult = True Then
                msg += " 성공."
            Else
                msg += " 실패."
            End If
            cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, msg, titleMsg, "1", 0)
        End If
        Return bResult

    End Function

    ''' <summary>
    ''' Posts a single product row per call, with the same logic as 상품관련자료기록_일괄처리 but without
    ''' logging. Callers pass b첫행 = True for the first row of a voucher to reset the revaluation and
    ''' cost totals, and False for later rows so the totals accumulate across calls on the same 전표.
    ''' </summary>
    Public Function 상품관련자료기록_개별처리(ByVal scrid As String, _
                                           ByVal b첫행 As Boolean, ByRef 전표 As cls전표, _
                                           ByVal str품번 As String, ByVal d수량 As Double, _
                                           ByVal d단가 As Double, ByVal d공급가액 As Double, _
                                           ByVal d세액 As Double, ByVal d합계금액 As Double, _
                                           ByVal str비고 As String) As Boolean
        Dim bResult As Boolean = False
        '원자료 변수
        Dim str매입단가세액포함여부 As String
        Dim str매출단가세액포함여부 As String = "N"
        str매입단가세액포함여부 = "N"
        If g_작업환경.b부가세포함단가 = True Then str매출단가세액포함여부 = "Y"
        If g_작업환경.b부가세포함매입단가 = True Then str매입단가세액포함여부 = "Y"
        Try
            Select Case 전표.전표종류
                Case cls전표종류.매입, cls전표종류.매출

                Case Else
                    Throw New Exception("매입 또는 매출전표가 아닙니다.")
            End Select

            Dim obj매입매출장 As New cls매입매출장("")
            Dim obj상품현재고 As New cls상품현재고
            Dim obj상품매입가격 As New cls상품매입가격("")

            Dim str단가세액포함여부 As String

            With obj매입매출장
                .거래일자 = 전표.거래일자
                .전표번호 = 전표.전표번호
                .전표종류 = 전표.전표종류
                .거래처코드 = 전표.거래처코드
                .고객담당자 = 전표.고객담당자
                .폐기여부 = "N"

                ' Resetting only on the first row lets 매출원가 and the revaluation totals add up
                ' across separate calls; passing True again mid-voucher discards the rows already
                ' totalled.
                If b첫행 = True Then
                    전표.재고자산평가이익 = 0d
                    전표.재고자산평가손실 = 0d
                    전표.매출원가 = 0d
                End If

                .init수량금액()

                '수량금액변수가 초기화 되므로 체크는 수량금액초기화 이후에 실행되어야 한다.
                .상품코드 = str품번

                obj상품현재고.상품코드 = .상품코드
                obj상품매입가격.상품코드 = .상품코드
                If .상품코드 <> "" Then
                    .수량 = d수량
                    .단가 = d단가
                    .공급가 = d공급가액
                    .부가세 = d세액
                    .비고 = str비고
                    .합계금액 = d합계금액

                    '수량이 0인 자료에 대한 처리 추가: 전표_입력_거래처_리스트에서 입력폼으로 전송시 누계금액이 반영되지 않는 문제, '20160705
                    If .수량 = 0d Then
                        .공급가 = 0d
                        .부가세 = 0d
                        .합계금액 = 0d
                    End If

                    str단가세액포함여부 = "Y"
                    With obj매입매출장
                        If .수량 <> 0d Then
                            If .부가세 <> 0d Then
                                If .합계금액 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "N"
                                Else
                                    str단가세액포함여부 = "Y"
                                End If
                            Else
                                If .공급가 <> .수량 * .단가 Then
                                    str단가세액포함여부 = "Y"
                                Else
                                    str단가세액포함여부 = "N"
                                End If
                            End If
                        Else
                            str단가세액포함여부 = ""
                        End If
                    End With

                    Select Case 전표.전표종류
                        Case cls전표종류.매입, cls전표종류.재고조정, cls전표종류.데모수탁, cls전표종류.판매수탁
                            If str단가세액포함여부 <> "" Then
                                str매입단가세액포함여부 = str단가세액포함여부
                            End If
                            ' The same rebuild as the batch path: with tax-included prices and an
                            ' "N" row, 단가 becomes 합계 / 수량 when the quantity is nonzero.
                            If g_작업환경.b부가세포함매입단가 = True And str단가세액포함여부 = "N" Then
                                With obj매입매출장
                                    If .수량 <> 0d Then
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If


                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.데모위탁, cls전표종류.판매위탁
                            If str단가세액포함여부 <> "" Then
                                str매출단가세액포함여부 = str단가세액포함여부
                            End If
                            If g_작업환경.b부가세포함단가 = True And str단가세액포함여부 = "N" Then
                                With obj매입매출장
                                    If .수량 <> 0d Then
                                        .단가 = cls작업환경.round_internal(.합계금액 / .수량)
                                    End If
                                End With
                            End If
                        Case Else

                    End Select

                    ' Stock and the last purchase price are loaded from the database for this row
                    ' before cost of sales is added and the row is written.
                    If 매입매출장현재고대입(obj상품현재고, obj매입매출장) = False Then GoTo Exit_function

                    If obj상품매입가격.get매입가격세액포함(obj매입매출장.이전단가, obj매입매출장.이전단가세액포함여부) = False Then GoTo Exit_function
                    If obj매입매출장.이전단가세액포함여부 = "Y" Then
                        전표.매출원가 += obj매입매출장.수량 * cls작업환경.round_internal(obj매입매출장.이전단가 / ((g_작업환경.d부가세율 + 100d) / 100d))
                    Else
                        전표.매출원가 += obj매입매출장.수량 * obj매입매출장.이전단가
                    End If
                    If obj매입매출장.write레코드(DbManager.cls기록종류.추가) = False Then
                        GoTo Exit_function
                    End If
                    If 전표.전표종류 = cls전표종류.매입 Then
                        If 상품매입가격관련자료기록(전표, obj매입매출장, obj상품현재고, obj상품매입가격, _
                                         str매입단가세액포함여부, obj매입매출장.이전단가세액포함여부) = False Then GoTo Exit_function
                    End If

                    If 상품현재고기록(전표, obj매입매출장, obj상품현재고) = False Then GoTo Exit_function

                End If
            End With
            bResult = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
Exit_function:
        Return bResult
    End Function

    ''' <summary>
    ''' Writes one book row for a 재고조정 voucher and applies its quantity as a stock change; a
    ''' positive quantity raises stock and a negative one lowers it. It skips purchase-price history
    ''' and revaluation; any revaluation for the voucher comes from elsewhere through 전표. Other
    ''' voucher kinds throw.
    ''' </summary>
    Public Function 상품관련자료기록_재고조정(ByRef 전표 As cls전표, ByVal str상품코드 As String, _
                                    ByVal n현재고 As Double, ByVal n수량 As Double, _
                                    ByVal d단가 As Double, ByVal d합계금액 As Double, ByVal str비고 As String) As Boolean
        Dim bResult As Boolean
        Try
            Select Case 전표.전표종류
                Case cls전표종류.재고조정

                Case Else
                    Throw New Exception("전표종류 '" & 전표.전표종류 & "'는 재고조정 전표가 아닙니다.")
            End Select

            Dim obj매입매출장 As New cls매입매출장("")
            Dim obj상품현재고 As New cls상품현재고
            Dim obj상품매입가격 As New cls상품매입가격("")

            With obj매입매출장
                전표내용을매입매출장에대입(전표, obj매입매출장)
                .상품코드 = str상품코드
                obj상품현재고.상품코드 = .상품코드
                obj상품매입가격.상품코드 = .상품코드
                If .상품코드 <> "" Then
                    .수량 = n수량
                    .단가 = d단가
                    ' The previous price is set to the given price and its tax flag follows the
                    ' purchase-price setting, so the stored row carries no price change.
                    .이전단가 = d단가
                    .이전단가세액포함여부 = "N"
                    If g_작업환경.b부가세포함매입단가 = True Then
                        .이전단가세액포함여부 = "Y"
                    End If
                    .합계금액 = d합계금액
                    .공급가 = .합계금액
                    .부가세 = 0d
                    ' The total is split using the voucher's VAT rate: 11,000 at rate 10 gives
                    ' supply 11,000 / 1.1 = 10,000 and VAT 1,000. A zero rate keeps the whole
                    ' total as supply and VAT at zero.
                    If 전표.부가세율 <> 0d Then
                        .공급가 = cls작업환경.round_internal(.합계금액 / ((전표.부가세율 + 100d) / 100d))
                        .부가세 = .합계금액 - .공급가
                    End If
                    .현재고 = n현재고
                    .비고 = str비고
                    If .write레코드(DbManager.cls기록종류.추가) = False Then
                        GoTo Exit_function
                    End If

                    ' The stock change uses this row's quantity as given. A failed write or stock
                    ' update jumps to Exit_function and returns False, while success falls through
                    ' to Return bResult.
                    If 상품현재고기록(전표, obj매입매출장, obj상품현재고) = False Then GoTo Exit_function
                End If
            End With
            bResult = True

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
        Return bResult
Exit_function:
        Return False

    End Function

#End Region


End Class
