' Builds a per-product stock ledger in a FarPoint spread sheet from the purchase/sales ledger
' table. The function first asks get이월재고 for opening balances and narrows them to the requested
' slip kind. It then runs an ODBC query filtered by dates, slip kinds, customer name, product and
' disposal flag, and walks the rows in date order. Output is an opening 이월 row, one row per slip,
' a 월계 row plus a new 이월 row at each month change, and a closing 월계 and 누계. Month changes are
' found only by comparing consecutive rows, so the query's ordering is required.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports telreno.Common
Imports FarPoint.Win.Spread

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns False when get이월재고 fails or any exception is caught, True otherwise. n건수 receives
    ''' the number of slip rows read, not the number of sheet rows written. strFieldsArray must hold
    ''' at least COL_COUNT field names, one per detail column.
    ''' </summary>
    Public Function loadSpread상품별재고장2(ByVal scrid As String, ByRef spread상품별재고장 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal 검색조건 As cls매입매출장검색조건, ByRef n건수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim n입고수량 As Double
        Dim n출고수량 As Double
        Dim n단가 As Double
        Dim n재고가 As Double
        Dim bSuccess As Boolean

        Dim sqlCmd As OdbcCommand
        Dim sqlReader As OdbcDataReader
        Dim SQL As String

        ' Opening totals, shown on the first 이월 row and on the lone 이월 row when the query returns
        ' nothing.
        Dim m_total입고량, m_total출고량, m_total재고량 As Double

        ' Despite the name, the m_lastMonth_ values are cumulative running totals from the opening
        ' balance through the current row. The m_nextMonth_ values hold sums for the current month
        ' only.
        Dim m_lastMonth_입고량, m_lastMonth_출고량 As Double
        Dim m_lastMonth_재고량 As Double
        Dim m_nextMonth_입고량합, m_nextMonth_출고량합, m_nextMonth_재고량 As Double
        Dim nStockQty As Double
        Dim n입고금액 As Double
        Dim n재고금액 As Double
        Dim n기준단가 As Double
        ' Carry-forward quantities per consignment kind from get이월재고; they replace the opening
        ' totals when that slip kind is requested.
        Dim n이월_AS, n이월_데모수탁, n이월_판매수탁, n이월_데모위탁, n이월_판매위탁 As Double
        Dim p_dbl As Double

        Dim sTEMP, s폐기여부, s전표종류 As String
        Dim idx As Integer
        Dim newdate As DateTime

        Dim nNextRow As Integer
        Dim nCurrentMonth, nNextMonth As Integer

        Dim n기초수량 As Double
        Dim n기초단가 As Double
        Dim n수량 As Long

        Dim sVALUE As String

        Try
            bSuccess = True

            n건수 = 0

            s폐기여부 = "N"
            If b폐기여부 = True Then
                s폐기여부 = "Y"
            End If


            ' The sheet is emptied before anything else, so a previous result is gone even if this
            ' call fails.
            spread상품별재고장.ActiveSheet.RowCount = 0

            ' Both the opening-balance choice and the slip-kind filter below depend on 전표종류, so an
            ' empty value is rejected up front.
            If 검색조건.전표종류 = "" Then
                Throw New Exception("검색조건에 전표종류가 지정되지 않았습니다.")
            End If


            m_total입고량 = 0.0#
            m_total출고량 = 0.0#
            m_total재고량 = 0.0#

            ' get이월재고 fills all these values through ByRef. On failure the function jumps to
            ' ExitFunction before any command or reader has been set up.
            If get이월재고(검색조건.상품코드, 검색조건.시작일자, n입고금액, _
                    m_total입고량, m_total출고량, n재고금액, n기준단가, n이월_데모위탁, n이월_판매위탁, n이월_AS _
                    , n이월_데모수탁, n이월_판매수탁, _
                    m_total재고량, n기초수량, n기초단가, False) = False Then
                bSuccess = False
                GoTo ExitFunction
            End If
            If n기초수량 = 0 Then n기초수량 = 1.0E+99

            ' 매입 keeps the totals from get이월재고. Consignment kinds replace them with their single
            ' carry quantity. sTEMP picks the sign used later: 차 means stock = in - out, 대 means
            ' stock = out - in. For example, 데모위탁 with carry 5 gives 입고 0, 출고 5, 재고 5.
            Select Case 검색조건.전표종류
                Case cls전표종류.매입 : sTEMP = "차"

                Case cls전표종류.AS입고
                    m_total입고량 = n이월_AS
                    m_total출고량 = 0
                    m_total재고량 = n이월_AS
                    sTEMP = "차"

                Case cls전표종류.데모수탁
                    m_total입고량 = n이월_데모수탁
                    m_total출고량 = 0
                    m_total재고량 = n이월_데모수탁
                    sTEMP = "차"

                Case cls전표종류.판매수탁
                    m_total입고량 = n이월_판매수탁
                    m_total출고량 = 0
                    m_total재고량 = n이월_판매수탁
                    sTEMP = "차"

                Case cls전표종류.데모위탁
                    m_total입고량 = 0
                    m_total출고량 = n이월_데모위탁
                    m_total재고량 = n이월_데모위탁
                    sTEMP = "대"

                Case cls전표종류.판매위탁
                    m_total입고량 = 0
                    m_total출고량 = n이월_판매위탁
                    m_total재고량 = n이월_판매위탁
                    sTEMP = "대"
            End Select

            DbManager.setodbcCmd(sqlCmd, sqlReader)

            SQL = ""

            If SQL <> "" Then SQL = SQL & " and "
            ' This condition is always present, so the final WHERE clause is never empty and later
            ' checks on SQL <> "" are always true.
            SQL = SQL & " 입출.자료종류='0'"

            ' Year 1 is the default DateTime value and means no bound. Dates go in as
            ' ToShortDateString between DbManager.DATE_QT, so the current culture's short date
            ' format reaches the SQL text.
            If 검색조건.시작일자.Year <> 1 Then
                If SQL <> "" Then SQL = SQL & " and "
                SQL = SQL & " 입출.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If SQL <> "" Then SQL = SQL & " and "
                SQL = SQL & " 입출.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            End If

            ' The trailing " and " is added before the kind filter; Case Else strips it again so
            ' no dangling and remains.
            If SQL <> "" Then SQL = SQL & " and "

            Select Case 검색조건.전표종류
                Case cls전표종류.매입
                    ' The 매입 view mixes purchases, sales, stock adjustments and AS pre-shipments
                    ' into one general stock movement.
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.매입 & "' or 입출.전표종류='" & cls전표종류.매출 & "'" & _
                          "  or 입출.전표종류='" & cls전표종류.재고조정 & "' OR 입출.전표종류='" & cls전표종류.AS선출고 & "')"
                Case cls전표종류.AS입고
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.AS입고 & "' or 입출.전표종류='" & cls전표종류.AS출고 & "')"
                Case cls전표종류.데모수탁
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.데모수탁 & "')"
                Case cls전표종류.판매수탁
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.판매수탁 & "')"
                Case cls전표종류.데모위탁
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.데모위탁 & "')"
                Case cls전표종류.판매위탁
                    SQL = SQL & " (입출.전표종류='" & cls전표종류.판매위탁 & "')"
                Case Else
                    SQL = SQL.Substring(0, SQL.Length - " and ".Length)
            End Select

            '20090825
            If 검색조건.검색어 <> "" Then

                ' With a separate customer master, the filter uses the configured name field. If
                ' that field name is blank the filter is skipped, matching the missing join below.
                ' Single quotes are doubled in every user-supplied value.
                If g_작업환경.DB분리여부_거래처마스터 Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            If SQL <> "" Then SQL = SQL & " and "
                            SQL = SQL & " 거래처." & .거래처명 & " like '%" & Replace(검색조건.검색어, "'", "''") & "%'"
                        End If
                    End With
                Else
                    If SQL <> "" Then SQL = SQL & " and "
                    SQL = SQL & " 거래처.거래처명 like '%" & Replace(검색조건.검색어, "'", "''") & "%'"
                End If

            End If
            '20090825

            Dim sTEMP2 As String
            sTEMP2 = ""
            ' Without a product code, all products share one running balance.
            If 검색조건.상품코드 <> "" Then
                sTEMP2 = sTEMP2 & " 입출.상품코드='" & Replace(검색조건.상품코드, "'", "''") & "'"
            End If
            If sTEMP2 <> "" Then
                If SQL <> "" Then SQL = SQL & " and "
                SQL = SQL & "(" & sTEMP2 & ")"
            End If

            If SQL <> "" Then SQL = SQL & " and "
            SQL = SQL & " 입출.폐기여부='" & s폐기여부 & "'"

            If SQL <> "" Then
                SQL = " where " & SQL
            End If

            ' sTEMP2 is reused here as the extra select column for the customer name.
            Dim sJOIN1 As String

            '20090903
            If g_작업환경.DB분리여부_거래처마스터 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        sTEMP2 = ",거래처." & .거래처명 & " as 거래처명"

                        sJOIN1 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & " on 입출.거래처코드=거래처." & .거래처코드
                    Else
                        ' A constant empty column keeps 거래처명 readable by name in the loop even
                        ' without a join.
                        sTEMP2 = ",'' as 거래처명"

                        sJOIN1 = ""
                    End If
                End With
            Else
                sTEMP2 = ",거래처.거래처명"
                sJOIN1 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & _
                                                        " on 입출.거래처코드=거래처.거래처코드"
            End If
            '20090903

            sqlCmd.CommandText = "select 입출.*" & sTEMP2 & _
                                " from " & TBLNAME_매입매출장 & " as 입출" & _
                                sJOIN1 & SQL & _
                                " order by 입출.거래일자, 입출.전표번호"
            ' The order by date and slip number is what makes month-change detection and running
            ' balances correct.
            sqlReader = sqlCmd.ExecuteReader

            nNextRow = 0

            While (sqlReader.Read())
                n건수 = n건수 + 1

                With sqlReader
                    s전표종류 = Trim(cls공통.checknull(.GetValue(.GetOrdinal("전표종류")), "S"))

                    ' Only on the first row: writes the opening 이월 row, seeds cumulative totals
                    ' from the opening values, zeroes monthly sums and sets nCurrentMonth as
                    ' year*100+month. For example, 2009-03-15 gives 200903. An empty result is
                    ' handled after the loop instead.
                    If nNextRow = 0 Then
                        spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                        spread상품별재고장.ActiveSheet.Rows(nNextRow).ForeColor = FCOLOR_이월
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "") ' 거래일자
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "이월") ' 전표종류

                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_total입고량)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_total출고량)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_total재고량)
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 7, "0") ' 단가

                        nNextRow = nNextRow + 1

                        m_lastMonth_입고량 = m_total입고량
                        m_lastMonth_출고량 = m_total출고량
                        m_lastMonth_재고량 = m_total재고량

                        m_nextMonth_입고량합 = 0.0#
                        m_nextMonth_출고량합 = 0.0#
                        m_nextMonth_재고량 = 0.0#

                        newdate = DateTime.Parse(cls공통.checknull(.GetValue(.GetOrdinal("거래일자")), "S"))
                        nCurrentMonth = newdate.Year * 100 + newdate.Month
                    End If

                    n입고수량 = 0.0#
                    n출고수량 = 0.0#

                    n단가 = 0.0#

                    nStockQty = 0.0#

                    ' The price is read for every row whatever its kind.
                    n단가 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("단가")), "D"))

                    ' Purchases, adjustments and AS inbound count as 입고; sales, AS pre-shipments
                    ' and AS outbound count as 출고. Kinds not listed leave both at 0 but still
                    ' produce a detail row.
                    Select Case s전표종류
                        Case cls전표종류.매입
                            n입고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.매출
                            n출고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.AS선출고
                            n출고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.재고조정
                            n입고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.AS입고
                            n입고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.AS출고
                            n출고수량 = CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D"))

                        Case cls전표종류.데모수탁
                            ' 수탁 kinds use the sign: positive is incoming, negative is outgoing by
                            ' absolute value. CLng rounds to a whole number (halves to even), so
                            ' fractions are lost. For example, -2 gives 출고 2; zero falls to the
                            ' outgoing branch as 0.
                            n수량 = CLng(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D")))
                            '20090908
                            If n수량 > 0 Then
                                n입고수량 = n수량
                            Else
                                n출고수량 = n수량 * -1
                            End If

                        Case cls전표종류.판매수탁
                            ' 20081206
                            n수량 = CLng(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D")))
                            If n수량 > 0 Then
                                n입고수량 = n수량
                            Else
                                n출고수량 = n수량 * -1
                            End If

                        Case cls전표종류.데모위탁
                            '20090908
                            n수량 = CLng(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D")))
                            ' 위탁 kinds reverse the sign: positive is outgoing, negative is
                            ' incoming. For example, 3 gives 출고 3 and -1 gives 입고 1.
                            If n수량 > 0 Then
                                n출고수량 = n수량
                            Else
                                n입고수량 = n수량 * -1
                            End If

                        Case cls전표종류.판매위탁
                            ' 20081206
                            n수량 = CLng(CDbl(cls공통.checknull(.GetValue(.GetOrdinal("수량")), "D")))
                            If n수량 > 0 Then
                                n출고수량 = n수량
                            Else
                                n입고수량 = n수량 * -1
                            End If
                    End Select

                    '************************************************************
                    newdate = DateTime.Parse(cls공통.checknull(.GetValue(.GetOrdinal("거래일자")), "S"))

                    nNextMonth = newdate.Year * 100 + newdate.Month

                    ' Runs before the current row's quantities are added, so that row counts
                    ' toward the new month. It writes the finished month's 월계, then an 이월 row with
                    ' cumulative totals through that month, then clears the monthly sums. Months
                    ' with no rows produce no rows at all.
                    If nCurrentMonth <> nNextMonth Then
                        '제품별 월계
                        spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                        spread상품별재고장.ActiveSheet.Rows(nNextRow).BackColor = COLOR_월계
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "") ' 거래일자
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "월계") ' 전표종류

                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_nextMonth_입고량합)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_nextMonth_출고량합)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_nextMonth_재고량)
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 7, "0") ' 단가


                        nNextRow = nNextRow + 1
                        '*******************************************************

                        spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                        ' Unlike the first 이월 row, this one leaves column 7 unset.
                        spread상품별재고장.ActiveSheet.Rows(nNextRow).ForeColor = FCOLOR_이월
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "") ' 거래일자
                        spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "이월") ' 전표종류

                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_lastMonth_입고량)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_lastMonth_출고량)
                        spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_lastMonth_재고량)

                        nNextRow = nNextRow + 1

                        nCurrentMonth = nNextMonth

                        m_nextMonth_입고량합 = 0.0#
                        m_nextMonth_출고량합 = 0.0#
                        m_nextMonth_재고량 = 0.0#
                    End If
                    '************************************************************


                    '************************************************************
                    '전월합계.. 월계
                    m_nextMonth_입고량합 = m_nextMonth_입고량합 + n입고수량
                    m_nextMonth_출고량합 = m_nextMonth_출고량합 + n출고수량
                    ' sTEMP is Nothing for kinds not handled above, and VB treats Nothing = "" as
                    ' True, so those follow the 차 rule. Monthly stock is the month's net movement
                    ' only, without the opening balance.
                    If sTEMP = "차" Or sTEMP = "" Then
                        m_nextMonth_재고량 = m_nextMonth_입고량합 - m_nextMonth_출고량합
                    Else
                        m_nextMonth_재고량 = m_nextMonth_출고량합 - m_nextMonth_입고량합
                    End If
                    '************************************************************


                    '************************************************************
                    '전월재고 + 금월입고 - 금월출고
                    m_lastMonth_입고량 = m_lastMonth_입고량 + n입고수량
                    m_lastMonth_출고량 = m_lastMonth_출고량 + n출고수량
                    ' Cumulative stock. Example for 차: opening 10, in 4 gives 14, then out 6 gives
                    ' 8. For 대: opening 5, out 2 gives 7.
                    If sTEMP = "차" Or sTEMP = "" Then
                        m_lastMonth_재고량 = m_lastMonth_재고량 + (n입고수량 - n출고수량)
                    Else
                        m_lastMonth_재고량 = m_lastMonth_재고량 + (n출고수량 - n입고수량)
                    End If
                    '************************************************************

                    '************************************************************
                    n입고금액 = n입고금액 + (n단가 * n입고수량)

                    p_dbl = m_lastMonth_입고량
                    If p_dbl = 0 Then p_dbl = 1
                    n재고가 = cls작업환경.round_internal(n입고금액 / p_dbl)

                    ' The detail row goes below any summary rows just added for a month change.
                    spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                    ' Detail cells follow strFieldsArray, whereas summary rows write the fixed
                    ' columns 2, 4, 5, 6 and 7 regardless of this mapping.
                    For idx = 0 To COL_COUNT - 1 Step 1
                        sVALUE = ""

                        Select Case strFieldsArray(idx)
                            Case "거래일자"
                                sVALUE = Trim(cls공통.checknull(.GetValue(.GetOrdinal(strFieldsArray(idx))), "S"))
                                If sVALUE <> "" Then
                                    newdate = DateTime.Parse(sVALUE)
                                    sVALUE = newdate.ToShortDateString
                                End If

                            Case "전표종류"
                                sVALUE = Trim(cls공통.checknull(sqlReader.Item(strFieldsArray(idx)), "S"))
                                ' Shown as the kind name, "=", then the raw code.
                                sVALUE = cls전표.get전표종류명(sVALUE) & "=" & sVALUE

                            Case "단가"
                                sVALUE = cls작업환경.format_internal_price(n단가)

                            Case "입고수량"
                                ' Zero quantities are left blank so only the moving side shows.
                                If n입고수량 <> 0 Then
                                    sVALUE = cls작업환경.format_internal_qty(n입고수량) ' 수량
                                End If
                            Case "출고수량"
                                If n출고수량 <> 0 Then
                                    sVALUE = cls작업환경.format_internal_qty(n출고수량) ' 수량
                                End If
                            Case "재고수량"
                                ' Shows the cumulative balance after this row, not the row's own
                                ' quantity.
                                sVALUE = cls작업환경.format_internal_qty(m_lastMonth_재고량) ' 수량
                            Case "거래처명"
                                ' The stock-adjustment pseudo customer gets the fixed name instead
                                ' of the joined one.
                                If Trim(cls공통.checknull(sqlReader("거래처코드"), "S")) = 거래처코드_재고조정 Then
                                    sVALUE = 거래처명_재고조정
                                Else
                                    sVALUE = cls공통.checknull(sqlReader("거래처명"), "S")
                                End If
                            Case Else
                                ' An empty field name leaves the column blank.
                                If strFieldsArray(idx) <> "" Then
                                    sVALUE = cls공통.checknull(.GetValue(.GetOrdinal(strFieldsArray(idx))), "S")
                                End If
                        End Select


                        spread상품별재고장.ActiveSheet.Cells(nNextRow, idx).Text = sVALUE
                    Next

                    nNextRow = nNextRow + 1
                End With

            End While

            ' With no rows, only the opening 이월 row appears. Otherwise the last month's 월계 is
            ' written, then a 누계 holding opening plus all movements.
            If n건수 = 0 Then
                spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                spread상품별재고장.ActiveSheet.Rows(nNextRow).ForeColor = FCOLOR_이월
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "") ' 거래일자
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "이월") ' 전표종류

                spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_total입고량)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_total출고량)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_total재고량)
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 7, "0") ' 단가
            Else
                spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                spread상품별재고장.ActiveSheet.Rows(nNextRow).BackColor = COLOR_월계
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "") ' 거래일자
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "월계") ' 전표종류

                spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_nextMonth_입고량합)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_nextMonth_출고량합)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_nextMonth_재고량)

                nNextRow = nNextRow + 1
                spread상품별재고장.ActiveSheet.AddRows(nNextRow, 1)
                spread상품별재고장.ActiveSheet.Rows(nNextRow).BackColor = COLOR_누계
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 0, "")
                spread상품별재고장.ActiveSheet.SetValue(nNextRow, 2, "누계")

                spread상품별재고장.ActiveSheet.Cells(nNextRow, 4).Text = cls작업환경.format_internal_qty(m_lastMonth_입고량)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 5).Text = cls작업환경.format_internal_qty(m_lastMonth_출고량)
                spread상품별재고장.ActiveSheet.Cells(nNextRow, 6).Text = cls작업환경.format_internal_qty(m_lastMonth_재고량)
            End If


            ' Only reached on success; resetodbcCmd after the Try then releases the command and
            ' reader.
            sqlReader.Close()

        Catch ex As Exception
            ' Rows already added before the failure stay on the sheet; the error is shown through
            ' disErrMsg under scrid.
            bSuccess = False
            DbManager.resetodbcCmd(sqlCmd, sqlReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        DbManager.resetodbcCmd(sqlCmd, sqlReader)
        Return bSuccess

' Reached only by the GoTo after a failed get이월재고, returning False.
ExitFunction:
        Return bSuccess

    End Function
End Class
