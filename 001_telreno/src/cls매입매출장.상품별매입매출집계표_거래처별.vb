' Builds a per-customer purchase and sales summary in a FarPoint spread sheet from the ledger
' table, and separately looks up the latest unit price one customer paid or was charged for one
' product. The report method assembles a single SQL string. An inner query groups ledger rows by
' customer and product using conditional sums, and joins a daily purchase-price table to get cost
' of sales. An outer query then either re-groups those rows per customer, or joins the product,
' category and customer masters for per-item output. Result rows are written into the sheet column
' by column, while running totals go into the search-condition object and optional category
' subtotal rows are inserted. Both methods check g_canDoQuery first and, once setodbcCmd has run,
' release the command through resetodbcCmd on every exit.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Windows.Forms
Imports FarPoint.Win.Spread

Partial Public Class cls매입매출장

    ''' <summary>
    ''' strFieldArray maps each sheet column index to a result column name, and only columns 0 to
    ''' col_count-1 are filled. b품목별집계 chooses one row per customer and product (True) or one row
    ''' per customer (False). The method returns False when the busy check fails. Any other
    ''' exception is rethrown after cleanup.
    ''' </summary>
    Public Function loadSpread상품별매입매출집계표_거래처별(ByVal scrid As String, ByRef sb1 As StatusBar _
                                            , ByRef spread As FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer _
                                            , ByRef 검색조건 As cls매입매출장검색조건, _
                                            ByVal b품목별집계 As Boolean) As Boolean

        Dim adapter As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim pgb1 As ProgressBar

        Dim result As Boolean = True

        Dim dr As DataRow
        Dim dt As New DataTable

        Dim str_fieldInfo As String

        Dim value As String

        Dim i As Integer
        Dim j As Integer
        Dim i_col As Integer
        Dim ncount As Integer

        Dim strOld분류코드 As String

        Dim str검색조건 As String
        Dim str폐기여부 As String = "N"

        ' The progress bar exists only when a status bar is passed in, and every later use of pgb1
        ' is guarded by the same check.
        If sb1 IsNot Nothing Then
            pgb1 = cls공통.newProgressBar(Nothing)
            pgb1.Parent = sb1
            pgb1.Visible = False
        End If

        Try

            ' Exit Function here returns the function's default False, not result. The command has
            ' not been created yet, so only the progress bar needs disposing.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                If sb1 IsNot Nothing Then
                    pgb1.Dispose()
                End If
                Exit Function
            End If

            ' Old rows are removed because the rows below are added with AddRows at index j,
            ' starting from 0.
            spread.ActiveSheet.RowCount = 0

            With 검색조건
                ' The totals on 검색조건 are increased with += for each row below, so they are set up
                ' here before the loop starts.
                .initResult()
            End With

            '( 7) 거래처별 집계
            setodbcCmd(cmd, rs)
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계
            '================================================================================================================
            Dim str거래처코드 As String = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
            Dim str고객담당자 As String = g_작업환경.m_cls거래처마스터_필드정보.고객담당자
            Dim pfld_상품 As cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보
            str_fieldInfo = "SELECT "

            With g_작업환경.m_cls거래처마스터_필드정보
                ' Aliasing the configured name field as 거래처명 lets the outer query and the
                ' strFieldArray lookups use one fixed name. For example, a master field named 상호
                ' becomes "거래처.상호 AS 거래처명".
                str_fieldInfo = str_fieldInfo & " 거래처." & .거래처명
                If .거래처명 <> "거래처명" Then
                    str_fieldInfo = str_fieldInfo & " AS 거래처명"
                End If

            End With

            ' In per-customer mode the outer query re-aggregates the per-product rows. Its
            ' averages are plain averages of per-product averages, not weighted by row count. For
            ' example, product A averaging 100 and product B averaging 200 give 150, whatever
            ' their row counts.
            If b품목별집계 = False Then

                str_fieldInfo = str_fieldInfo & ", 집계.거래처코드"

                str_fieldInfo = str_fieldInfo & ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액"

                str_fieldInfo = str_fieldInfo & ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액"
                str_fieldInfo = str_fieldInfo & ", sum(매출금액세액미포함) as 매출금액세액미포함"

                str_fieldInfo = str_fieldInfo & ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함"

                str_fieldInfo = str_fieldInfo & ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"

            Else
                ' When a product master field is not configured, it is replaced by an empty string
                ' or 0 under the same alias. The result therefore always has every column name
                ' that strFieldArray may ask for.
                str_fieldInfo = str_fieldInfo & ", 집계.*"

                With pfld_상품
                    '상품분류코드
                    If .상품분류코드 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                        str_fieldInfo = str_fieldInfo & ", 분류.상품분류명"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품분류코드"

                        str_fieldInfo = str_fieldInfo & ", '' as 상품분류명"
                    End If
                    '상품제조사
                    If .상품제조사 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품제조사 & " AS 상품제조사"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품제조사"
                    End If

                    '상품모델명
                    If .상품모델명 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품모델명 & " AS 상품모델명"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품모델명"
                    End If
                    '상품명칭
                    If .상품명 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품명 & " as 상품명"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품명"
                    End If
                    '상품규격
                    If .상품규격 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품규격"
                    End If
                    '상품단위
                    If .상품단위 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        str_fieldInfo = str_fieldInfo & ", '' as 상품단위"
                    End If
                    '상품소매출가격
                    If .상품소매출가격 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                    Else
                        str_fieldInfo = str_fieldInfo & ", 0 as 상품소매출가격"
                    End If
                End With
            End If


            str_fieldInfo = str_fieldInfo & " FROM "
            str_fieldInfo = str_fieldInfo & "("

            str_fieldInfo = str_fieldInfo & " SELECT "
            str_fieldInfo = str_fieldInfo & "  입출.거래처코드"
            str_fieldInfo = str_fieldInfo & ", 입출.상품코드"


            ' AVG over a CASE with no ELSE gets NULL for rows that do not match, and AVG skips
            ' NULLs. The average therefore covers only purchase rows, while the SUMs use ELSE 0.
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
            str_fieldInfo = str_fieldInfo & ",avg(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.단가 end) as 평균매입단가"
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.공급가 else 0 end) as 매입금액세액미포함"

            ' Sales figures include after-service pre-shipment (AS선출고) slips. Those rows count in
            ' the sales columns and also in the separate AS columns built further down.
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
            str_fieldInfo = str_fieldInfo & ",avg(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 end) as 평균매출단가"
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

            ' Cost of sales is quantity times that day's purchase price for the product. With the
            ' flag on, rows with a zero supply amount also add cost. For example, 3 units at a
            ' daily price of 500 add 1500 with the flag on and 0 with it off. When no daily price
            ' row exists, the product is NULL, and SUM skips it.
            If g_작업환경.b매출손익계산여부_매출단가0 = True Then
                str_fieldInfo = str_fieldInfo & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                str_fieldInfo = str_fieldInfo & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
            Else
                str_fieldInfo = str_fieldInfo & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                str_fieldInfo = str_fieldInfo & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
            End If

            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
            str_fieldInfo = str_fieldInfo & ",avg(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 end) as 평균AS선출고단가"
            str_fieldInfo = str_fieldInfo & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"

            str_fieldInfo = str_fieldInfo & " FROM " & TBLNAME_매입매출장 & " AS 입출"

            ' LEFT JOIN keeps ledger rows that have no daily price, so their quantities and
            ' amounts are still counted.
            str_fieldInfo = str_fieldInfo & " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
            str_fieldInfo = str_fieldInfo & "    ON 입출.거래일자=일가.거래일자 AND 입출.상품코드=일가.상품코드"

            str_fieldInfo = str_fieldInfo & " WHERE "
            ' Only rows with 자료종류 '0' are read, and the date range includes both ends.
            str_fieldInfo = str_fieldInfo & "     입출.자료종류='0'"
            str_fieldInfo = str_fieldInfo & " AND 입출.거래일자 >=" & DATE_QT & 검색조건.시작일자.ToShortDateString & DATE_QT


            str_fieldInfo = str_fieldInfo & " AND 입출.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT

            With 검색조건
                ' The OR list is built only from the flags that are set. If neither flag is set,
                ' no slip-type filter is added. The CASE expressions above still count only
                ' purchase, sales and AS slips.
                str검색조건 = ""
                If .b매입 = True Then
                    If str검색조건 <> "" Then
                        str검색조건 = str검색조건 & " OR "
                    End If
                    str검색조건 = str검색조건 & " 입출.전표종류='" & cls전표종류.매입 & "'"
                End If
                If .b매출 = True Then
                    If str검색조건 <> "" Then
                        str검색조건 = str검색조건 & " OR "
                    End If
                    str검색조건 = str검색조건 & " 입출.전표종류='" & cls전표종류.매출 & "'"
                    str검색조건 = str검색조건 & " OR 입출.전표종류='" & cls전표종류.AS선출고 & "'"
                End If
                If str검색조건 <> "" Then
                    str_fieldInfo = str_fieldInfo & " AND (" & str검색조건 & ")"
                End If

            End With


            str_fieldInfo = str_fieldInfo & " and 입출.폐기여부='" & str폐기여부 & "'"

            ' Grouping by customer and product gives exactly one inner row per pair. The outer
            ' query depends on this.
            str_fieldInfo = str_fieldInfo & " GROUP BY 입출.거래처코드"
            str_fieldInfo = str_fieldInfo & ", 입출.상품코드"


            str_fieldInfo = str_fieldInfo & ") AS 집계"

            If b품목별집계 = True Then
                ' The category join is added only when a category field is configured. This
                ' matches the select branch that refers to 분류.상품분류명 only in that case.
                str_fieldInfo = str_fieldInfo & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품" & " ON 집계.상품코드=상품." & pfld_상품.상품코드

                With pfld_상품
                    If .상품분류코드 <> "" Then
                        str_fieldInfo = str_fieldInfo & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" & " ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                    End If
                End With
            End If

            With g_작업환경.m_cls거래처마스터_필드정보
                ' LEFT JOIN keeps aggregated customers that have no master row, and their name
                ' comes back NULL.
                str_fieldInfo = str_fieldInfo & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" & " ON 집계.거래처코드=거래처." & .거래처코드
            End With

            If b품목별집계 = True Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' Sorting by customer and then by category, maker and product name keeps each
                    ' category's rows next to each other within a customer. The subtotal logic
                    ' below relies on that.
                    str_fieldInfo = str_fieldInfo & " ORDER BY 집계.거래처코드, 거래처." & .거래처명
                End With

                Dim str그룹아이템 As String
                str그룹아이템 = ""

                With pfld_상품
                    '상품분류코드
                    If .상품분류코드 <> "" Then
                        If str그룹아이템 <> "" Then
                            str그룹아이템 = str그룹아이템 & ","
                        End If
                        str그룹아이템 = str그룹아이템 & " 상품." & .상품분류코드
                    End If
                    '상품제조사
                    If .상품제조사 <> "" Then
                        If str그룹아이템 <> "" Then
                            str그룹아이템 = str그룹아이템 & ","
                        End If
                        str그룹아이템 = str그룹아이템 & " 상품." & .상품제조사
                    End If

                    ' The product name, when set, is the last sort key, so a separator is added
                    ' whenever an earlier key exists.
                    If .상품명 <> "" Then
                        If str그룹아이템 <> "" Then
                            str그룹아이템 = str그룹아이템 & ","
                        End If
                        '상품명칭
                        str그룹아이템 = str그룹아이템 & " 상품." & .상품명
                    End If
                    If str그룹아이템 <> "" Then
                        str_fieldInfo = str_fieldInfo & ", " & str그룹아이템
                    End If
                End With

            Else
                With g_작업환경.m_cls거래처마스터_필드정보
                    ' The name is added to GROUP BY because it is selected without aggregation
                    ' next to the grouped customer code.
                    str_fieldInfo = str_fieldInfo & " GROUP BY 집계.거래처코드, 거래처." & .거래처명
                    str_fieldInfo = str_fieldInfo & " ORDER BY 집계.거래처코드, 거래처." & .거래처명
                End With
            End If

            pfld_상품 = Nothing

            '================================================================================================================
            cmd.CommandText = str_fieldInfo
            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If

            dt.Clear()
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            If sb1 IsNot Nothing Then
                sb1.Text = ""
                pgb1.Show()
                Application.DoEvents()
            End If

            ' The row count is stored on the search object so the caller can read how many records
            ' were found.
            ncount = dt.Rows.Count

            검색조건.n자료개수 = ncount

            ' This starting value makes the first row take the category-change branch. Nothing has
            ' been accumulated yet, so the inner check emits no subtotal for it.
            strOld분류코드 = "strOld분류코드"

            ' These accumulators hold the current category. The variables ending in 2 hold
            ' tax-exclusive figures.
            Dim n분류수량 As Double = 0
            Dim n분류매입금액 As Double = 0
            Dim n분류매출수량 As Double = 0
            Dim n분류매출금액 As Double = 0
            Dim n분류매출금액2 As Double = 0

            Dim n분류매출원가 As Double = 0
            Dim n분류매출원가2 As Double = 0
            Dim n분류매출손익 As Double = 0
            Dim n분류매출손익2 As Double = 0

            Dim n값 As Double
            Dim n상품매출금액 As Double
            Dim n균분매출원가 As Double

            ' j is the sheet row and i the data row. They differ because subtotal rows are
            ' inserted in between.
            j = 0

            For i = 0 To ncount - 1
                dr = dt.Rows(i)

                If sb1 IsNot Nothing Then
                    ' The bar moves only when the rounded percentage is a multiple of 10. For
                    ' example, with ncount 50, i=5 gives 10 and updates the bar, while i=6 gives
                    ' 12 and does not.
                    If CInt(i / ncount * 100) Mod 10 = 0 Then
                        pgb1.Value = i / ncount * 100
                        Application.DoEvents()
                    End If
                End If

                ' A category break is detected only by a change in the category code. Adjacent
                ' rows of different customers with the same category therefore stay in one
                ' subtotal.
                If 검색조건.b분류별집계 = True Then
                    '분류별 소계
                    If strOld분류코드 <> cls공통.checknull(dr.Item("상품분류코드"), "S") Then
                        '다음분류
                        If strOld분류코드 <> "strOld분류코드" Then
                            With spread.ActiveSheet
                                .AddRows(j, 1)
                                .Rows(j).BackColor = Color.Linen

                                .Cells(j, 4).Text = "분류 소계"
                                .Cells(j, 7).Text = cls작업환경.format_internal_qty(n분류수량)

                                .Cells(j, 9).Text = cls작업환경.format_internal(n분류매입금액)
                                .Cells(j, 10).Text = cls작업환경.format_internal_qty(n분류매출수량)
                                .Cells(j, 12).Text = cls작업환경.format_internal(n분류매출금액)
                                .Cells(j, 13).Text = cls작업환경.format_internal(n분류매출원가)
                                .Cells(j, 14).Text = cls작업환경.format_internal(n분류매출손익)
                                .Cells(j, 16).Text = cls작업환경.format_internal(n분류매출손익2)

                                ' Margin is profit divided by the absolute cost, times 100,
                                ' rounded to two places. A zero cost shows 100. For example,
                                ' profit 200 on cost 1000 gives 20.
                                If n분류매출원가 <> 0 Then
                                    n값 = (n분류매출손익 / Math.Abs(n분류매출원가))
                                    n값 = n값 * 100
                                    n값 = cls작업환경.round_internal(n값, 2)
                                Else
                                    n값 = 100
                                End If
                                .Cells(j, 15).Text = n값

                                If n분류매출원가2 <> 0 Then
                                    n값 = (n분류매출손익2 / Math.Abs(n분류매출원가2))
                                    n값 = n값 * 100
                                    n값 = cls작업환경.round_internal(n값, 2)
                                Else
                                    n값 = 100
                                End If
                                .Cells(j, 17).Text = n값

                                j = j + 1
                            End With
                        End If

                        ' The new category becomes current and all accumulators restart at zero,
                        ' so each subtotal covers one run of rows only.
                        strOld분류코드 = cls공통.checknull(dr.Item("상품분류코드"), "S")
                        n분류수량 = 0
                        n분류매입금액 = 0
                        n분류매출수량 = 0
                        n분류매출금액 = 0
                        n분류매출금액2 = 0
                        n분류매출원가 = 0
                        n분류매출원가2 = 0
                        n분류매출손익 = 0
                        n분류매출손익2 = 0
                    End If
                End If

                '정상출력
                spread.ActiveSheet.AddRows(j, 1)

                n값 = 0

                ' Totals and subtotals are added only inside the case for their own column. If
                ' col_count stops before a column, its totals are never accumulated.
                For i_col = 0 To col_count - 1

                    value = ""

                    '출력시 자료변환은 한곳에서.........
                    Select Case i_col

                        '매입수량
                        Case 7
                            ' Quantities go only into category subtotals. Amounts, cost and profit
                            ' also go into the totals on 검색조건.
                            n값 = cls공통.checknull(dr.Item(strFieldArray(i_col)), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류수량 += n값
                            End If
                            value = cls작업환경.format_internal_qty(n값)

                        '평균매입단가
                        Case 8
                            value = cls작업환경.format_internal_price(cls공통.checknull(dr.Item(strFieldArray(i_col)), "D"))

                        '매입금액
                        Case 9
                            n값 = cls공통.checknull(dr.Item(strFieldArray(i_col)), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류매입금액 += n값
                            End If
                            검색조건.매입금액합계 += n값
                            value = cls작업환경.format_internal(n값)
                        '매출수량
                        Case 10
                            n값 = cls공통.checknull(dr.Item(strFieldArray(i_col)), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류매출수량 += n값
                            End If
                            value = cls작업환경.format_internal_qty(n값)

                        '평균매출단가
                        Case 11
                            value = cls작업환경.format_internal_price(cls공통.checknull(dr.Item(strFieldArray(i_col)), "D"))

                        '매출금액
                        Case 12
                            n값 = cls공통.checknull(dr.Item(strFieldArray(i_col)), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류매출금액 += n값
                            End If
                            검색조건.매출금액합계 += n값
                            value = cls작업환경.format_internal(n값)

                            ' The AS amount has no sheet column of its own. It is added to its
                            ' total here, once per row, alongside the sales amount.
                            n값 = cls공통.checknull(dr.Item("AS선출고금액"), "D")
                            검색조건.AS선출고합계 += n값

                        Case 13
                            n값 = cls공통.checknull(dr.Item(strFieldArray(i_col)), "D")
                            value = cls작업환경.format_internal(n값)
                            If 검색조건.b분류별집계 = True Then
                                n분류매출원가 += n값
                            End If
                            검색조건.매출원가합계 += n값

                        Case 14
                            ' Profit reads 매출금액 and 매출원가 by name rather than through
                            ' strFieldArray, so it stays correct whatever the column mapping is.
                            ' Negative profit is shown in blue.
                            n상품매출금액 = cls공통.checknull(dr.Item("매출금액"), "D")
                            n값 = n상품매출금액 - cls공통.checknull(dr.Item("매출원가"), "D")

                            If 검색조건.b분류별집계 = True Then
                                n분류매출손익 += n값
                            End If
                            검색조건.매출손익합계 += n값

                            value = cls작업환경.format_internal(n값)

                            If n값 < 0 Then
                                spread.ActiveSheet.Cells(j, i_col).ForeColor = Color.Blue
                            End If

                        ' Row margin percent: for example, sales 1100 and cost 1000 give
                        ' (100/1000)*100 = 10. A zero cost shows 100. Here round_internal gets no
                        ' digit count, and the value is formatted with 2.
                        Case 15
                            n상품매출금액 = cls공통.checknull(dr.Item("매출금액"), "D")
                            n균분매출원가 = cls공통.checknull(dr.Item("매출원가"), "D")

                            n값 = n상품매출금액 - n균분매출원가
                            If n균분매출원가 <> 0 Then
                                n값 = (n값 / Math.Abs(n균분매출원가))
                                n값 = n값 * 100
                                n값 = cls작업환경.round_internal(n값)
                            Else
                                n값 = 100
                            End If
                            value = cls작업환경.format_internal(n값, 2)

                            '세액미포함
                        Case 16
                            ' Column 16 is the only place where tax-exclusive sales and cost are
                            ' added to subtotals and totals, so they depend on col_count reaching
                            ' 16.
                            n상품매출금액 = cls공통.checknull(dr.Item("매출금액세액미포함"), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류매출금액2 += n상품매출금액
                            End If
                            검색조건.매출금액합계2 += n상품매출금액

                            n균분매출원가 = cls공통.checknull(dr.Item("매출원가세액미포함"), "D")
                            If 검색조건.b분류별집계 = True Then
                                n분류매출원가2 += n균분매출원가
                            End If
                            검색조건.매출원가합계2 += n균분매출원가

                            n값 = n상품매출금액 - n균분매출원가
                            If 검색조건.b분류별집계 = True Then
                                n분류매출손익2 += n값
                            End If
                            검색조건.매출손익합계2 += n값

                            value = cls작업환경.format_internal(n값)

                            If n값 < 0 Then
                                spread.ActiveSheet.Cells(j, i_col).ForeColor = Color.Blue
                            End If


                        Case 17
                            n상품매출금액 = cls공통.checknull(dr.Item("매출금액세액미포함"), "D")
                            n균분매출원가 = cls공통.checknull(dr.Item("매출원가세액미포함"), "D")

                            n값 = n상품매출금액 - n균분매출원가

                            If n균분매출원가 <> 0 Then
                                n값 = (n값 / Math.Abs(n균분매출원가))
                                n값 = n값 * 100
                                n값 = cls작업환경.round_internal(n값)
                            Else
                                n값 = 100
                            End If

                            value = cls작업환경.format_internal(n값, 2)

                        ' Column 18 is written as an empty string.
                        Case 18

                            '다른 열은 그대로 출력
                        Case Else
                            n값 = 0

                            ' In item mode, any mapped column is copied as text, and a blank field
                            ' name leaves the cell empty. In customer mode only 거래처명 is filled,
                            ' because product columns are not selected.
                            If b품목별집계 = True Then
                                If strFieldArray(i_col) <> "" Then
                                    value = cls공통.checknull(dr.Item(strFieldArray(i_col)), "S")
                                End If
                            Else
                                If strFieldArray(i_col) = "거래처명" Then
                                    value = cls공통.checknull(dr.Item(strFieldArray(i_col)), "S")
                                End If
                            End If

                    End Select

                    spread.ActiveSheet.Cells(j, i_col).Text = value

                Next
                j = j + 1
            Next
            ' A closing subtotal is written only if one of these four accumulators is nonzero. So
            ' there is none when category mode is off, and none for a last category whose four
            ' figures are all zero.
            If n분류수량 <> 0 Or n분류매입금액 <> 0 Or n분류매출수량 <> 0 Or n분류매출금액 <> 0 Then
                '마지막 분류 처리
                With spread.ActiveSheet

                    .AddRows(j, 1)
                    .Rows(j).BackColor = Color.Linen

                    .Cells(j, 4).Text = "분류 소계"
                    .Cells(j, 7).Text = cls작업환경.format_internal_qty(n분류수량)

                    .Cells(j, 9).Text = cls작업환경.format_internal(n분류매입금액)
                    .Cells(j, 10).Text = cls작업환경.format_internal_qty(n분류매출수량)
                    .Cells(j, 12).Text = cls작업환경.format_internal(n분류매출금액)
                    .Cells(j, 13).Text = cls작업환경.format_internal(n분류매출원가)
                    .Cells(j, 14).Text = cls작업환경.format_internal(n분류매출손익)
                    .Cells(j, 16).Text = cls작업환경.format_internal(n분류매출손익2)

                    If n분류매출원가 <> 0 Then
                        n값 = (n분류매출손익 / Math.Abs(n분류매출원가))
                        n값 = n값 * 100
                        n값 = cls작업환경.round_internal(n값, 2)
                    Else
                        n값 = 100
                    End If
                    .Cells(j, 15).Text = n값

                    If n분류매출원가2 <> 0 Then
                        n값 = (n분류매출손익2 / Math.Abs(n분류매출원가2))
                        n값 = n값 * 100
                        n값 = cls작업환경.round_internal(n값, 2)
                    Else
                        n값 = 100
                    End If
                    .Cells(j, 17).Text = n값

                    j = j + 1

                End With

            End If

            ' The table is cleared once all its rows have been copied into the sheet.
            dt.Clear()
        Catch ex As Exception

            ' The result flag is set but never returned on this path. Cleanup runs and then the
            ' full text of the original exception is rethrown.
            result = False
            resetodbcCmd(cmd, rs)
            If sb1 IsNot Nothing Then
                pgb1.Visible = False
                pgb1.Dispose()
            End If
            If sb1 IsNot Nothing Then
                sb1.Refresh()
            End If

            Throw New Exception(ex.ToString)
        End Try

        ' Normal cleanup runs after a successful load, mirroring the catch block.
        resetodbcCmd(cmd, rs)
        If sb1 IsNot Nothing Then
            pgb1.Visible = False
            pgb1.Dispose()
        End If
        If sb1 IsNot Nothing Then
            sb1.Refresh()
        End If

        Return result

    End Function


    ''' <summary>
    ''' The outputs are reset to 0 and False before anything else, so callers see those values when
    ''' the method returns early or hits an error. It returns False on error or when the busy check
    ''' fails.
    ''' </summary>
    Public Function get최근거래단가(ByVal scrid As String, _
                          ByVal str거래처코드 As String, _
                            ByVal str상품코드 As String, _
                            ByVal str전표종류 As String, _
                            ByRef d최근단가 As Double, _
                            ByRef b부가세포함 As Boolean _
                         ) As Boolean

        Dim msg As String
        Dim cmd As OdbcCommand
        Dim rs As OdbcDataReader
        Dim result As Boolean = True

        Dim n부가세 As Double = 0
        ' This is the upper bound for the fallback query. A working year Y gives December 31 of
        ' year Y-1.
        Dim str년도마지막일자 As String = DATE_QT + Format(g_작업환경.작업일자.Year - 1, "0000") + "-12-31" + DATE_QT

        Dim str필드 As String
        Dim str테이블 As String
        Dim str조건 As String
        Dim str정렬 As String

        Try

            d최근단가 = 0
            b부가세포함 = False

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Exit Function
            End If

            str정렬 = ""
            str조건 = ""
            setodbcCmd(cmd, rs)

            str필드 = "SELECT B.거래일자, B.전표번호, B.거래처코드, B.상품코드, B.수량, B.단가, B.부가세"
            ' The subquery takes the highest ID among matching rows as the latest transaction. The
            ' CASE turns "no match" into ID 0, so the join returns a row only if some row has ID
            ' 0.
            str필드 = str필드 & " FROM (SELECT (CASE WHEN MAX(ID) IS NULL THEN 0 ELSE MAX(ID) END) AS BS_MAX_ID FROM " & cls매입매출장.TBLNAME_매입매출장
            str필드 = str필드 & "   WHERE "
            str필드 = str필드 & "        자료종류='0'"

            ' The first attempt limits dates to between the cls기준일자종류.기초 and .현재 values.
            msg = "    AND 거래일자 >=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
            msg = msg & "    AND 거래일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT

            ' str테이블 starts as Nothing, which VB's & operator treats as an empty string.
            str테이블 = str테이블 & "   AND 거래처코드=?"
            str테이블 = str테이블 & "   AND 상품코드=?"
            str테이블 = str테이블 & "   AND 전표종류=?"

            str테이블 = str테이블 & "   AND 폐기여부='N'"
            str테이블 = str테이블 & " ) A"

            str테이블 = str테이블 & " INNER JOIN " & cls매입매출장.TBLNAME_매입매출장 & " B ON A.BS_MAX_ID=B.ID"

            ' ODBC binds ? markers by position, so these Add calls must stay in the order
            ' customer, product, slip type.
            cmd.Parameters.Clear()
            cmd.Parameters.Add(New OdbcParameter("@거래처코드", str거래처코드 & ""))
            cmd.Parameters.Add(New OdbcParameter("@상품코드", str상품코드 & ""))
            cmd.Parameters.Add(New OdbcParameter("@전표종류", str전표종류 & ""))

            '--------------------------------------------------------------------------------------
            msg = str필드 & msg & str테이블
            cmd.CommandText = msg
            rs = cmd.ExecuteReader

            ' The fallback replaces both date bounds with only the prior year-end upper bound. The
            ' parameters are still on the command, so the same three values bind again.
            If rs.HasRows = False Then
                '당년내에 거래가 없었다면....
                rs.Close()
                msg = "   AND 거래일자 <=" & str년도마지막일자
                msg = str필드 & msg & str테이블
                cmd.CommandText = msg
                rs = cmd.ExecuteReader
            End If


            If rs.HasRows = True Then
                rs.Read()

                d최근단가 = cls공통.checknull(rs.Item("단가"), "D")
                n부가세 = cls공통.checknull(rs.Item("부가세"), "D")
                ' The VAT-included flag comes only from a nonzero 부가세 on the selected row.
                If n부가세 <> 0 Then
                    b부가세포함 = True
                End If
            End If

            rs.Close()


        Catch ex As Exception
            result = False
            resetodbcCmd(cmd, rs)
            ' Unlike the report method, the error is shown to the user and not rethrown, and the
            ' method returns False.
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        resetodbcCmd(cmd, rs)
        Return result

    End Function
End Class
