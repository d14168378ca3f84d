' Builds a per-product stock ledger in a FarPoint spread. loadSpread상품별재고장 first takes opening
' quantities and price extremes from get이월재고. It then builds a filtered ledger query, joined to
' the voucher table and optionally to the customer master, and reads the results row by row. Each
' row adds its inbound and outbound quantities to monthly and running totals, updates the running
' lowest and highest purchase price, and is appended to the sheet. Outside the recent-ten mode, a
' carry-forward row opens the sheet, a monthly subtotal and a new carry-forward row are inserted
' at every month change, and a final monthly row and a cumulative row close it. The nested cls재고종류
' holds the stock-kind codes that choose both the carry-forward figures and the voucher types
' queried.
Imports System.Data.Odbc
Partial Public Class cls매입매출장
    ''' <summary>
    ''' Returns True on success and False when get이월재고 fails or an exception is caught. n건수 receives
    ''' the number of ledger rows read. For each column index, strFieldsArray gives the reader field
    ''' name used by columns 0 and 2 and by the default column case.
    ''' </summary>
    Public Function loadSpread상품별재고장(ByRef spread상품별재고장 As FarPoint.Win.Spread.FpSpread, _
                                           ByVal strFieldsArray() As String, _
                                           ByVal COL_COUNT As Integer, _
                                           ByVal 검색조건 As cls매입매출장검색조건, _
                                           ByRef n건수 As Integer, _
                                           Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim rtn As Boolean = True
        Dim 매입수량_매입단가 As Double
        Dim 이월수량_매입추가 As Double
        Dim 이월수량_매출추가 As Double
        Dim 이월수량_AS As Double
        Dim 이월수량_데모 As Double
        Dim 이월수량_수탁 As Double
        Dim 이월단가 As Double
        Dim 이월수량_매입 As Double
        Dim 이월수량_매출 As Double
        Dim 이월수량_재고 As Double
        Dim dt금액 As Double
        Dim 최근단가 As Double
        Dim 최저단가 As Double
        Dim 최고단가 As Double
        Dim 매입단가 As Double
        Dim 매출단가 As Double
        Dim 매입수량 As Double
        Dim 매출수량 As Double
        Dim 월계매입수량 As Double
        Dim 월계매출수량 As Double
        Dim 월계재고수량 As Double
        Dim 누계매입수량 As Double
        Dim 누계매출수량 As Double
        Dim 누계재고수량 As Double
        Dim 매입단가_평균 As Double
        Dim prev_month As Integer
        ' Turns a percentage into a multiplier: a rate of 10 gives (10 + 100) / 100 = 1.1. The
        ' fallback to 1.1 applies only when this result is exactly zero.
        Dim 부가세율 As Double = (g_작업환경.d부가세율 + 100) / 100
        If 부가세율 = 0 Then
            부가세율 = 1.1
        End If
        Dim str전표종류명 As String = "차"
        Dim cmd구매 As System.Data.Odbc.OdbcCommand = Nothing
        Dim rs구매 As System.Data.Odbc.OdbcDataReader = Nothing
        Try

            이월수량_매입 = 0
            이월수량_매출 = 0
            이월수량_재고 = 0
            ' Fills the opening purchase, sale and stock quantities, the latest and carry unit
            ' prices, the AS, demo and consignment quantities, the price extremes and the
            ' quantity-times-price accumulator for the product before the start date. On failure
            ' the method returns before the command is set up.
            If Not Me.get이월재고(검색조건.상품코드, 검색조건.시작일자, 매입수량_매입단가, 이월수량_매입, 이월수량_매출, _
                           이월수량_매출추가, 이월수량_매입추가, 최근단가, 이월단가, _
                           이월수량_AS, 이월수량_데모, 이월수량_수탁, _
                           이월수량_재고, 최저단가, 최고단가, _
                           False) Then
                Return False
            End If
            ' A zero lowest price means none was found, so it becomes a 1.0E+99 sentinel that any
            ' real purchase price will undercut. Column 5 stays blank while the sentinel remains.
            If 최저단가 = 0 Then 최저단가 = 1.0E+99
            Dim d거래일자 As Date
            ' Adjusts the carry-forward to the requested stock kind. General stock adds the extra
            ' purchase and sale quantities but keeps the stock figure from get이월재고. AS, demo and
            ' consignment stock use their own quantity as both purchase and stock, with zero
            ' sales.
            Select Case 검색조건.재고종류
                Case cls재고종류.상품
                    이월수량_매입 = 이월수량_매입 + 이월수량_매입추가
                    이월수량_매출 = 이월수량_매출 + 이월수량_매출추가
                Case cls재고종류.AS상품
                    이월수량_매입 = 이월수량_AS
                    이월수량_매출 = 0
                    이월수량_재고 = 이월수량_매입 - 이월수량_매출
                Case cls재고종류.데모상품
                    이월수량_매입 = 이월수량_데모
                    이월수량_매출 = 0
                    이월수량_재고 = 이월수량_매입 - 이월수량_매출
                Case cls재고종류.수탁상품
                    이월수량_매입 = 이월수량_수탁
                    이월수량_매출 = 0
                    이월수량_재고 = 이월수량_매입 - 이월수량_매출
            End Select

            Dim str폐기여부 As String = "N"
            If b폐기여부 Then str폐기여부 = "Y"

            ' Clears the sheet, so the row index i월계시작행 below, starting at 0, always points at the
            ' next free row.
            spread상품별재고장.ActiveSheet.RowCount = 0

            DbManager.setodbcCmd(cmd구매, rs구매)

            Dim str조건 As String = ""
            Dim str조건_상품코드 As String

            ' Each clause is joined with ' and ' only when something comes before it. The first
            ' clause fixes 자료종류 to '0'.
            If str조건 <> "" Then str조건 = str조건 & " and "
            str조건 = str조건 & " 입출.자료종류='" & "0" & "'"

            ' Year 1 is the year of an unset Date, so an unset start or end date puts no bound on
            ' that side.
            If 검색조건.시작일자.Year <> 1 Then
                If str조건 <> "" Then str조건 = str조건 & " and "
                str조건 = str조건 & " 입출.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            End If
            If 검색조건.종료일자.Year <> 1 Then
                If str조건 <> "" Then str조건 = str조건 & " and "
                str조건 = str조건 & " 입출.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            End If
            If str조건 <> "" Then str조건 = str조건 & " and "
            ' Picks the voucher types for each stock kind. For general stock, the two outbound
            ' consignment types are included only when b위탁출고수량포함 is set.
            Select Case 검색조건.재고종류
                Case cls재고종류.상품
                    str조건 = str조건 & " ("
                    str조건 = str조건 & " 입출.전표종류='" & cls전표종류.매입 & "'" _
                        & " or 입출.전표종류='" & cls전표종류.매출 & "'" _
                        & "  or 입출.전표종류='" & cls전표종류.재고조정 & "'" _
                        & " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                    If 검색조건.b위탁출고수량포함 Then
                        str조건 = str조건 & " or 입출.전표종류='" & cls전표종류.데모위탁 & "'"
                        str조건 = str조건 & " or 입출.전표종류='" & cls전표종류.판매위탁 & "'"
                    End If
                    str조건 = str조건 & ")"
                Case cls재고종류.AS상품
                    str조건 = str조건 & " (입출.전표종류='" & cls전표종류.AS입고 & "'" _
                        & " or 입출.전표종류='" & cls전표종류.AS출고 & "')"
                Case cls재고종류.데모상품
                    str조건 = str조건 & " (입출.전표종류='" & cls전표종류.데모수탁 & "')"
                Case cls재고종류.수탁상품
                    str조건 = str조건 & " (입출.전표종류='" & cls전표종류.판매수탁 & "')"
            End Select

            ' ODBC parameters are positional, so the search-term parameter must be added before
            ' the product-code one, in the same order as their ? markers in str조건. The term is
            ' wrapped in % for a substring match.
            If 검색조건.검색어 <> "" Then
                If g_작업환경.DB분리여부_거래처마스터 Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        If .거래처명 <> "" Then
                            If str조건 <> "" Then str조건 = str조건 & " and "
                            str조건 = str조건 & " 거래처." & .거래처명 & " like ?"
                            cmd구매.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                        End If
                    End With
                Else
                    If str조건 <> "" Then str조건 = str조건 & " and "
                    str조건 = str조건 & " 거래처.거래처명 like ?"
                    cmd구매.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                End If
            End If

            str조건_상품코드 = ""
            If 검색조건.상품코드 <> "" Then
                str조건_상품코드 = str조건_상품코드 & " 입출.상품코드=?"
                cmd구매.Parameters.AddWithValue("상품코드", 검색조건.상품코드)
            End If

            If str조건_상품코드 <> "" Then
                If str조건 <> "" Then str조건 = str조건 & " and "
                str조건 = str조건 & "(" & str조건_상품코드 & ")"
            End If

            If str조건 <> "" Then str조건 = str조건 & " and "
            ' Without b폐기여부, rows whose 폐기여부 is anything but 'Y' are kept, including NULL and
            ' empty values. With b폐기여부, only 'Y' rows are kept.
            If Not b폐기여부 Then
                str조건 = str조건 & " (입출.폐기여부 <> 'Y' or 입출.폐기여부 IS NULL OR 입출.폐기여부 = '')"
            Else
                str조건 = str조건 & " 입출.폐기여부='Y'"
            End If

            If str조건 <> "" Then str조건 = " where " & str조건

            Dim str필드_거래처명 As String
            Dim str조인_거래처 As String
            ' When the customer-master field info names a 거래처명 column, the customer table is
            ' left-joined on that info's 거래처코드 column. Otherwise no join is made, and 거래처명 comes
            ' back as an empty string so that column 4 still finds the field.
            With g_작업환경.m_cls거래처마스터_필드정보
                If .거래처명 <> "" Then
                    str필드_거래처명 = ",거래처." & .거래처명 & " as 거래처명"
                    str조인_거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 _
                        & " as 거래처" _
                        & " on 입출.거래처코드=거래처." & .거래처코드
                Else
                    str필드_거래처명 = ",'' as 거래처명"
                    str조인_거래처 = ""
                End If
            End With
            Dim strOrder거래일자 As String = ""
            Dim str제한TOP As String = ""
            Dim str제한LIMIT As String = ""
            ' Recent-transaction mode sorts newest first and limits the result to ten rows, using
            ' LIMIT on MySQL and TOP elsewhere. It also suppresses every carry-forward and
            ' subtotal row written below.
            If 검색조건.b최근거래순서 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    str제한LIMIT = " LIMIT 10"
                Else
                    str제한TOP = " TOP 10 "
                End If

                strOrder거래일자 = " DESC"
            End If
            ' The voucher table is left-joined on date and voucher number to bring in the five
            ' payment amounts that column 12 turns into abbreviations.
            cmd구매.CommandText = "select " & str제한TOP _
                                        & " 입출.* " & str필드_거래처명 _
                                        & ",전표.외상금액, 전표.현금금액, 전표.은행금액, 전표.카드금액, 전표.어음금액" _
                                        & " from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출" _
                                        & str조인_거래처 _
                                        & " left join " & cls전표.TBLNAME_전표 & " 전표" _
                                        & " on 입출.거래일자=전표.거래일자 and 입출.전표번호=전표.전표번호" _
                                        & str조건 _
                                        & " order by 입출.거래일자 " & strOrder거래일자 & ", 입출.전표번호" & strOrder거래일자 & str제한LIMIT

            rs구매 = cmd구매.ExecuteReader

            ' i월계시작행 is the index of the next row to add. Every inserted row, whether summary or
            ' detail, advances it by one.
            Dim i월계시작행 As Integer = 0
            n건수 = 0
            Dim str전표종류 As String
            Do While rs구매.Read()

                n건수 = n건수 + 1

                str전표종류 = Trim(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("전표종류")), "S"))
                ' True only for the first record in normal mode, since the index becomes 1 right
                ' afterwards. It writes the opening carry-forward row, seeds the running totals
                ' from it, zeroes the monthly totals and takes the first record's month as the
                ' current month.
                If i월계시작행 = 0 And 검색조건.b최근거래순서 = False Then   '처음
                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).ForeColor = FCOLOR_이월
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "이월")
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(이월수량_매입)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(이월수량_매출)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(이월수량_재고)
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 1, "0")

                    i월계시작행 = i월계시작행 + 1

                    누계매입수량 = 이월수량_매입
                    누계매출수량 = 이월수량_매출
                    누계재고수량 = 이월수량_재고
                    월계매입수량 = 0
                    월계매출수량 = 0
                    월계재고수량 = 0

                    d거래일자 = Date.Parse(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("거래일자")), "S"))

                    prev_month = d거래일자.Month
                End If

                매입수량 = 0
                매출수량 = 0
                매입단가 = 0
                매출단가 = 0

                ' Maps each voucher type to an inbound or outbound quantity. Purchases, stock
                ' adjustments and AS receipts count as inbound; sales, AS pre-shipments and AS
                ' shipments count as outbound. Unit prices are read only for purchases, sales and
                ' AS pre-shipments.
                Select Case str전표종류

                    Case cls전표종류.매입
                        매입수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                        매입단가 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("단가")), "D"))
                        ' This is the price used for the low/high range. With VAT-inclusive
                        ' purchase prices enabled and no VAT on the row, a price of 1000 becomes
                        ' 1100 at a 1.1 multiplier.
                        dt금액 = 매입단가
                        If g_작업환경.b부가세포함매입단가 Then
                            If CDbl(cls공통.checknull(rs구매("부가세"), "D")) = 0 Then
                                dt금액 = 매입단가 * 부가세율
                            End If
                        End If
                        If dt금액 < 최저단가 Then
                            최저단가 = dt금액
                        End If
                        If dt금액 > 최고단가 Then
                            최고단가 = dt금액
                        End If
                    Case cls전표종류.매출
                        매출수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                        매출단가 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("단가")), "D"))
                    Case cls전표종류.AS선출고
                        매출수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                        매출단가 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("단가")), "D"))
                    Case cls전표종류.재고조정
                        매입수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))

                    Case cls전표종류.AS입고
                        매입수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                    Case cls전표종류.AS출고
                        매출수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                    ' Inbound consignment rows with a negative quantity are treated as outbound: a
                    ' quantity of -3 becomes 3 sold and 0 bought. Outbound consignment rows below
                    ' mirror this.
                    Case cls전표종류.데모수탁, cls전표종류.판매수탁
                        매입수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                        If 매입수량 < 0 Then
                            매출수량 = 매입수량 * -1
                            매입수량 = 0
                        End If
                    Case cls전표종류.데모위탁, cls전표종류.판매위탁
                        매출수량 = CDbl(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("수량")), "D"))
                        If 매출수량 < 0 Then
                            매입수량 = 매출수량 * -1
                            매출수량 = 0

                        End If
                End Select
                d거래일자 = Date.Parse(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal("거래일자")), "S"))

                Dim i거래일자_월 As Integer
                i거래일자_월 = d거래일자.Month


                ' A month change writes the previous month's subtotal row, then a carry-forward
                ' row holding the cumulative totals so far. Both are written before the current
                ' record is added to any total, so that record counts toward the new month.
                If prev_month <> i거래일자_월 And 검색조건.b최근거래순서 = False Then
                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).BackColor = COLOR_월계

                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "월계")
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(월계매입수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(월계매출수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(월계재고수량)
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 1, "0")

                    i월계시작행 = i월계시작행 + 1

                    '이월
                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).ForeColor = FCOLOR_이월
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "이월")

                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(누계매입수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(누계매출수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(누계재고수량)
                    i월계시작행 = i월계시작행 + 1

                    prev_month = i거래일자_월
                    월계매입수량 = 0
                    월계매출수량 = 0
                    월계재고수량 = 0
                End If


                월계매입수량 = 월계매입수량 + 매입수량
                월계매출수량 = 월계매출수량 + 매출수량

                ' Monthly stock is the month's inbound minus its outbound, so 5 in and 2 out gives
                ' 3. Cumulative stock instead adds each row's net change to the carry-forward
                ' stock.
                If str전표종류명 = "차" Or str전표종류명 = "" Then
                    월계재고수량 = 월계매입수량 - 월계매출수량
                Else
                    월계재고수량 = 월계매출수량 - 월계매입수량
                End If


                누계매입수량 = 누계매입수량 + 매입수량
                누계매출수량 = 누계매출수량 + 매출수량

                If str전표종류명 = "차" Or str전표종류명 = "" Then
                    누계재고수량 = 누계재고수량 + 매입수량 - 매출수량
                Else
                    누계재고수량 = 누계재고수량 + 매출수량 - 매입수량
                End If

                매입수량_매입단가 = 매입수량_매입단가 + dt금액 * 매입수량


                Dim divisor As Double = 누계매입수량
                ' A zero divisor is replaced by 1, so the division does not fail before any
                ' inbound quantity exists.
                If divisor = 0 Then
                    divisor = 1
                End If
                매입단가_평균 = cls작업환경.round_internal(매입수량_매입단가 / divisor)

                spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)


                ' Fills each of the COL_COUNT columns. Named cases compute their own text; any
                ' other column copies the field named in strFieldsArray and stays empty when that
                ' name is blank.
                For icol As Integer = 0 To COL_COUNT - 1

                    Dim col As String = ""

                    '거래일자
                    Select Case icol
                        Case 0
                            col = Trim(cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal(strFieldsArray(icol))), "S"))

                            If col <> "" Then
                                d거래일자 = Date.Parse(col)
                                col = d거래일자.ToShortDateString
                            End If
                        Case 2
                            col = Trim(cls공통.checknull(rs구매(strFieldsArray(icol)), "S"))
                            ' Shows the voucher type as its name, an equals sign and its code.
                            col = cls전표.get전표종류명(col) & "=" & col
                        Case 5
                            ' Columns 5 and 6 show the running lowest and highest purchase price
                            ' as of this row, including the carry-forward prices.
                            If 최저단가 <> 1.0E+99 Then
                                col = cls작업환경.format_internal_price(최저단가)
                            End If
                        Case 6
                            col = cls작업환경.format_internal_price(최고단가)
                        Case 7
                            col = ""
                            If 매입수량 <> 0 Then
                                col = cls작업환경.format_internal_qty(매입수량)
                            End If
                            ' The inbound-quantity cell of AS pre-shipment and stock-adjustment
                            ' rows gets its own background colour.
                            Select Case str전표종류
                                Case cls전표종류.AS선출고
                                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, icol).BackColor = BCOLOR_AS선출고
                                Case cls전표종류.재고조정
                                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, icol).BackColor = BCOLOR_재고조정
                            End Select
                        Case 8
                            col = ""
                            If 매입수량 <> 0 Then
                                col = cls작업환경.format_internal_price(매입단가)
                            End If
                        Case 9
                            col = ""
                            If 매출수량 <> 0 Then
                                col = cls작업환경.format_internal_qty(매출수량)
                            End If
                        Case 10
                            col = ""
                            If 매출수량 <> 0 Then
                                col = cls작업환경.format_internal_price(매출단가)
                            End If
                        Case 11
                            col = cls작업환경.format_internal_qty(누계재고수량)
                        Case 4

                            ' Stock-adjustment rows show the fixed adjustment label in place of
                            ' the joined customer name.
                            If Trim(cls공통.checknull(rs구매("거래처코드"), "S")) = 거래처코드_재고조정 Then
                                col = 거래처명_재고조정

                            Else
                                col = cls공통.checknull(rs구매("거래처명"), "S")
                            End If
                        Case 12
                            ' Lists each non-zero payment amount as an abbreviation, joined by
                            ' '+'. For example, a row with credit and card amounts gives '외+카'.
                            If CDbl(cls공통.checknull(rs구매("외상금액"), "D")) <> 0 Then
                                If col <> "" Then
                                    col = col & "+"
                                End If
                                col = col & "외"
                            End If
                            If CDbl(cls공통.checknull(rs구매("현금금액"), "D")) <> 0 Then
                                If col <> "" Then
                                    col = col & "+"
                                End If
                                col = col & "현"
                            End If
                            If CDbl(cls공통.checknull(rs구매("은행금액"), "D")) <> 0 Then
                                If col <> "" Then
                                    col = col & "+"
                                End If
                                col = col & "은"
                            End If
                            If CDbl(cls공통.checknull(rs구매("카드금액"), "D")) <> 0 Then
                                If col <> "" Then
                                    col = col & "+"
                                End If
                                col = col & "카"
                            End If
                            If CDbl(cls공통.checknull(rs구매("어음금액"), "D")) <> 0 Then
                                If col <> "" Then
                                    col = col & "+"
                                End If
                                col = col & "어"
                            End If
                        Case Else
                            If strFieldsArray(icol) <> "" Then
                                col = cls공통.checknull(rs구매.GetValue(rs구매.GetOrdinal(strFieldsArray(icol))), "S")
                            End If
                    End Select

                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, icol).Text = col
                Next icol

                i월계시작행 = i월계시작행 + 1

            Loop

            ' After the loop in normal mode: with no records, only the opening carry-forward row
            ' is written. Otherwise the last month's subtotal row and a cumulative total row close
            ' the sheet.
            If Not 검색조건.b최근거래순서 Then
                If n건수 = 0 Then
                    '건수가 없을때도
                    '월계, 누계 하지 않기로

                    '이월
                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).ForeColor = FCOLOR_이월
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "이월")
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(이월수량_매입)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(이월수량_매출)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(이월수량_재고)
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 1, "0")

                Else
                    '월계
                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).BackColor = COLOR_월계

                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "월계")
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(월계매입수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(월계매출수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(월계재고수량)

                    i월계시작행 = i월계시작행 + 1

                    spread상품별재고장.ActiveSheet.AddRows(i월계시작행, 1)
                    spread상품별재고장.ActiveSheet.Rows(i월계시작행).BackColor = COLOR_누계
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 0, "")
                    spread상품별재고장.ActiveSheet.SetValue(i월계시작행, 4, "누계")

                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 7).Text = cls작업환경.format_internal_qty(누계매입수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 9).Text = cls작업환경.format_internal_qty(누계매출수량)
                    spread상품별재고장.ActiveSheet.Cells(i월계시작행, 11).Text = cls작업환경.format_internal_qty(누계재고수량)

                End If
            End If
            ' On success the reader is closed here. The resetodbcCmd call after the Try runs on
            ' both the success path and the exception path.
            rs구매.Close()


        Catch exp As Exception
            ' Restores the default cursor, shows the full exception text and makes the method
            ' return False. Rows already added stay on the sheet.
            spread상품별재고장.Cursor = Cursors.Default
            MsgBox(exp.ToString, MsgBoxStyle.Critical)
            rtn = False
        End Try
        DbManager.resetodbcCmd(cmd구매, rs구매)
        Return rtn
    End Function

    '검색조건.재고종류 값: 상품(일반재고), AS, 데모, 수탁 재고
    Public Class cls재고종류
        ''' <summary>
        ''' Both Select Case blocks in loadSpread상품별재고장 compare 검색조건.재고종류 with these codes.
        ''' </summary>
        Public Const 상품 As String = "0"
        Public Const AS상품 As String = "1"
        Public Const 데모상품 As String = "2"
        Public Const 수탁상품 As String = "3"
    End Class
End Class
