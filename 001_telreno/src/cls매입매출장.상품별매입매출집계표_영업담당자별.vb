' Builds one nested SQL aggregate over the purchase and sales ledger, runs it over ODBC, and
' writes the result into a FarPoint spread sheet. Each row covers a customer manager and a
' product, or one row per manager when per-manager totals are requested. The inner query sums
' purchase, sales, cost and AS선출고 figures per manager and product code. The outer query either
' adds product master attributes or regroups by manager. The row loop maps fixed column positions
' to meanings through strFieldArray, can insert category subtotal rows between groups, and adds
' grand totals into the 검색조건 object, so initResult must run first.
Imports System.Data.Odbc
Imports FarPoint.Win.Spread

Partial Public Class cls매입매출장

#Region "Member Variables"

#End Region

#Region "Member Functions"

    ''' <summary>
    ''' Returns True after filling the sheet, or False when DbManager refuses the query. Errors are
    ''' rethrown as a new Exception. strFieldArray gives the result field name for each spread
    ''' column, and col_count limits how many columns are written per row. str고객담당자 filters by
    ''' manager unless it is blank or "전체". b담당자별합계 collapses all products into one row per manager.
    ''' </summary>
    Public Function loadSpread상품별매입매출집계표_영업담당자별(ByVal scrid As String, ByRef sb1 As StatusBar, _
            ByRef spread As FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, _
        ByRef 검색조건 As cls매입매출장검색조건, ByVal str고객담당자 As String, _
        ByVal b담당자별합계 As Boolean) As Boolean

        ' cmd and dataReader are prepared by DbManager.setodbcCmd and handed back to
        ' DbManager.resetodbcCmd on both the normal path and the error path.
        Dim cmd As OdbcCommand
        Dim dataReader As OdbcDataReader

        Dim da As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim dr As DataRow

        Dim pbar As ProgressBar
        Dim bReturn As Boolean
        bReturn = True


        Dim row_page As Integer

        Dim i, j As Integer
        Dim str조건 As String
        Dim strSql, str전표종류 As String
        Dim d합계금액 As Double

        '폐기 자료 제외
        Dim str폐기여부 As String = "N"

        ' The progress bar exists only when a status bar is supplied, and every later use of pbar
        ' sits behind the same sb1 check.
        If Not sb1 Is Nothing Then
            pbar = cls공통.newProgressBar(Nothing)
            pbar.Parent = sb1
            pbar.Visible = False
        End If

        Try

            ' When DbManager declines the query for this screen id, the user is asked to retry
            ' later and the method returns False before the sheet or 검색조건 is touched.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                If Not sb1 Is Nothing Then pbar.Dispose()
                Return False
            End If


            ' The sheet is emptied and 검색조건.initResult is called before the row loop adds into
            ' 검색조건's totals with +=.
            spread.ActiveSheet.RowCount = 0
            '조건 초기화
            With 검색조건
                .initResult()
            End With

            ' "전체" selects every manager; turning it into an empty string skips both the manager
            ' filter and its parameter below.
            If Trim(str고객담당자) = "전체" Then str고객담당자 = ""

            '3. 커맨드 생성
            Call DbManager.setodbcCmd(cmd, dataReader)
            ' The aggregate query runs with the work environment's aggregation timeout instead of
            ' the command default.
            cmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계

            Dim strKEY거래처 As String = Common.g_작업환경.m_cls거래처마스터_필드정보.거래처코드
            Dim strKEY고객담당자 As String = Common.g_작업환경.m_cls거래처마스터_필드정보.고객담당자

            ' cls상품 holds the product master's configured column names. An empty name means the
            ' column is not configured, so the outer SELECT puts a constant under the same alias,
            ' and the result always has the field names that strFieldArray looks up.
            Dim cls상품 As cls상품마스터_필드정보 = Common.g_작업환경.m_cls상품마스터_필드정보

            strSql = "SELECT "
            strSql += " 고객담당자"
            ' Per-manager mode regroups the inner per-product rows. Quantities and amounts are
            ' summed, while unit prices are averaged over the products' averages: two products
            ' averaging 100 and 300 give 200 whatever their quantities.
            If b담당자별합계 Then
                strSql += ", sum(매입수량) as 매입수량, avg(평균매입단가) as 평균매입단가, sum(매입금액) as 매입금액"
                strSql += ", sum(매출수량) as 매출수량, avg(평균매출단가) as 평균매출단가, sum(매출금액) as 매출금액"
                strSql += ", sum(매출금액세액미포함) as 매출금액세액미포함"
                strSql += ", sum(매출원가) as 매출원가, sum(매출원가세액미포함) as 매출원가세액미포함"
                strSql += ", sum(AS선출고) as AS선출고, avg(평균AS선출고단가) as 평균AS선출고단가, sum(AS선출고금액) as AS선출고금액"
            Else
                ' Product mode keeps every inner aggregate column and adds product attributes from
                ' the master joined below.
                strSql += ", 집계.*"

                ' 분류.상품분류명 can only be selected here because the 분류 join is added under the same
                ' condition further down.
                If cls상품.상품분류코드 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품분류코드 + " AS 상품분류코드"
                    strSql += ", 분류.상품분류명"
                Else
                    strSql += ", '' as 상품분류코드"
                    strSql += ", '' as 상품분류명"
                End If

                If cls상품.상품제조사 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품제조사 + " AS 상품제조사"
                Else
                    strSql += ", '' as 상품제조사"
                End If

                If cls상품.상품모델명 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품모델명 + " AS 상품모델명"
                Else
                    strSql += ", '' as 상품모델명"
                End If

                If cls상품.상품명 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품명 + " as 상품명"
                Else
                    strSql += ", '' as 상품명"
                End If

                If cls상품.상품규격 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품규격 + " as 상품규격"
                Else
                    strSql += ", '' as 상품규격"
                End If

                If cls상품.상품단위 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품단위 + " as 상품단위"
                Else
                    strSql += ", '' as 상품단위"
                End If

                ' Retail price defaults to the number 0 instead of '', because it is a numeric
                ' column.
                If cls상품.상품소매출가격 <> "" Then
                    strSql = strSql + ", 상품." + cls상품.상품소매출가격 + " as 상품소매출가격"
                Else
                    strSql += ", 0 as 상품소매출가격"
                End If


            End If

            ' The inner derived table 집계 holds one aggregate row per manager and product code.
            strSql += " FROM "

            strSql += "("
            strSql += " SELECT "
            ' With b거래처별_영업담당, the manager comes from the customer credit-limit table B, joined by
            ' customer code, instead of the value stored on the ledger row. The same choice is
            ' repeated in the filter and the GROUP BY so the three stay consistent.
            If 검색조건.b거래처별_영업담당 Then
                strSql += " B.고객담당자"
            Else
                strSql += " 입출.고객담당자"
            End If
            strSql += ", 입출.상품코드"


            '--------------------------------------------------------------------
            '매입정보 검색
            '--------------------------------------------------------------------
            strSql = strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매입 + "' then 입출.수량 else 0 end) as 매입수량"

            ' Rows of other slip kinds give NULL inside the CASE, so this average is taken over the
            ' purchase rows only.
            strSql = strSql + ",avg(case when 입출.전표종류='" + cls전표종류.매입 + "' then 입출.단가 else null end) as 평균매입단가"
            ' Purchase amounts are summed both as 합계금액 and as 공급가. The second is the tax-excluded
            ' figure that the 세액미포함 naming refers to.
            strSql = strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매입 + "' then 입출.합계금액 else 0 end) as 매입금액"

            strSql = strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매입 + "' then 입출.공급가 else 0 end) as 매입금액세액미포함"
            '--------------------------------------------------------------------
            '매출정보 검색
            '--------------------------------------------------------------------


            strSql = _
                strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매출 + "' or 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.수량 else 0 end) as 매출수량"

            ' Sales quantity, average price and amounts count both 매출 and AS선출고 slips as sales.
            ' AS선출고 is also broken out on its own further below.
            strSql = _
                strSql + ",avg(case when 입출.전표종류='" + cls전표종류.매출 + "' or 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.단가 else null end) as 평균매출단가"

            strSql = _
                strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매출 + "' or 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.합계금액 else 0 end) as 매출금액"

            strSql = _
                strSql + ",sum(case when 입출.전표종류='" + cls전표종류.매출 + "' or 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

            ' Cost of sales is quantity times the purchase price recorded for that product on that
            ' date. Rows without a matching 일가 row produce NULL, which SUM skips. When
            ' b매출손익계산여부_매출단가0 is True, every sales row carries cost. Otherwise rows with 공급가 0 add
            ' none: a free line of quantity 2 at purchase price 500 adds 1000 only with the flag
            ' on.
            If Common.g_작업환경.b매출손익계산여부_매출단가0 = True Then
                strSql = strSql + ",sum(case when (입출.전표종류='" + cls전표종류.매출 + "' or " + _
                    "입출.전표종류='" + cls전표종류.AS선출고 + "')" + " then " + _
                    "입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"

                ' The tax-excluded cost uses 매입가격, while 매출원가 above uses 매입가격세액미분리. Each is paired
                ' with the sales amount of the same tax basis.
                strSql = strSql + ",sum(case when (입출.전표종류='" + cls전표종류.매출 + "' or " + _
                    "입출.전표종류='" + cls전표종류.AS선출고 + "')" + " then " + _
                    "입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
            Else
                strSql = strSql + ",sum(case when (입출.전표종류='" + cls전표종류.매출 + "' or " + _
                    "입출.전표종류='" + cls전표종류.AS선출고 + "')" + " and 입출.공급가 <> 0 then " + _
                    "입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"

                strSql = strSql + ",sum(case when (입출.전표종류='" + cls전표종류.매출 + "' or " + _
                    "입출.전표종류='" + cls전표종류.AS선출고 + "')" + " and 입출.공급가 <> 0 then " + _
                    "입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
            End If


            '--------------------------------------------------------------------
            'AS선출고 정보 검색
            '--------------------------------------------------------------------


            strSql = _
                strSql + ",sum(case when 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.수량 else 0 end) as AS선출고"

            ' These AS선출고 columns are selected so the row loop can add AS선출고금액 into 검색조건.AS선출고합계.
            strSql = _
                strSql + ",avg(case when 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.단가 else null end) as 평균AS선출고단가"

            strSql = _
                strSql + ",sum(case when 입출.전표종류='" + cls전표종류.AS선출고 + "' then 입출.합계금액 else 0 end) as AS선출고금액"


            '--------------------------------------------------------------------
            strSql = strSql + " FROM " + TBLNAME_매입매출장 + " AS 입출"

            ' A LEFT JOIN keeps ledger rows that have no daily purchase price. Matching needs both
            ' the trade date and the product code.
            strSql = strSql + " LEFT JOIN " + cls상품일자별매입가격.TBLNAME_상품일자별매입가격 + " 일가"
            strSql = strSql + _
                "    ON 입출.거래일자=일가.거래일자 AND 입출.상품코드=일가.상품코드"
            If 검색조건.b거래처별_영업담당 Then
                strSql = strSql + " LEFT JOIN " + cls거래처여신한도.TBLNAME_거래처여신한도 + " AS B ON 입출.거래처코드=B.거래처코드"
            End If

            strSql = strSql + " WHERE "
            ' Only ledger rows with 자료종류 '0' are aggregated. Both date bounds are inclusive,
            ' formatted with ToShortDateString and wrapped in DbManager.DATE_QT.
            strSql = strSql + "     입출.자료종류='0'"
            strSql = strSql + " AND 입출.거래일자 >=" + DbManager.DATE_QT + 검색조건.시작일자.ToShortDateString + DbManager.DATE_QT
            strSql = strSql + " AND 입출.거래일자 <=" + DbManager.DATE_QT + 검색조건.종료일자.ToShortDateString + DbManager.DATE_QT

            '전표종류 조건
            With 검색조건
                ' The selected slip kinds are joined with OR and wrapped in parentheses so they do
                ' not mix with the surrounding ANDs. With both flags set the result is (매입 OR 매출
                ' OR AS선출고). With neither set, no slip-kind condition is added and every kind
                ' passes.
                str전표종류 = ""
                If .b매입 = True Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 + " OR "
                    End If
                    str전표종류 = str전표종류 + " 입출.전표종류='" + cls전표종류.매입 + "'"
                End If
                If .b매출 = True Then
                    If str전표종류 <> "" Then
                        str전표종류 = str전표종류 + " OR "
                    End If
                    str전표종류 = str전표종류 + " 입출.전표종류='" + cls전표종류.매출 + "'"
                    str전표종류 = str전표종류 + " OR 입출.전표종류='" + cls전표종류.AS선출고 + "'"
                End If

                If str전표종류 <> "" Then
                    strSql = strSql + " AND (" + str전표종류 + ")"
                End If
            End With

            strSql = strSql + " and 입출.폐기여부='" + str폐기여부 + "'"

            ' The manager value is passed as a positional ODBC parameter. It is the only ? in the
            ' statement, so its position always matches.
            If str고객담당자 <> "" Then
                If 검색조건.b거래처별_영업담당 Then
                    strSql = strSql + " and B.고객담당자=?"
                Else
                    strSql = strSql + " and 입출.고객담당자=?"
                End If
                cmd.Parameters.AddWithValue("고객담당자", str고객담당자)
            End If

            ' The GROUP BY must use the same manager source as the inner SELECT, or the query
            ' would fail on a non-grouped column.
            strSql += " GROUP BY"
            If 검색조건.b거래처별_영업담당 Then
                strSql += " B.고객담당자"
            Else
                strSql += " 입출.고객담당자"
            End If
            strSql += ", 입출.상품코드"

            strSql = strSql + ") AS 집계"
            ' The LEFT JOIN keeps aggregate rows for product codes missing from the master; their
            ' product columns come back NULL.
            strSql = strSql + " LEFT JOIN " + cls상품마스터.TBLNAME_상품마스터 + " 상품 ON 집계.상품코드=상품." + cls상품.상품코드
            If cls상품.상품분류코드 <> "" Then
                strSql = strSql + " LEFT JOIN " + cls상품분류.TBLNAME_상품분류 + " 분류 ON 상품." + cls상품.상품분류코드 + "=분류.상품분류코드"
            End If


            ' In product mode, rows sort by manager and then by whichever of category, maker and
            ' name are configured. The category order keeps a manager's rows of one category
            ' together, which the subtotal logic depends on. Because manager sorts first, a
            ' category can appear again under another manager and get its own subtotal there.
            If b담당자별합계 = False Then
                strSql = strSql + " ORDER BY 고객담당자"

                '정렬조건 취득 제품분류순
                Dim strOrder상품 As String = ""

                If cls상품.상품분류코드 <> "" Then
                    If strOrder상품 <> "" Then strOrder상품 = strOrder상품 + ","
                    strOrder상품 = strOrder상품 + " 상품." + cls상품.상품분류코드
                End If
                If cls상품.상품제조사 <> "" Then
                    If strOrder상품 <> "" Then strOrder상품 = strOrder상품 + ","
                    strOrder상품 = strOrder상품 + " 상품." + cls상품.상품제조사
                End If
                If cls상품.상품명 <> "" Then
                    If strOrder상품 <> "" Then strOrder상품 = strOrder상품 + ","
                    strOrder상품 = strOrder상품 + " 상품." + cls상품.상품명
                End If
                If strOrder상품 <> "" Then
                    strSql = strSql + ", " + strOrder상품
                End If
            Else
                ' The second GROUP BY collapses the outer rows to one per manager, matching the
                ' sum and avg columns chosen at the top.
                strSql = strSql + " GROUP BY 고객담당자"
                strSql = strSql + " ORDER BY 고객담당자"
            End If
            cls상품 = Nothing


            cmd.CommandText = strSql

            ' DoEvents lets the status text repaint before the blocking Fill call.
            If Not sb1 Is Nothing Then
                sb1.Text = "검색중..."
                System.Windows.Forms.Application.DoEvents()
            End If

            dt.Clear()
            da.SelectCommand = cmd
            ' Fill runs the whole query and loads every row into dt before any sheet row is added.
            da.Fill(dt)

            If Not sb1 Is Nothing Then
                sb1.Text = ""
                pbar.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            ' n자료개수 counts query rows only; the subtotal rows inserted later are not included.
            row_page = dt.Rows.Count
            검색조건.n자료개수 = row_page

            ' The sentinel value marks that no category has been seen yet, so the first row starts
            ' a group without writing a subtotal first.
            Dim strOld분류코드 = "strOld분류코드"
            Dim d매입수량소계_대분류, d매입금액소계_대분류, d매출수량소계_대분류, d매출금액소계_대분류 As Double
            Dim d매출원가소계_대분류, d매출손익소계_대분류 As Double
            Dim d매출금액세액미포함소계_대분류, d매출원가세액미포함소계_대분류, d매출손익소계2_대분류 As Double
            Dim d매출금액 As Double
            Dim d매출원가 As Double
            Dim d백분율 As Double

            d매입수량소계_대분류 = 0 : d매입금액소계_대분류 = 0
            d매출수량소계_대분류 = 0 : d매출금액소계_대분류 = 0

            d매출원가소계_대분류 = 0 : d매출손익소계_대분류 = 0
            d매출금액세액미포함소계_대분류 = 0
            d매출원가세액미포함소계_대분류 = 0
            d매출손익소계2_대분류 = 0
            i = 0
            ' j indexes data rows, while i is the sheet row. i moves ahead of j by one for each
            ' subtotal row inserted.
            For j = 0 To row_page - 1
                dr = dt.Rows(j)

                ' The bar moves only when the rounded percentage is a multiple of 10. With 250
                ' rows, j=25 and j=26 both round to 10 and update. Inside the loop row_page is
                ' never zero, so the division is defined.
                If Not sb1 Is Nothing AndAlso CInt((j / row_page) * 100) Mod 10 = 0 Then
                    pbar.Value = CInt((j / row_page) * 100)
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' When the category code changes, the previous group's subtotal row is written
                ' above the current row, and then all group accumulators start again from zero.
                If 검색조건.b분류별집계 Then
                    If strOld분류코드 <> cls공통.checknull(dr("상품분류코드"), "S") Then
                        If strOld분류코드 <> "strOld분류코드" Then
                            Dim oSheet As SheetView

                            oSheet = spread.ActiveSheet
                            oSheet.AddRows(i, 1)

                            oSheet.Rows(i).BackColor = System.Drawing.Color.Linen

                            ' Subtotal rows fill the label column 4 and the totals in columns 7,
                            ' 9, 10 and 12–17. The average-price columns 8 and 11 stay blank.
                            oSheet.Cells(i, 4).Text = "분류 소계"
                            oSheet.Cells(i, 7).Text = cls작업환경.format_internal_qty(d매입수량소계_대분류)
                            oSheet.Cells(i, 9).Text = cls작업환경.format_internal(d매입금액소계_대분류)
                            oSheet.Cells(i, 10).Text = cls작업환경.format_internal_qty(d매출수량소계_대분류)
                            oSheet.Cells(i, 12).Text = cls작업환경.format_internal(d매출금액소계_대분류)

                            oSheet.Cells(i, 13).Text = cls작업환경.format_internal(d매출원가소계_대분류)

                            oSheet.Cells(i, 14).Text = cls작업환경.format_internal(d매출손익소계_대분류)

                            '-- 이익율을 구해야 한다
                            If d매출원가소계_대분류 <> 0 Then
                                ' Margin is profit over the absolute cost, so its sign follows
                                ' profit: profit 250 on cost 1000 gives 25. Zero cost shows 100.
                                d백분율 = d매출손익소계_대분류 / Math.Abs(d매출원가소계_대분류)
                                d백분율 = d백분율 * 100
                                d백분율 = cls작업환경.round_internal(d백분율, 2)
                            Else
                                d백분율 = 100
                            End If
                            ' The subtotal margin is written with CStr of the value rounded to 2
                            ' places, while data rows use format_internal.
                            oSheet.Cells(i, 15).Text = CStr(d백분율)

                            oSheet.Cells(i, 16).Text = cls작업환경.format_internal(d매출손익소계2_대분류)

                            '-- 이익율2을 구해야 한다
                            If d매출원가세액미포함소계_대분류 <> 0 Then
                                d백분율 = d매출손익소계2_대분류 / Math.Abs(d매출원가세액미포함소계_대분류)
                                d백분율 = d백분율 * 100
                                d백분율 = cls작업환경.round_internal(d백분율, 2)
                            Else
                                d백분율 = 100
                            End If
                            oSheet.Cells(i, 17).Text = CStr(d백분율)

                            i = i + 1

                            oSheet = Nothing
                        End If
                        strOld분류코드 = cls공통.checknull(dr("상품분류코드"), "S")
                        d매입수량소계_대분류 = 0 : d매입금액소계_대분류 = 0 : d매출수량소계_대분류 = 0 : d매출금액소계_대분류 = 0
                        d매출원가소계_대분류 = 0 : d매출손익소계_대분류 = 0
                        d매출금액세액미포함소계_대분류 = 0 : d매출원가세액미포함소계_대분류 = 0 : d매출손익소계2_대분류 = 0
                    End If
                End If

                ' Each data row is inserted at i, below any subtotal just added.
                spread.ActiveSheet.AddRows(i, 1)


                d합계금액 = 0
                ' Columns 7–17 have fixed numeric meanings; the caller's column layout must put
                ' the matching fields at those positions. Every other column is plain text.
                For col_index = 0 To col_count - 1

                    str조건 = ""

                    Select Case col_index

                        Case 7
                            ' Purchase quantity feeds the group subtotal only; there is no grand
                            ' total for it in 검색조건.
                            d합계금액 = CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매입수량소계_대분류 += d합계금액
                            End If
                            str조건 = cls작업환경.format_internal_qty(d합계금액)
                        Case 8
                            ' Average prices are only displayed and never accumulated, because
                            ' summing averages has no meaning.
                            str조건 = cls작업환경.format_internal_price(CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double))

                        Case 9
                            ' Purchase amount adds to both the group subtotal and 검색조건.매입금액합계.
                            d합계금액 = CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매입금액소계_대분류 += d합계금액
                            End If
                            검색조건.매입금액합계 += d합계금액
                            str조건 = cls작업환경.format_internal(d합계금액)

                        Case 10
                            d합계금액 = CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매출수량소계_대분류 += d합계금액
                            End If
                            str조건 = cls작업환경.format_internal_qty(d합계금액)
                        Case 11
                            str조건 = cls작업환경.format_internal_price(CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double))
                        ' Besides the sales amount, this column also reads AS선출고금액 into
                        ' 검색조건.AS선출고합계. str조건 is already set, so reusing d합계금액 afterwards does not
                        ' change the cell.
                        Case 12
                            '-- 매출금액
                            d합계금액 = CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double)

                            If 검색조건.b분류별집계 Then
                                d매출금액소계_대분류 += d합계금액
                            End If
                            검색조건.매출금액합계 += d합계금액

                            str조건 = cls작업환경.format_internal(d합계금액)
                            '-- AS선출고 금액
                            d합계금액 = CType(cls공통.checknull(dr("AS선출고금액"), "D"), Double)

                            검색조건.AS선출고합계 += d합계금액

                        Case 13
                            '-- 매출원가 금액
                            d합계금액 = CType(cls공통.checknull(dr(strFieldArray(col_index)), "D"), Double)

                            str조건 = cls작업환경.format_internal(d합계금액)

                            If 검색조건.b분류별집계 Then
                                d매출원가소계_대분류 += d합계금액
                            End If
                            검색조건.매출원가합계 += d합계금액

                        Case 14
                            '-- 매출손익 금액
                            d매출금액 = CType(cls공통.checknull(dr("매출금액"), "D"), Double)
                            d합계금액 = d매출금액 - CType(cls공통.checknull(dr("매출원가"), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매출손익소계_대분류 += d합계금액
                            End If
                            검색조건.매출손익합계 += d합계금액

                            str조건 = cls작업환경.format_internal(d합계금액)

                            If d합계금액 < 0.0 Then
                                spread.ActiveSheet.Cells(i, col_index).ForeColor = System.Drawing.Color.Blue
                            End If

                        Case 15
                            ' Row margin is rounded with round_internal's default precision and
                            ' shown with 2 decimals: sales 1200 on cost 1000 gives 20. Zero cost
                            ' shows 100.
                            d매출금액 = CType(cls공통.checknull(dr("매출금액"), "D"), Double)
                            d매출원가 = CType(cls공통.checknull(dr("매출원가"), "D"), Double)
                            d합계금액 = d매출금액 - d매출원가
                            If d매출원가 <> 0 Then
                                d합계금액 = d합계금액 / Math.Abs(d매출원가)
                                d합계금액 *= 100
                                d합계금액 = cls작업환경.round_internal(d합계금액)
                            Else
                                d합계금액 = 100
                            End If
                            str조건 = cls작업환경.format_internal(d합계금액, 2)

                        Case 16
                            ' The tax-excluded sales, cost and profit totals (the ...합계2 fields)
                            ' are added only here, so with col_count of 16 or less they stay as
                            ' initResult left them.
                            d매출금액 = CType(cls공통.checknull(dr("매출금액세액미포함"), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매출금액세액미포함소계_대분류 += d매출금액
                            End If
                            검색조건.매출금액합계2 += d매출금액

                            d매출원가 = CType(cls공통.checknull(dr("매출원가세액미포함"), "D"), Double)
                            If 검색조건.b분류별집계 Then
                                d매출원가세액미포함소계_대분류 += d매출원가
                            End If
                            검색조건.매출원가합계2 += d매출원가

                            d합계금액 = d매출금액 - d매출원가
                            If 검색조건.b분류별집계 Then
                                d매출손익소계2_대분류 += d합계금액
                            End If
                            검색조건.매출손익합계2 += d합계금액

                            str조건 = cls작업환경.format_internal(d합계금액)

                            If d합계금액 < 0.0 Then
                                spread.ActiveSheet.Cells(i, col_index).ForeColor = System.Drawing.Color.Blue
                            End If

                        Case 17

                            ' The same margin rule is applied to the tax-excluded figures.
                            d매출금액 = CType(cls공통.checknull(dr("매출금액세액미포함"), "D"), Double)
                            d매출원가 = CType(cls공통.checknull(dr("매출원가세액미포함"), "D"), Double)
                            d합계금액 = d매출금액 - d매출원가

                            If d매출원가 <> 0 Then
                                d합계금액 = d합계금액 / Math.Abs(d매출원가)
                                d합계금액 *= 100
                                d합계금액 = cls작업환경.round_internal(d합계금액)
                            Else
                                d합계금액 = 100
                            End If
                            str조건 = cls작업환경.format_internal(d합계금액, 2)

                        ' Column 18 is written as empty text.
                        Case 18
                            'no action

                        Case Else

                            ' In per-manager mode the result has no product fields, so only the
                            ' 고객담당자 column is read. Any other lookup would fail. Columns with an
                            ' empty field name stay blank.
                            d합계금액 = 0
                            If b담당자별합계 Then
                                If strFieldArray(col_index) = "고객담당자" Then
                                    str조건 = cls공통.checknull(dr(strFieldArray(col_index)), "S")
                                End If
                            Else
                                If strFieldArray(col_index) <> "" Then
                                    str조건 = cls공통.checknull(dr(strFieldArray(col_index)), "S")
                                End If
                            End If

                    End Select

                    ' Every column up to col_count gets its text written, including empty strings.
                    spread.ActiveSheet.Cells(i, col_index).Text = str조건

                Next
                ' i advances by one for each data row written.
                i = i + 1
            Next

            ' After the loop, the last group still needs its subtotal. The test looks only at the
            ' four purchase and sales accumulators, and when b분류별집계 is off they stay zero, so no
            ' row is added.
            If d매입수량소계_대분류 <> 0 Or d매입금액소계_대분류 <> 0 Or d매출수량소계_대분류 <> 0 _
                Or d매출금액소계_대분류 <> 0 Then
                Dim oSheet As SheetView

                oSheet = spread.ActiveSheet
                oSheet.AddRows(i, 1)

                oSheet.Rows(i).BackColor = System.Drawing.Color.Linen

                oSheet.Cells(i, 4).Text = "분류 소계"
                oSheet.Cells(i, 7).Text = cls작업환경.format_internal_qty(d매입수량소계_대분류)
                oSheet.Cells(i, 9).Text = cls작업환경.format_internal(d매입금액소계_대분류)
                oSheet.Cells(i, 10).Text = cls작업환경.format_internal_qty(d매출수량소계_대분류)
                oSheet.Cells(i, 12).Text = cls작업환경.format_internal(d매출금액소계_대분류)

                oSheet.Cells(i, 13).Text = cls작업환경.format_internal(d매출원가소계_대분류)

                oSheet.Cells(i, 14).Text = cls작업환경.format_internal(d매출손익소계_대분류)

                '-- 이익율을 구해야 한다
                If d매출원가소계_대분류 <> 0 Then
                    d백분율 = d매출손익소계_대분류 / Math.Abs(d매출원가소계_대분류)
                    d백분율 = d백분율 * 100
                    d백분율 = cls작업환경.round_internal(d백분율, 2)
                Else
                    d백분율 = 100
                End If
                oSheet.Cells(i, 15).Text = CStr(d백분율)

                oSheet.Cells(i, 16).Text = cls작업환경.format_internal(d매출손익소계2_대분류)

                '-- 이익율2을 구해야 한다
                If d매출원가세액미포함소계_대분류 <> 0 Then
                    d백분율 = d매출손익소계2_대분류 / Math.Abs(d매출원가세액미포함소계_대분류)
                    d백분율 = d백분율 * 100
                    d백분율 = cls작업환경.round_internal(d백분율, 2)
                Else
                    d백분율 = 100
                End If
                oSheet.Cells(i, 17).Text = CStr(d백분율)

                i = i + 1

                oSheet = Nothing
            End If


            ' The table's rows are dropped once the sheet holds the values.
            dt.Clear()

        Catch ex As Exception
            ' On failure the command and the progress bar are released, and then a new Exception
            ' is thrown whose message holds the full text of the original one.
            bReturn = False
            Call DbManager.resetodbcCmd(cmd, dataReader)
            If Not sb1 Is Nothing Then
                pbar.Visible = False
                pbar.Dispose()
            End If
            If Not sb1 Is Nothing Then
                sb1.Refresh()
            End If


            Throw New Exception(ex.ToString)
        End Try

        ' On the normal path the same cleanup runs, and bReturn is still True here.
        Call DbManager.resetodbcCmd(cmd, dataReader)

        If Not sb1 Is Nothing Then
            pbar.Visible = False
            pbar.Dispose()
        End If

        If Not sb1 Is Nothing Then
            sb1.Refresh()
        End If

        Return bReturn
    End Function


#End Region
End Class
