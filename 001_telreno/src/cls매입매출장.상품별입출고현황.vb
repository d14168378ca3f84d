' Builds a per-product stock movement ledger in a FarPoint spread from the 매입매출장 table for one
' search condition. It first gets opening carry-forward quantities through get이월재고. It then builds
' a filtered SQL query whose positional ODBC parameters are added in the same order as their
' placeholders, and reads rows ordered by date and voucher number. Each record becomes one
' movement row: its quantity goes into one field of a cls누계수량 chosen by voucher type, then is
' added to a monthly subtotal (합계_상품별) and to a running total (누계_상품별) that starts from the
' carry-forward. A month change inserts a 월계 row and a fresh 이월 row ahead of the movement, and the
' end of the data adds a last 월계 row and a 누계 row.
Imports System.Data.Odbc

Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns True when the grid was rebuilt, including when the query finds no rows, and returns
    ''' False when get이월재고 fails. strFieldsArray maps a column index to a result-set field name for
    ''' columns without their own case, and COL_COUNT columns are written for each movement row.
    ''' b폐기여부 selects rows whose 폐기여부 is Y instead of N.
    ''' </summary>
    Public Function loadSpread상품별입출고현황(ByRef spread상품별입출고현황 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal 검색조건 As cls매입매출장검색조건, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread상품별입출고현황 = True
        Dim n이월금액 As Double
        Dim 매입단가 As Double
        Dim 매출단가 As Double
        Dim n이월재고단가 As Double
        Dim n이월수량 As Double
        Dim n대상월 As Integer
        Dim n이월단가 As Double

        Dim sql조건 As String
        Dim str폐기여부 As String
        Dim str상품별 As String
        Dim strSQL_fields As String
        Dim strSQL_join As String

        ' 해당일자_매입매출 holds only the current record's quantities and is reset for each record.
        ' 합계_상품별 sums the current month, 누계_상품별 sums everything from the carry-forward onward, and
        ' 이월_매입누계 holds the carry-forward itself.
        Dim 해당일자_매입매출 As New cls누계수량
        Dim 이월_매입누계 As New cls누계수량
        Dim 합계_상품별 As New cls누계수량
        Dim 누계_상품별 As New cls누계수량

        Dim strLabel As String = "차"

        Dim i As Integer
        Dim n현재월 As Integer
        Dim n행위치 As Integer
        Dim strTemp As String
        Dim str전표종류 As String
        Dim n매입누계 As Double

        Try
            Dim 해당일자 As Date

            With spread상품별입출고현황
                ' The grid is emptied first, so every row below is inserted in order from index 0,
                ' with n행위치 tracking the row being filled.
                .ActiveSheet.RowCount = 0
            End With

            With 이월_매입누계
                .Reset()
                ' get이월재고 is given the carry-forward fields of 이월_매입누계 plus n이월금액, n이월수량 and
                ' n이월재고단가 for the searched product and start date. On False the method returns
                ' False, leaving the grid empty.
                If get이월재고(검색조건.상품코드, _
                    검색조건.시작일자, n이월금액, _
                    .매입, _
                    .매출, _
                    .AS선출고, _
                    .재고조정, _
                    .데모출입, _
                    .위탁출입, _
                    .AS입출, _
                    .데모입출, _
                    .수탁입출, _
                    .재고수량, _
                    n이월수량, n이월재고단가, False) = False Then
                    Return False
                End If
            End With

            If n이월수량 = 0 Then n이월수량 = 1.0E+99 '나눗셈 에러 방지..

            ' str폐기여부 is concatenated into the SQL as a literal and can only be Y or N.
            str폐기여부 = "N"
            If b폐기여부 Then str폐기여부 = "Y"

            Call DbManager.setodbcCmd(odbcCmd, odbcRd)
            ' ODBC binds ? placeholders by position, so the AddWithValue calls below must run in
            ' the same order as their placeholders appear in sql조건: 검색어 first, then 상품코드.
            odbcCmd.Parameters.Clear()

            '검색조건 설정하기=========================================================================================================================
            sql조건 = ""
            ' sql조건 is still empty here, so the condition list always begins with 자료종류='0'.
            If sql조건 <> "" Then sql조건 &= " and "
            sql조건 &= " 입출.자료종류='0'"

            ' A year of 1 is the default Date value and means no lower bound. The date is written
            ' as a literal in the current culture's short date format, between DbManager.DATE_QT
            ' quotes.
            If 검색조건.시작일자.Year <> 1 Then
                If sql조건 <> "" Then sql조건 &= " and "
                sql조건 &= " 입출.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            End If

            ' Same rule for the upper bound; both bounds are inclusive.
            If 검색조건.종료일자.Year <> 1 Then
                If sql조건 <> "" Then sql조건 &= " and "
                sql조건 &= " 입출.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            End If

            If 검색조건.검색어 <> "" Then
                ' The joiner is added only when a customer-name condition will follow: when the
                ' customer master is not separated, or when it is separated and a name field is
                ' configured. Otherwise neither a condition nor a parameter is added, so
                ' placeholders and parameters stay in step.
                If sql조건 <> "" AndAlso (Not g_작업환경.DB분리여부_거래처마스터 OrElse g_작업환경.m_cls거래처마스터_필드정보.거래처명 <> "") Then sql조건 &= " and "
                If g_작업환경.DB분리여부_거래처마스터 Then
                    With g_작업환경.m_cls거래처마스터_필드정보
                        ' With a separated customer master the column name comes from
                        ' configuration and is concatenated, while the search text goes through a
                        ' parameter wrapped in % for a contains match.
                        If .거래처명 <> "" Then
                            sql조건 &= " 거래처." & .거래처명 & " like ?"
                            odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                        End If
                    End With
                Else
                    sql조건 &= " 거래처.거래처명 like ?"
                    odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                End If
            End If

            '상품별 분리인경우 상품코드 조건만을 따로 추출해둔다. 나중에 sql합체시에는 다른 조건과 and로 결합시킴.
            str상품별 = ""
            ' The product-code parameter is bound second, matching its placeholder's position
            ' after the customer-name one.
            If 검색조건.상품코드 <> "" Then
                str상품별 &= " 입출.상품코드=?"
                odbcCmd.Parameters.AddWithValue("상품코드", 검색조건.상품코드)
            End If

            ' The parentheses make the product condition combine with the others as a single term.
            If str상품별 <> "" Then
                If sql조건 <> "" Then sql조건 &= " and "
                sql조건 &= "(" & str상품별 & ")"
            End If

            If sql조건 <> "" Then sql조건 &= " and "
            ' The 폐기여부 term is always appended, so sql조건 is never empty and the where clause is
            ' always emitted.
            sql조건 &= " 입출.폐기여부='" & str폐기여부 & "'"

            If sql조건 <> "" Then sql조건 = " where " & sql조건

            ' Selected columns and the join follow the same configuration as the search step. With
            ' a separated master that has no name field, 거래처명 becomes an empty literal and no join
            ' is made, matching the search step, which skips the 거래처 condition in that case.
            If g_작업환경.DB분리여부_거래처마스터 Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        strSQL_fields = ",거래처." & .거래처명 & " as 거래처명"
                        strSQL_join = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & " on 입출.거래처코드=거래처." & .거래처코드
                    Else
                        strSQL_fields = ",'' as 거래처명"
                        strSQL_join = ""
                    End If
                End With
            Else
                strSQL_fields = ",거래처.거래처명"
                strSQL_join = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & " on 입출.거래처코드=거래처.거래처코드"
            End If
            '검색조건 설정하기===================================

            odbcCmd.CommandText = "select 입출.*" & strSQL_fields & _
                    " from " & cls매입매출장.TBLNAME_매입매출장 & " as 입출" & strSQL_join & sql조건 & _
                    " order by 입출.거래일자, 입출.전표번호"

            ' The month-break logic relies on ordering by 거래일자 then 전표번호: each month's records
            ' arrive together, so each month change is seen once.
            odbcRd = odbcCmd.ExecuteReader

            ' With no rows nothing is added, so the grid stays empty, without even a carry-forward
            ' row.
            If odbcRd.HasRows Then
                n행위치 = 0

                검색조건.n자료개수 = 0
                ' Each pass adds a row at n행위치 and fills it last. Any carry or subtotal rows are
                ' inserted ahead of it, so the movement row always comes last for its record.
                While (odbcRd.Read())
                    str전표종류 = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전표종류")), "S"))
                    검색조건.n자료개수 = 검색조건.n자료개수 + 1
                    '행을 하나 만들어서...
                    spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)

                    ' On the first record, the row just added becomes the opening 이월 row, and a
                    ' second row is added for the movement itself.
                    If n행위치 = 0 Then
                        '첫번째 행에서 취급한다.====================================================
                        spread상품별입출고현황.ActiveSheet.Rows(n행위치).ForeColor = Common.FCOLOR_이월
                        spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 0, "")
                        ' Column 2, which holds the customer name on movement rows, carries the
                        ' row label on summary rows.
                        spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 2, "이월")
                        '값을 넣어준다.============================================
                        With 이월_매입누계
                            ' Summary rows use the movement-row layout: 3 매입, 5 매출, 7 AS선출고, 8
                            ' 재고조정, 9 재고수량, 10 데모출입, 11 위탁출입, 12 실재고, 13 to 15 AS입출, 데모입출, 수탁입출.
                            ' Price columns 4 and 6 stay blank.
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 3).Text = cls작업환경.format_internal_qty(.매입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 5).Text = cls작업환경.format_internal_qty(.매출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 7).Text = cls작업환경.format_internal_qty(.AS선출고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 8).Text = cls작업환경.format_internal_qty(.재고조정)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 9).Text = cls작업환경.format_internal_qty(.재고수량)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 10).Text = cls작업환경.format_internal_qty(.데모출입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 11).Text = cls작업환경.format_internal_qty(.위탁출입)
                            ' 실재고 is stock less what is out on demo and consignment; for example
                            ' 재고수량 10, 데모출입 2 and 위탁출입 1 give 7. It is set before the copy, so the
                            ' running total starts with a consistent value.
                            .실재고 = .재고수량 - .데모출입 - .위탁출입
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 12).Text = cls작업환경.format_internal_qty(.실재고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 13).Text = cls작업환경.format_internal_qty(.AS입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 14).Text = cls작업환경.format_internal_qty(.데모입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 15).Text = cls작업환경.format_internal_qty(.수탁입출)

                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 17, "0")

                            '첫번째 행은 이월입고이므로 n행위치에 1을 더해주고 새로 입력받을 행을 하나 더 만들어준다.======================
                            n행위치 = n행위치 + 1
                            ' 누계_상품별 then takes a copy of the carry-forward, so the running total
                            ' includes opening balances, while 합계_상품별 starts at zero for the first
                            ' month.
                            spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)
                            이월_매입누계.copyto(누계_상품별)
                        End With
                        합계_상품별.Reset()

                        '첫번째 행에서 취급해야할것 => 대상월, 판매누계등 초기화.
                        해당일자 = DateTime.Parse(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래일자")), "S"))
                        ' n대상월 is taken from the first record, so the month comparison below does
                        ' not break on it. Year*100+Month yields one distinct integer per calendar
                        ' month.
                        n대상월 = 해당일자.Year * 100 + 해당일자.Month
                    End If

                    해당일자_매입매출.Reset()

                    ' Each record fills one field and leaves the rest at zero. A type not listed
                    ' leaves every quantity at zero, so only its text columns show values. 매입단가
                    ' and 매출단가 keep their values between records; columns 4 and 6 show them only
                    ' for matching voucher types.
                    Select Case str전표종류
                        Case cls전표종류.매입 '입고입력
                            해당일자_매입매출.매입 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                            매입단가 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("단가")), "D"))
                        Case cls전표종류.매출 '매출입력
                            해당일자_매입매출.매출 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                            매출단가 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("단가")), "D"))
                        Case cls전표종류.AS선출고 'AS선출고
                            해당일자_매입매출.AS선출고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                            매출단가 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("단가")), "D"))
                        ' An adjustment clears 매입단가, so column 4 stays blank on adjustment rows
                        ' instead of showing an earlier purchase price.
                        Case cls전표종류.재고조정
                            해당일자_매입매출.재고조정 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                            매입단가 = 0.0#
                        Case cls전표종류.데모위탁
                            해당일자_매입매출.데모출입 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                        Case cls전표종류.판매위탁
                            해당일자_매입매출.위탁출입 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                        Case cls전표종류.AS입고 'AS환입
                            해당일자_매입매출.AS입출 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                        ' AS out is stored negated so that AS입출 nets both directions: an AS입고 of 5
                        ' and an AS출고 of 3 give a running 2.
                        Case cls전표종류.AS출고
                            해당일자_매입매출.AS입출 = -CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                        Case cls전표종류.데모수탁
                            해당일자_매입매출.데모입출 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                        Case cls전표종류.판매수탁
                            해당일자_매입매출.수탁입출 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수량")), "D"))
                    End Select

                    '재고및 실재고(제품)을 계산한다.=================================================================================================================================
                    해당일자_매입매출.재고수량 = 해당일자_매입매출.매입 - 해당일자_매입매출.매출 - 해당일자_매입매출.AS선출고 + 해당일자_매입매출.재고조정
                    해당일자_매입매출.실재고 = 해당일자_매입매출.재고수량 - 해당일자_매입매출.데모출입 - 해당일자_매입매출.위탁출입
                    '=====================================================================================
                    해당일자 = DateTime.Parse(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래일자")), "S"))
                    n현재월 = 해당일자.Year * 100 + 해당일자.Month

                    ' A month change writes the previous month's subtotal and then a carry row
                    ' before the current movement row. n대상월 is first set from the first fetched
                    ' row, so no subtotal appears ahead of the first month. Year and month are
                    ' compared together, so the same month of another year also breaks.
                    If n대상월 <> n현재월 Then
                        ' The row already added for this record is reused as the previous month's
                        ' 월계 row. A carry row and then a new movement row are inserted after it.
                        spread상품별입출고현황.ActiveSheet.Rows(n행위치).BackColor = Common.COLOR_월계
                        With 합계_상품별
                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 0, "")
                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 2, "월계")
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 3).Text = cls작업환경.format_internal_qty(.매입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 5).Text = cls작업환경.format_internal_qty(.매출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 7).Text = cls작업환경.format_internal_qty(.AS선출고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 8).Text = cls작업환경.format_internal_qty(.재고조정)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 9).Text = cls작업환경.format_internal_qty(.재고수량)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 10).Text = cls작업환경.format_internal_qty(.데모출입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 11).Text = cls작업환경.format_internal_qty(.위탁출입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 12).Text = cls작업환경.format_internal_qty(.실재고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 13).Text = cls작업환경.format_internal_qty(.AS입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 14).Text = cls작업환경.format_internal_qty(.데모입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 15).Text = cls작업환경.format_internal_qty(.수탁입출)
                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 17, "0")
                        End With
                        n행위치 = n행위치 + 1
                        spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)

                        '월계가 생겼을 때는 이월 행을 넣고 대상월 변경해준다.
                        spread상품별입출고현황.ActiveSheet.Rows(n행위치).ForeColor = Common.FCOLOR_이월
                        ' This carry row shows 누계_상품별 before the current record is added, since
                        ' accumulation happens after this block. It is therefore the balance at
                        ' the end of the previous month.
                        With 누계_상품별
                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 0, "")
                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 2, "이월")

                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 3).Text = cls작업환경.format_internal_qty(.매입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 5).Text = cls작업환경.format_internal_qty(.매출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 7).Text = cls작업환경.format_internal_qty(.AS선출고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 8).Text = cls작업환경.format_internal_qty(.재고조정)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 9).Text = cls작업환경.format_internal_qty(.재고수량)

                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 10).Text = cls작업환경.format_internal_qty(.데모출입)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 11).Text = cls작업환경.format_internal_qty(.위탁출입)
                            .실재고 = .재고수량 - .데모출입 - .위탁출입

                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 12).Text = cls작업환경.format_internal_qty(.실재고)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 13).Text = cls작업환경.format_internal_qty(.AS입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 14).Text = cls작업환경.format_internal_qty(.데모입출)
                            spread상품별입출고현황.ActiveSheet.Cells(n행위치, 15).Text = cls작업환경.format_internal_qty(.수탁입출)

                            spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 17, "0")

                            n행위치 = n행위치 + 1
                            spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)
                        End With

                        ' 합계_상품별 is reset here, before the accumulation below, so the current
                        ' record becomes the first amount of the new month.
                        n대상월 = n현재월
                        합계_상품별.Reset()
                    End If

                    '해당일자_매입매출란의 수치 정리==========================================================
                    With 합계_상품별
                        ' Both accumulators receive the same per-record quantities. 실재고 is summed
                        ' as well, which matches recomputing it from the totals because the
                        ' formula is linear.
                        .매입 = .매입 + 해당일자_매입매출.매입
                        .매출 = .매출 + 해당일자_매입매출.매출

                        .AS선출고 = .AS선출고 + 해당일자_매입매출.AS선출고
                        .재고조정 = .재고조정 + 해당일자_매입매출.재고조정

                        .재고수량 = .재고수량 + 해당일자_매입매출.재고수량
                        .데모출입 = .데모출입 + 해당일자_매입매출.데모출입
                        .위탁출입 = .위탁출입 + 해당일자_매입매출.위탁출입
                        .실재고 = .실재고 + 해당일자_매입매출.실재고

                        .AS입출 = .AS입출 + 해당일자_매입매출.AS입출
                        .데모입출 = .데모입출 + 해당일자_매입매출.데모입출
                        .수탁입출 = .수탁입출 + 해당일자_매입매출.수탁입출
                    End With

                    With 누계_상품별
                        .매입 = .매입 + 해당일자_매입매출.매입
                        .매출 = .매출 + 해당일자_매입매출.매출

                        .AS선출고 = .AS선출고 + 해당일자_매입매출.AS선출고
                        .재고조정 = .재고조정 + 해당일자_매입매출.재고조정

                        .재고수량 = .재고수량 + 해당일자_매입매출.재고수량
                        .데모출입 = .데모출입 + 해당일자_매입매출.데모출입
                        .위탁출입 = .위탁출입 + 해당일자_매입매출.위탁출입
                        .실재고 = .실재고 + 해당일자_매입매출.실재고

                        .AS입출 = .AS입출 + 해당일자_매입매출.AS입출
                        .데모입출 = .데모입출 + 해당일자_매입매출.데모입출
                        .수탁입출 = .수탁입출 + 해당일자_매입매출.수탁입출
                    End With

                    ' Only purchases change the average cost. n이월금액 starts at the carry-forward
                    ' amount and adds 단가 × 수량 for each purchase, then is divided by cumulative 매입,
                    ' which includes the carry. For example, a carry of 1000 on 10 units followed
                    ' by 10 bought at 120 gives 2200 / 20 = 110. A zero total is replaced by 1 so
                    ' the division cannot fail.
                    If str전표종류 = cls전표종류.매입 Then
                        n이월금액 += 매입단가 * 해당일자_매입매출.매입
                        n매입누계 = 누계_상품별.매입
                        If n매입누계 = 0.0# Then n매입누계 = 1.0#
                        n이월단가 = cls작업환경.round_internal(n이월금액 / n매입누계)
                    End If

                    '여기에서 loop를 돌면서 매입매출의 일자,전표종류,전표번호,품목명,입고,단가,입고금액,출고,단가,출고금액을 화면에 뿌린다.===========================================================
                    For i = 0 To COL_COUNT - 1 Step 1
                        strTemp = ""
                        Select Case i
                            Case 0
                                ' The date is parsed and reformatted so column 0 shows only the
                                ' short date, without any time part.
                                strTemp = Trim(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S"))
                                If strTemp <> "" Then
                                    해당일자 = DateTime.Parse(strTemp)
                                    strTemp = 해당일자.ToShortDateString
                                End If
                            ' Column 18 is written only when COL_COUNT exceeds 18. It shows the
                            ' type name followed by = and the stored code.
                            Case 18
                                strTemp = Trim(cls공통.checknull(odbcRd.Item("전표종류"), "S"))
                                strTemp = cls전표.get전표종류명(strTemp) & "=" & strTemp
                            Case 3
                                If 해당일자_매입매출.매입 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.매입)
                                End If
                            Case 4
                                Select Case str전표종류
                                    Case cls전표종류.매입, cls전표종류.재고조정
                                        If 매입단가 <> 0.0# Then
                                            strTemp = cls작업환경.format_internal_price(매입단가)
                                        End If
                                End Select
                            Case 5
                                If 해당일자_매입매출.매출 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.매출)
                                End If
                            Case 6
                                Select Case str전표종류
                                    Case cls전표종류.매출, cls전표종류.AS선출고
                                        If 매출단가 <> 0.0# Then
                                            strTemp = cls작업환경.format_internal_price(매출단가)
                                        End If
                                End Select
                            Case 7
                                If 해당일자_매입매출.AS선출고 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.AS선출고)
                                End If
                            Case 8
                                If 해당일자_매입매출.재고조정 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.재고조정)
                                End If
                            Case 9
                                strTemp = cls작업환경.format_internal_qty(누계_상품별.재고수량)
                            Case 10
                                If 해당일자_매입매출.데모출입 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.데모출입)
                                End If
                                ' Columns 10 to 12, the demo, consignment and real-stock figures,
                                ' are shaded LemonChiffon on every movement row.
                                spread상품별입출고현황.ActiveSheet.Cells(n행위치, i).BackColor = Color.LemonChiffon
                            Case 11
                                strTemp = ""
                                If 해당일자_매입매출.위탁출입 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(해당일자_매입매출.위탁출입)
                                End If
                                spread상품별입출고현황.ActiveSheet.Cells(n행위치, i).BackColor = Color.LemonChiffon
                            Case 12
                                strTemp = cls작업환경.format_internal_qty(누계_상품별.실재고)
                                spread상품별입출고현황.ActiveSheet.Cells(n행위치, i).BackColor = Color.LemonChiffon
                            Case 13
                                If 누계_상품별.AS입출 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(누계_상품별.AS입출)
                                End If
                            Case 14
                                If 누계_상품별.데모입출 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(누계_상품별.데모입출)
                                End If
                            Case 15
                                If 누계_상품별.수탁입출 <> 0.0# Then
                                    strTemp = cls작업환경.format_internal_qty(누계_상품별.수탁입출)
                                End If
                            Case 2
                                ' Stock adjustments carry a fixed partner code, which is shown
                                ' with a fixed name instead of the joined customer name.
                                If cls공통.checknull(odbcRd.Item("거래처코드"), "S") = Common.거래처코드_재고조정 Then
                                    strTemp = Common.거래처명_재고조정
                                Else
                                    strTemp = cls공통.checknull(odbcRd.Item("거래처명"), "S")
                                End If
                            Case Else
                                If strFieldsArray(i) <> "" Then
                                    strTemp = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S")
                                End If
                        End Select
                        spread상품별입출고현황.ActiveSheet.Cells(n행위치, i).Text = strTemp
                    Next

                    ' The next record inserts its row at this new index.
                    n행위치 = n행위치 + 1
                End While

                '이제 다음 행을 만들어서....==============================================================================================================================
                spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)
                '월계를 만들어준다.
                spread상품별입출고현황.ActiveSheet.Rows(n행위치).BackColor = Common.COLOR_월계
                ' The last month still needs its 월계 row after the loop, because subtotals are
                ' otherwise written only when a later month starts. The 누계 row follows it.
                spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 0, "")
                spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 2, "월계")
                With 합계_상품별
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 3).Text = cls작업환경.format_internal_qty(.매입)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 5).Text = cls작업환경.format_internal_qty(.매출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 7).Text = cls작업환경.format_internal_qty(.AS선출고)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 8).Text = cls작업환경.format_internal_qty(.재고조정)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 9).Text = cls작업환경.format_internal_qty(.재고수량)

                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 10).Text = cls작업환경.format_internal_qty(.데모출입)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 11).Text = cls작업환경.format_internal_qty(.위탁출입)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 12).Text = cls작업환경.format_internal_qty(.실재고)

                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 13).Text = cls작업환경.format_internal_qty(.AS입출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 14).Text = cls작업환경.format_internal_qty(.데모입출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 15).Text = cls작업환경.format_internal_qty(.수탁입출)

                    n행위치 = n행위치 + 1
                    spread상품별입출고현황.ActiveSheet.AddRows(n행위치, 1)
                End With

                '누계행을 만들어준다.
                spread상품별입출고현황.ActiveSheet.Rows(n행위치).BackColor = Common.COLOR_누계
                With 누계_상품별
                    spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 0, "")
                    spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 2, "누계")

                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 3).Text = cls작업환경.format_internal_qty(.매입)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 5).Text = cls작업환경.format_internal_qty(.매출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 7).Text = cls작업환경.format_internal_qty(.AS선출고)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 8).Text = cls작업환경.format_internal_qty(.재고조정)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 9).Text = cls작업환경.format_internal_qty(.재고수량)

                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 10).Text = cls작업환경.format_internal_qty(.데모출입)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 11).Text = cls작업환경.format_internal_qty(.위탁출입)
                    ' 실재고 is recomputed from the totals, giving the same value as the summed
                    ' figure.
                    .실재고 = .재고수량 - .데모출입 - .위탁출입
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 12).Text = cls작업환경.format_internal_qty(.실재고)

                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 13).Text = cls작업환경.format_internal_qty(.AS입출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 14).Text = cls작업환경.format_internal_qty(.데모입출)
                    spread상품별입출고현황.ActiveSheet.Cells(n행위치, 15).Text = cls작업환경.format_internal_qty(.수탁입출)

                    spread상품별입출고현황.ActiveSheet.SetValue(n행위치, 17, "0")

                    n행위치 = n행위치 + 1
                End With
            End If

            odbcRd.Close()
        Catch ex As Exception
            ' Because the exception is rethrown, callers see the exception rather than this False
            ' result. The new message carries ex.ToString, including the stack trace, and the
            ' shared command and reader are reset first.
            loadSpread상품별입출고현황 = False
            DbManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        ' Reached only on success; it releases the command and reader prepared by
        ' DbManager.setodbcCmd.
        DbManager.resetodbcCmd(odbcCmd, odbcRd)
    End Function
End Class
