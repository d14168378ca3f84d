''' <summary>
''' Builds a settlement report for a date range from the accounting tables over ODBC. It produces
''' voucher-based purchase and sales totals, cost of sales and gross profit, profit-and-loss figures
''' from the account daily totals, cash, credit and card in/out flows, and asset, liability and
''' equity balances as of the end date. cls결산보고서.집계처리 calls 실적, 상품, 시재 and 전표 in that order and
''' stops at the first failure. Each getter zeroes its fields, runs one aggregate SELECT made of
''' conditional sums, reads the single result row and derives subtotals in VB. The balance getters
''' sum from January 1 of the reference date's year up to that date.
''' </summary>
Module 결산보고서

    ''' <summary>
    ''' Purchase totals taken from 매입 vouchers in the period and filled by cls결산상품계.get상품집계금액. 합계금액,
    ''' 공급가 and 부가세 give the amount split, and 외상, 현금, 은행, 카드 and 어음 give the split by settlement
    ''' method.
    ''' </summary>
    Public Class cls결산상품매입계
        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double

        ''' <summary>
        ''' Called by the cls결산상품계 constructor and again at the start of every get상품집계금액 run, so a
        ''' run that reads no row leaves zeros instead of the previous period's figures.
        ''' </summary>
        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0
        End Sub
    End Class

    ''' <summary>
    ''' Sales totals that count both 매출 and AS선출고 vouchers, so cls결산상품AS선출고계 is a part of these
    ''' figures, not an extra amount to add to them.
    ''' </summary>
    Public Class cls결산상품매출계
        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double
        ''' <summary>
        ''' Sum of 카드금액*카드수수료율/100 per voucher, with the rate held as a percentage. A 110,000 card
        ''' amount at rate 2 gives 2,200.
        ''' </summary>
        Public 카드수수료 As Double
        ''' <summary>
        ''' Same fee, divided by 1.1 when the voucher carries nonzero 부가세. The 2,200 fee above
        ''' becomes 2,000, while a voucher with zero 부가세 adds the full 2,200.
        ''' </summary>
        Public 카드수수료세액미포함 As Double

        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0
            카드수수료 = 0
            카드수수료세액미포함 = 0
        End Sub
    End Class

    ''' <summary>
    ''' AS선출고 vouchers only. The same amounts are already inside cls결산상품매출계.
    ''' </summary>
    Public Class cls결산상품AS선출고계
        Public 합계금액 As Double
        Public 공급가 As Double
        Public 부가세 As Double
        Public 외상 As Double
        Public 현금 As Double
        Public 은행 As Double
        Public 카드 As Double
        Public 어음 As Double

        Public Sub initVars()
            합계금액 = 0
            공급가 = 0
            부가세 = 0
            외상 = 0
            현금 = 0
            은행 = 0
            카드 = 0
            어음 = 0
        End Sub
    End Class

    ''' <summary>
    ''' Cost of sales priced from the per-day purchase price table. The two profit fields are
    ''' derived by subtracting these costs from cls결산상품매출계's totals, so they are valid only after
    ''' the sales totals have been read in the same run.
    ''' </summary>
    Public Class cls결산상품매출원가
        Public 매출원가세액포함 As Double
        Public 매출원가 As Double
        Public 매출이익세액포함 As Double
        Public 매출이익 As Double

        ''' <summary>
        ''' Zeroes all four figures. get상품집계금액 calls it only between its first and second query.
        ''' </summary>
        Public Sub initData()
            With Me
                .매출원가세액포함 = 0
                .매출원가 = 0
                .매출이익세액포함 = 0
                .매출이익 = 0
            End With
        End Sub
    End Class

    ''' <summary>
    ''' Groups the purchase, sales, AS pre-shipment and cost-of-sales figures that get상품집계금액 fills
    ''' together in one call.
    ''' </summary>
    Public Class cls결산상품계
        Public 상품매입계 As New cls결산상품매입계
        Public 상품매출계 As New cls결산상품매출계
        Public AS선출고계 As New cls결산상품AS선출고계
        Public 상품매출원가 As New cls결산상품매출원가

        ''' <summary>
        ''' The nested objects are created with their field initializers, so they exist before these
        ''' resets run.
        ''' </summary>
        Public Sub New()
            상품매입계.initVars()
            상품매출계.initVars()
            AS선출고계.initVars()
            상품매출원가.initData()
        End Sub

        ''' <summary>
        ''' Runs two queries. The first sums the voucher table into purchase, sales and AS totals.
        ''' The second prices sold quantities from the ledger of purchases and sales to get cost of
        ''' sales. Returns False after reporting through Common.disErrMsg under scrid if either
        ''' query throws.
        ''' </summary>
        Public Function get상품집계금액(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim strField As String = Nothing

            Try
                상품매입계.initVars()
                상품매출계.initVars()
                AS선출고계.initVars()

                ' Prepares the shared command and reader pair. resetodbcCmd at the end of the
                ' method releases it on both the success and the failure path.
                DbManager.setodbcCmd(odbcCmd, odbcReader)

                ' Each column is a SUM(CASE ...) keyed on 전표종류, so one scan of the voucher table
                ' yields all groups. The sales columns test 매출 OR AS선출고, and the AS columns test
                ' AS선출고 alone.
                If Common.g_작업환경.DB종류 <> "MDB" Then
                    strField = " sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.합계금액 else 0 end) as 매입합계" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.공급가액 else 0 end) as 매입공급가액" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.부가세 else 0 end) as 매입부가세액" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.외상금액 else 0 end) as 매입외상" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.현금금액 else 0 end) as 매입현금" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.은행금액 else 0 end) as 매입은행" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.카드금액 else 0 end) as 매입카드" &
                        ", sum(case when a.전표종류='" & cls전표종류.매입 & "' then a.어음금액 else 0 end) as 매입어음" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.합계금액 else 0 end) as 매출합계" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.공급가액 else 0 end) as 매출공급가액" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.부가세 else 0 end) as 매출부가세액" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.외상금액 else 0 end) as 매출외상" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.현금금액 else 0 end) as 매출현금" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.은행금액 else 0 end) as 매출은행" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.카드금액 else 0 end) as 매출카드" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.어음금액 else 0 end) as 매출어음" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.합계금액 else 0 end) as AS선출고합계" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.공급가액 else 0 end) as AS선출고공급가액" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.부가세 else 0 end) as AS선출고부가세액" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.외상금액 else 0 end) as AS선출고외상" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.현금금액 else 0 end) as AS선출고현금" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.은행금액 else 0 end) as AS선출고은행" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.카드금액 else 0 end) as AS선출고카드" &
                        ", sum(case when a.전표종류='" & cls전표종류.AS선출고 & "' then a.어음금액 else 0 end) as AS선출고어음" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "'" &
                        " OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.카드금액*a.카드수수료율/100 else 0 end) as 매출카드수수료" &
                        ", sum(case when a.전표종류='" & cls전표종류.매출 & "'" &
                        " OR a.전표종류='" & cls전표종류.AS선출고 & "' then (case when a.부가세 <> 0 then a.카드금액*a.카드수수료율/100/1.1 else a.카드금액*a.카드수수료율/100 end)  else 0 end) as 매출카드수수료세액미포함"
                End If

                ' Both date bounds are inclusive. Dates are written with ToShortDateString, which
                ' follows the current culture's format, and are wrapped in DbManager.DATE_QT. Only
                ' rows with 폐기여부='N' are summed.
                strSql = "select " & strField & " from " & cls전표.TBLNAME_전표 & " a" &
                    " where 거래일자 >=" & DbManager.DATE_QT & dt시작일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 거래일자 <= " & DbManager.DATE_QT & dt종료일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 폐기여부='N'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                ' An aggregate with no GROUP BY returns one row even when nothing matches, and
                ' then every SUM is NULL. That NULL is why each value passes through
                ' cls공통.checknull with "D" before CDbl.
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    With 상품매입계
                        .합계금액 = CDbl(cls공통.checknull(odbcReader("매입합계"), "D"))
                        .공급가 = CDbl(cls공통.checknull(odbcReader("매입공급가액"), "D"))
                        .부가세 = CDbl(cls공통.checknull(odbcReader("매입부가세액"), "D"))
                        .외상 = CDbl(cls공통.checknull(odbcReader("매입외상"), "D"))
                        .현금 = CDbl(cls공통.checknull(odbcReader("매입현금"), "D"))
                        .은행 = CDbl(cls공통.checknull(odbcReader("매입은행"), "D"))
                        .카드 = CDbl(cls공통.checknull(odbcReader("매입카드"), "D"))
                        .어음 = CDbl(cls공통.checknull(odbcReader("매입어음"), "D"))
                    End With
                    With 상품매출계
                        .합계금액 = CDbl(cls공통.checknull(odbcReader("매출합계"), "D"))
                        .공급가 = CDbl(cls공통.checknull(odbcReader("매출공급가액"), "D"))
                        .부가세 = CDbl(cls공통.checknull(odbcReader("매출부가세액"), "D"))
                        .외상 = CDbl(cls공통.checknull(odbcReader("매출외상"), "D"))
                        .현금 = CDbl(cls공통.checknull(odbcReader("매출현금"), "D"))
                        .은행 = CDbl(cls공통.checknull(odbcReader("매출은행"), "D"))
                        .카드 = CDbl(cls공통.checknull(odbcReader("매출카드"), "D"))
                        .어음 = CDbl(cls공통.checknull(odbcReader("매출어음"), "D"))
                        .카드수수료 = CDbl(cls공통.checknull(odbcReader("매출카드수수료"), "D"))
                        .카드수수료세액미포함 = CDbl(cls공통.checknull(odbcReader("매출카드수수료세액미포함"), "D"))
                    End With
                    With AS선출고계
                        .합계금액 = CDbl(cls공통.checknull(odbcReader("AS선출고합계"), "D"))
                        .공급가 = CDbl(cls공통.checknull(odbcReader("AS선출고공급가액"), "D"))
                        .부가세 = CDbl(cls공통.checknull(odbcReader("AS선출고부가세액"), "D"))
                        .외상 = CDbl(cls공통.checknull(odbcReader("AS선출고외상"), "D"))
                        .현금 = CDbl(cls공통.checknull(odbcReader("AS선출고현금"), "D"))
                        .은행 = CDbl(cls공통.checknull(odbcReader("AS선출고은행"), "D"))
                        .카드 = CDbl(cls공통.checknull(odbcReader("AS선출고카드"), "D"))
                        .어음 = CDbl(cls공통.checknull(odbcReader("AS선출고어음"), "D"))
                    End With
                End If
                ' The reader must be closed before the same command runs the second query.
                odbcReader.Close()

                상품매출원가.initData()

                ' Reset so that the cost columns do not append to the voucher columns built above.
                strField = ""
                If Common.g_작업환경.DB종류 <> "MDB" Then
                    ' When b매출손익계산여부_매출단가0 is set, every sale and AS line counts toward cost.
                    ' Otherwise lines whose 공급가 is 0 are left out of cost, so zero-priced lines
                    ' add no cost.
                    If Common.g_작업환경.b매출손익계산여부_매출단가0 Then
                        strField = strField & "  sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.수량*b.매입가격세액미분리 else 0 end) as 매출원가세액포함"
                        strField = strField & ", sum(case when a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "' then a.수량*b.매입가격 else 0 end) as 매출원가"
                    Else
                        strField = strField & "  sum(case when (a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "') and a.공급가 <> 0 then a.수량*b.매입가격세액미분리 else 0 end) as 매출원가세액포함"
                        strField = strField & ", sum(case when (a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "') and a.공급가 <> 0 then a.수량*b.매입가격 else 0 end) as 매출원가"
                    End If
                End If

                ' The left join on 거래일자 and 상품코드 prices each line at that product's purchase price
                ' for that day. A line with no price row multiplies by NULL, and SUM ignores it,
                ' so the line adds no cost.
                strSql = "select " & strField
                strSql = strSql & " from " & cls매입매출장.TBLNAME_매입매출장 & " a"
                strSql = strSql & " left join " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " b"
                strSql &= "    on a.거래일자=b.거래일자 and a.상품코드=b.상품코드"
                strSql &= " where "
                strSql &= "     a.자료종류='0'"
                strSql = strSql & " and a.거래일자 >=" & DbManager.DATE_QT & dt시작일자.ToShortDateString() & DbManager.DATE_QT
                strSql = strSql & " and a.거래일자 <= " & DbManager.DATE_QT & dt종료일자.ToShortDateString() & DbManager.DATE_QT
                ' The same type filter appears in the CASE expressions, so those conditions only
                ' matter when the 공급가 rule applies.
                strSql = strSql & " and (a.전표종류='" & cls전표종류.매출 & "' OR a.전표종류='" & cls전표종류.AS선출고 & "')"
                strSql &= " and a.폐기여부='N'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    ' 매출이익세액포함 uses the tax-inclusive sales total and 매출이익 uses the supply amount.
                    ' For example, 1,100,000 sales with 770,000 tax-inclusive cost gives 330,000,
                    ' and 1,000,000 supply with 700,000 cost gives 300,000.
                    With 상품매출원가
                        .매출원가세액포함 = CDbl(cls공통.checknull(odbcReader("매출원가세액포함"), "D"))
                        .매출원가 = CDbl(cls공통.checknull(odbcReader("매출원가"), "D"))
                        .매출이익세액포함 = 상품매출계.합계금액 - .매출원가세액포함
                        .매출이익 = 상품매출계.공급가 - .매출원가
                    End With
                End If
                odbcReader.Close()

            Catch ex As Exception
                ' On failure the pair is released here and again at the common exit below, and the
                ' error is shown to the user before False is returned.
                bRet = False
                DbManager.resetodbcCmd(odbcCmd, odbcReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            End Try

            DbManager.resetodbcCmd(odbcCmd, odbcReader)
            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' Holds profit-and-loss figures read from the account daily totals and cash-flow totals read
    ''' from the voucher table. get결산실적 fills both groups for a period.
    ''' </summary>
    Public Class cls결산실적
        Public 상품매출액 As Double
        Public 상품매출원가 As Double
        Public 상품매출이익 As Double
        Public 상품매출액세액포함 As Double
        Public 상품매출원가세액포함 As Double
        Public 상품매출이익세액포함 As Double
        Public 판매비와관리비 As Double
        Public 영업이익 As Double
        Public 영업외수익 As Double
        Public 영업외비용 As Double
        Public 경상이익 As Double
        Public 경상이익_임시 As Double

        ''' <summary>
        ''' Inflow and outflow totals split by settlement route and filled only by get입출금계.
        ''' </summary>
        Public 현금입금계 As Double
        Public 현금출금계 As Double
        Public 외상입금계 As Double
        Public 외상출금계 As Double
        Public 카드입금계 As Double
        Public 카드출금계 As Double

        ''' <summary>
        ''' Clears the profit-and-loss group, so a run that reads no row reports zeros.
        ''' </summary>
        Public Sub initVars이익()
            상품매출액 = 0
            상품매출원가 = 0
            상품매출이익 = 0
            상품매출액세액포함 = 0
            상품매출원가세액포함 = 0
            상품매출이익세액포함 = 0
            판매비와관리비 = 0
            영업이익 = 0
            영업외수익 = 0
            영업외비용 = 0
            경상이익 = 0
            경상이익_임시 = 0
        End Sub

        Public Sub initVars입출금계()
            현금입금계 = 0
            현금출금계 = 0
            외상입금계 = 0
            외상출금계 = 0
            카드입금계 = 0
            카드출금계 = 0
        End Sub

        ''' <summary>
        ''' Zeroes both groups first, so a failure at any step returns False with zero or partial
        ''' figures. With b매출원가재계산, cost of sales is recomputed through cls계정원장 and then the days in
        ''' the range are closed again with cls계정일계.일마감, so that the daily totals read by get이익
        ''' include the new cost.
        ''' </summary>
        Public Function get결산실적(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
            initVars이익()
            initVars입출금계()

            If b매출원가재계산 Then
                Dim o계정원장 As New cls계정원장("")
                If Not o계정원장.매출원가재계산(scrid, dt시작일자, dt종료일자, True, True) Then
                    Return False
                End If

                Dim o계정일계 As New cls계정일계("")
                If Not o계정일계.일마감(scrid, dt시작일자, dt종료일자, False, Nothing) Then
                    Return False
                End If
            End If

            ' Runs get이익 before get입출금계. If get이익 fails, the inflow and outflow fields stay zero.
            If Not get이익(dt시작일자, dt종료일자) Then
                Return False
            End If

            If Not get입출금계(dt시작일자, dt종료일자) Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Sums 계정일계 rows with 자료종류 '2' in the period, joined to the account and its category.
        ''' Revenue categories take credit minus debit and cost categories take debit minus credit,
        ''' so all five come out positive when accounts hold their normal balance.
        ''' </summary>
        Public Function get이익(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim strField As String = Nothing

            Try
                ' Creates its own command on the shared connection instead of using setodbcCmd,
                ' and disposes it itself.
                odbcCmd = DbManager.g_odbcConnection.CreateCommand()

                If Common.g_작업환경.DB종류 <> "MDB" Then
                    strField = "sum(case when 분류.식별자='매출액' then 일계.대변금액-일계.차변금액 else 0 end) as 매출액" &
                        ", sum(case when 분류.식별자='매출원가' then  일계.차변금액-일계.대변금액 else  0 end) as 매출원가" &
                        ", sum(case when 분류.식별자='판관비' then  일계.차변금액-일계.대변금액 else  0 end) as 판관비" &
                        ", sum(case when 분류.식별자='영업외수익' then  일계.대변금액-일계.차변금액 else  0 end) as 영업외수익" &
                        ", sum(case when 분류.식별자='영업외비용' then  일계.차변금액-일계.대변금액 else  0 end) as 영업외비용"
                End If

                strSql = "select " & strField & " from " & cls계정일계.TBLNAME_계정일계 & " as 일계" &
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" &
                    " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)"
                strSql = strSql & " where 일계.거래일자 >=" & DbManager.DATE_QT & dt시작일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 일계.거래일자 <= " & DbManager.DATE_QT & dt종료일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 일계.자료종류 ='" & "2" & "'" &
                    " and 일계.폐기여부='N'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows Then
                    ' The profit figures cascade. For example, 매출액 1,000 and 매출원가 600 give 400.
                    ' Subtracting 판관비 150 gives 영업이익 250. Adding 영업외수익 30 and subtracting 영업외비용 20
                    ' gives 경상이익 260.
                    odbcReader.Read()
                    상품매출액 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출액")), "D"))
                    상품매출원가 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출원가")), "D"))
                    상품매출이익 = 상품매출액 - 상품매출원가
                    판매비와관리비 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("판관비")), "D"))
                    영업이익 = 상품매출이익 - 판매비와관리비
                    영업외수익 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("영업외수익")), "D"))
                    영업외비용 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("영업외비용")), "D"))
                    경상이익 = 영업이익 + 영업외수익 - 영업외비용
                End If
                odbcReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                bRet = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

            ' Runs after both success and failure. The reader is closed only if still open, and
            ' the command is disposed once more, which disposal tolerates. Errors are shown by
            ' MsgBox and the method returns False.
            If Not odbcReader Is Nothing AndAlso Not odbcReader.IsClosed Then
                odbcReader.Close()
            End If
            odbcReader = Nothing
            If Not odbcCmd Is Nothing Then odbcCmd.Dispose()
            odbcCmd = Nothing

            Return bRet
        End Function

        ''' <summary>
        ''' Sums voucher rows in the period with 폐기여부='N' into cash, credit and card inflow and
        ''' outflow totals.
        ''' </summary>
        Public Function get입출금계(ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim strField As String = Nothing

            Try
                odbcCmd = DbManager.g_odbcConnection.CreateCommand()

                If Common.g_작업환경.DB종류 <> "MDB" Then
                    ' Inflows come from 입금, 매출 and AS선출고 vouchers whose 계정코드 is not cls계정코드.현금,
                    ' adding 현금금액+은행금액. The credit total takes only 입금 vouchers on '외입' or '외출'.
                    ' The card total takes the 은행금액 of 입금 vouchers with a card number and zero
                    ' 카드금액. Outflows mirror these with 출금 and 매입.
                    strField = " sum(case when (전표종류='" & cls전표종류.입금 & "'" &
                        " or 전표종류='" & cls전표종류.매출 & "'" &
                        " or 전표종류='" & cls전표종류.AS선출고 & "'" &
                        ") and 계정코드<>'" & cls계정코드.현금 & "'" &
                        "       then 현금금액+은행금액 else 0 end) as 현금입금계" &
                        ",sum(case when 전표종류='" & cls전표종류.입금 & "' and (계정코드='외입' or 계정코드='외출')" &
                        "       then 현금금액+은행금액 else 0 end) as 외상입금계" &
                        ",sum(case when 전표종류='" & cls전표종류.입금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" &
                        "       then 은행금액 else 0 end) as 카드입금계" &
                        ",sum(case when (전표종류='" & cls전표종류.출금 & "'" &
                        " or 전표종류='" & cls전표종류.매입 & "'" &
                        ") and 계정코드 <> '" & cls계정코드.현금 & "'" &
                        "       then 현금금액+은행금액 else 0 end) as 현금출금계" &
                        ",sum(case when 전표종류='" & cls전표종류.출금 & "' and (계정코드='외입' or 계정코드='외출')" &
                        "       then 현금금액+은행금액 else 0 end) as 외상출금계" &
                        ",sum(case when 전표종류='" & cls전표종류.출금 & "' and 은행금액 <> 0 and 카드금액=0 and 카드번호 <> ''" &
                        "       then 은행금액 else 0 end) as 카드출금계"
                End If

                ' Unlike the other queries, this one uses no table alias, so the columns in the
                ' sums are unqualified.
                strSql = "select " & strField & " from " & cls전표.TBLNAME_전표 &
                    " where 거래일자 >=" & DbManager.DATE_QT & dt시작일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 거래일자 <= " & DbManager.DATE_QT & dt종료일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 폐기여부='N'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    현금입금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("현금입금계")), "D"))
                    외상입금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상입금계")), "D"))
                    카드입금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드입금계")), "D"))
                    현금출금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("현금출금계")), "D"))
                    외상출금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상출금계")), "D"))
                    카드출금계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드출금계")), "D"))
                End If
                odbcReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                bRet = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

            If Not odbcReader Is Nothing AndAlso Not odbcReader.IsClosed Then
                odbcReader.Close()
            End If
            odbcReader = Nothing
            If Not odbcCmd Is Nothing Then odbcCmd.Dispose()
            odbcCmd = Nothing

            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' Asset balances summed from January 1 of the reference date's year up to that date. 카드잔액
    ''' comes from the card history rather than from the account totals.
    ''' </summary>
    Public Class cls자산시재
        Public 현금잔액 As Double
        Public 은행잔액 As Double
        Public 외상매출금 As Double
        Public 카드잔액 As Double
        Public 받을어음 As Double
        Public 대여금 As Double
        Public 기타당좌자산 As Double
        Public 당좌자산합계 As Double
        Public 당좌자산합계_임시 As Double
        Public 재평익 As Double
        Public 재평실 As Double
        Public 재고자산 As Double
        Public 재고금액세액미포함 As Double
        Public 재고금액세액포함 As Double
        Public 유동자산 As Double
        Public 고정자산 As Double
        Public 이연자산 As Double
        Public 자산총계 As Double
        Public 자산총계_임시 As Double

        ''' <summary>
        ''' Zeroes every field. get자산 calls it at the start of each run.
        ''' </summary>
        Public Sub initVars()
            현금잔액 = 0
            은행잔액 = 0
            외상매출금 = 0
            카드잔액 = 0
            받을어음 = 0
            대여금 = 0
            기타당좌자산 = 0
            당좌자산합계 = 0
            당좌자산합계_임시 = 0
            재평익 = 0
            재평실 = 0
            재고자산 = 0
            재고금액세액미포함 = 0
            재고금액세액포함 = 0
            유동자산 = 0
            고정자산 = 0
            이연자산 = 0
            자산총계 = 0
            자산총계_임시 = 0
        End Sub

        ''' <summary>
        ''' Reads the asset rows of 계정일계, adjusts inventory, optionally replaces inventory with the
        ''' stock ledger's valuation, derives the totals and finally fetches the card balance.
        ''' Unlike the sibling getters, it rethrows exceptions to its caller.
        ''' </summary>
        Public Function get자산(ByVal dt기준일자 As Date) As Boolean
            Dim d카드잔액 As Double
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim bRet As Boolean = True
            Dim strSql, str연초일자, strField As String
            Dim o카드내역 As New cls카드내역("")

            ' A reference date anywhere in year Y starts the sum at Y-01-01. The year is padded to
            ' four digits and the value is quoted with DbManager.DATE_QT.
            str연초일자 = DbManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DbManager.DATE_QT

            Try
                initVars()

                DbManager.setodbcCmd(odbcCmd, odbcReader)

                If Common.g_작업환경.DB종류 = "MDB" Then
                    strField = ""
                Else
                    ' Assets take debit minus credit. 기타당좌자산 collects the 당좌자산 rows not caught by
                    ' the named codes or by the 단기대여금 group, so no row is counted in two buckets.
                    ' 재평익 takes credit minus debit, and 재평실 takes debit minus credit.
                    strField = "sum(case when 일계.계정코드='현금' then 일계.차변금액-일계.대변금액 else 0 end) as 현금잔액" &
                        ", sum(case when 일계.계정코드='보예' or 일계.계정코드='당예' then  일계.차변금액-일계.대변금액 else  0 end) as 은행잔액" &
                        ", sum(case when 일계.계정코드='외출' then  일계.차변금액-일계.대변금액 else  0 end) as 외상매출금" &
                        ", sum(case when 일계.계정코드='받어' then  일계.차변금액-일계.대변금액 else  0 end) as 받을어음" &
                        ", sum(case when 계정.그룹식별자='단기대여금' then  일계.차변금액-일계.대변금액 else  0 end) as 단기대여금" &
                        ", sum(case when 분류.식별자='당좌자산' and 일계.계정코드<>'현금'           and 일계.계정코드<>'보예' and 일계.계정코드<>'당예' and 일계.계정코드<>'외출'           and 일계.계정코드<>'받어' and 계정.그룹식별자<>'단기대여금'        then  일계.차변금액-일계.대변금액 else  0 end) as 기타당좌자산" &
                        ", sum(case when 분류.식별자='재고자산' then  일계.차변금액-일계.대변금액 else  0 end) as 재고자산" &
                        ", sum(case when 일계.계정코드='재평익' then 일계.대변금액-일계.차변금액 else 0 end) as 재평익" &
                        ", sum(case when 일계.계정코드='재평실' then 일계.차변금액-일계.대변금액 else 0 end) as 재평실" &
                        ", sum(case when 분류.식별자='고정자산' then  일계.차변금액-일계.대변금액 else  0 end) as 고정자산" &
                        ", sum(case when 분류.식별자='이연자산' then  일계.차변금액-일계.대변금액 else  0 end) as 이연자산"
                End If

                ' 자료종류 <= '2' is a string comparison and includes more kinds than get이익's exact
                ' '2'. The WHERE test on the left-joined category drops rows whose account has no
                ' category.
                strSql = "select " & strField & " from " & cls계정일계.TBLNAME_계정일계 & " as 일계" &
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" &
                    " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)" &
                    " where 일계.거래일자 >=" & str연초일자 &
                    " and 일계.거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 일계.자료종류 <='" & "2" & "'" &
                    " and 일계.폐기여부='N'" &
                    " and 분류.상위식별자='자산'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                ' 당좌자산합계 is the sum of the six current-asset buckets, and the same sums feed 유동자산
                ' below.
                If odbcReader.HasRows Then
                    ' Inventory is adjusted by the revaluation accounts. For example, 재고자산 5,000
                    ' with 재평익 300 and 재평실 100 becomes 5,000 + 300 − 100 = 5,200.
                    odbcReader.Read()
                    현금잔액 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("현금잔액")), "D"))
                    은행잔액 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("은행잔액")), "D"))
                    외상매출금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출금")), "D"))
                    받을어음 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("받을어음")), "D"))
                    대여금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("단기대여금")), "D"))
                    기타당좌자산 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("기타당좌자산")), "D"))
                    당좌자산합계 = 현금잔액 + 은행잔액 + 외상매출금 + 받을어음 + 대여금 + 기타당좌자산
                    재평익 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("재평익")), "D"))
                    재평실 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("재평실")), "D"))
                    재고자산 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("재고자산")), "D"))
                    재고자산 += 재평익
                    재고자산 -= 재평실
                    고정자산 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("고정자산")), "D"))
                    이연자산 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("이연자산")), "D"))
                End If
                odbcReader.Close()

                ' When the stock-ledger option is on, the ledger inventory is discarded and the
                ' tax-excluded amount from cls상품현재고.get재고금액합계 becomes 재고자산. If that call fails,
                ' Exit Try leaves bRet False and skips the totals and the card balance.
                If Common.g_작업환경.b결산보고서_재고자산_재고장사용여부 Then
                    재고자산 = 0
                    재고금액세액미포함 = 0
                    재고금액세액포함 = 0
                    bRet = cls상품현재고.get재고금액합계(dt기준일자, 재고금액세액미포함, 재고금액세액포함)
                    If Not bRet Then
                        Exit Try
                    End If
                    재고자산 = 재고금액세액미포함
                End If

                유동자산 = 당좌자산합계 + 재고자산
                자산총계 = 유동자산 + 고정자산 + 이연자산

                ' The card balance is fetched after 자산총계 is already computed, so it is reported
                ' beside the asset totals but not added into them.
                If Not o카드내역.get집계잔액("", "", dt기준일자, d카드잔액, True, True) Then
                    bRet = False
                    Exit Try
                End If
                카드잔액 = d카드잔액

            Catch ex As Exception
                ' The pair is released first, and then the exception is rethrown with its full
                ' text. cls시재.get시재 catches it and reports it.
                bRet = False
                DbManager.resetodbcCmd(odbcCmd, odbcReader)
                Throw New Exception(ex.ToString)
            End Try

            DbManager.resetodbcCmd(odbcCmd, odbcReader)
            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' Liability balances summed from January 1 of the reference date's year up to that date, with
    ''' current, fixed and deferred subtotals.
    ''' </summary>
    Public Class cls부채시재
        Public 외상매입금 As Double
        Public 지급어음 As Double
        Public 미지급금 As Double
        Public 차입금 As Double
        Public 선수금 As Double
        Public 예수금 As Double
        Public 가수금 As Double
        Public 기타유동부채 As Double
        Public 유동부채합계 As Double
        Public 유동부채합계_임시 As Double
        Public 고정부채 As Double
        Public 이연부채 As Double
        Public 부채총계 As Double
        Public 부채총계_임시 As Double

        ''' <summary>
        ''' Zeroes every field, so a run that reads no row reports zero liabilities.
        ''' </summary>
        Public Sub initVars()
            외상매입금 = 0
            지급어음 = 0
            미지급금 = 0
            차입금 = 0
            선수금 = 0
            예수금 = 0
            가수금 = 0
            기타유동부채 = 0
            유동부채합계 = 0
            유동부채합계_임시 = 0
            고정부채 = 0
            이연부채 = 0
            부채총계 = 0
            부채총계_임시 = 0
        End Sub

        ''' <summary>
        ''' Liabilities take credit minus debit, so a normal credit balance is positive. 기타유동부채
        ''' collects the 유동부채 rows outside the six named groups, so no row is counted in two
        ''' buckets.
        ''' </summary>
        Public Function get부채(ByVal dt기준일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim str연초일자 As String = DbManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DbManager.DATE_QT
            Dim strField As String

            Try
                initVars()

                odbcCmd = DbManager.g_odbcConnection.CreateCommand()

                ' The MDB branch writes the same sums with iif. Both branches must keep the same
                ' aliases and column order, because one column is read by position below.
                If Common.g_작업환경.DB종류 = "MDB" Then
                    strField = "sum(iif(계정.그룹식별자='매입채무' AND 계정.계정명='외상매입금', 일계.대변금액-일계.차변금액, 0)) as 외상매입금" &
                        ", sum(iif(계정.그룹식별자='매입채무' AND 계정.계정명='지급어음', 일계.대변금액-일계.차변금액, 0)) as 지급어음" &
                        ", sum(iif(계정.그룹식별자='미지급금', 일계.대변금액-일계.차변금액, 0)) as 미지급금" &
                        ", sum(iif(계정.그룹식별자='단기차입금', 일계.대변금액-일계.차변금액, 0)) as 차입금" &
                        ", sum(iif(계정.그룹식별자='선수금', 일계.대변금액-일계.차변금액, 0)) as 선수금" &
                        ", sum(iif(계정.그룹식별자='예수금', 일계.대변금액-일계.차변금액, 0)) as 예수금" &
                        ", sum(iif(계정.그룹식별자='가수금', 일계.대변금액-일계.차변금액, 0)) as 가수금" &
                        ", sum(iif(분류.식별자='유동부채' and 계정.그룹식별자<>'매입채무'           and 계정.그룹식별자<>'미지급금'           and 계정.그룹식별자<>'단기차입금' and 계정.그룹식별자<>'선수금'           and 계정.그룹식별자<>'예수금' and 계정.그룹식별자<>'가수금'       , 일계.대변금액-일계.차변금액, 0)) as 기타유동부채" &
                        ", sum(iif(분류.식별자='고정부채', 일계.대변금액-일계.차변금액, 0)) as 고정부채" &
                        ", sum(iif(분류.식별자='이연부채', 일계.대변금액-일계.차변금액, 0)) as 이연부채"
                Else
                    strField = "sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='외상매입금' then 일계.대변금액-일계.차변금액 else 0 end) as 외상매입금" &
                        ", sum(case when 계정.그룹식별자='매입채무' AND 계정.계정명='지급어음' then  일계.대변금액-일계.차변금액 else  0 end) as 지급어음" &
                        ", sum(case when 계정.그룹식별자='미지급금' then  일계.대변금액-일계.차변금액 else  0 end) as 미지급금" &
                        ", sum(case when 계정.그룹식별자='단기차입금' then  일계.대변금액-일계.차변금액 else  0 end) as 차입금" &
                        ", sum(case when 계정.그룹식별자='선수금' then  일계.대변금액-일계.차변금액 else  0 end) as 선수금" &
                        ", sum(case when 계정.그룹식별자='예수금' then  일계.대변금액-일계.차변금액 else  0 end) as 예수금" &
                        ", sum(case when 계정.그룹식별자='가수금' then  일계.대변금액-일계.차변금액 else  0 end) as 가수금" &
                        ", sum(case when 분류.식별자='유동부채'           and 계정.그룹식별자<>'매입채무'           and 계정.그룹식별자<>'미지급금'           and 계정.그룹식별자<>'단기차입금'           and 계정.그룹식별자<>'선수금'           and 계정.그룹식별자<>'예수금'           and 계정.그룹식별자<>'가수금'        then  일계.대변금액-일계.차변금액 else  0 end) as 기타유동부채" &
                        ", sum(case when 분류.식별자='고정부채'       then 일계.대변금액-일계.차변금액 else 0 end) as 고정부채" &
                        ", sum(case when 분류.식별자='이연부채'       then 일계.대변금액-일계.차변금액 else 0 end) as 이연부채"
                End If

                ' The filters match get자산, except that the category is limited to 상위식별자 '부채'.
                strSql = "select " & strField & " from " & cls계정일계.TBLNAME_계정일계 & " as 일계" &
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" &
                    " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)" &
                    " where 일계.거래일자 >=" & str연초일자 &
                    " and 일계.거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 일계.자료종류 <='" & "2" & "'" &
                    " and 일계.폐기여부='N'" &
                    " and 분류.상위식별자='부채'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                ' 유동부채합계 adds the eight current buckets, and 부채총계 adds the fixed and deferred
                ' liabilities to it.
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    외상매입금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입금")), "D"))
                    지급어음 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("지급어음")), "D"))
                    미지급금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("미지급금")), "D"))
                    차입금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("차입금")), "D"))
                    선수금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("선수금")), "D"))
                    예수금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("예수금")), "D"))
                    가수금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("가수금")), "D"))
                    ' Read by its place in the SELECT (8th): the ODBC driver cuts this column's name short, so GetOrdinal("기타유동부채") fails.
                    기타유동부채 = CDbl(cls공통.checknull(odbcReader.GetValue(7), "D"))
                    유동부채합계 = 외상매입금 + 지급어음 + 미지급금 + 차입금 + 선수금 + 예수금 + 가수금 + 기타유동부채
                    고정부채 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("고정부채")), "D"))
                    이연부채 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("이연부채")), "D"))
                    부채총계 = 유동부채합계 + 고정부채 + 이연부채
                End If
                odbcReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                ' As in get이익, the error is shown in a message box and cleanup happens after the
                ' Try.
                bRet = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

            If Not odbcReader Is Nothing AndAlso Not odbcReader.IsClosed Then
                odbcReader.Close()
            End If
            odbcReader = Nothing
            If Not odbcCmd Is Nothing Then odbcCmd.Dispose()
            odbcCmd = Nothing

            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' Equity balances summed from January 1 of the reference date's year up to that date, one
    ''' figure per equity category plus the total.
    ''' </summary>
    Public Class cls자본시재
        Public 자본금 As Double
        Public 자본잉여금 As Double
        Public 이익잉여금 As Double
        Public 자본조정 As Double
        Public 자본총계 As Double

        Public Sub initVars()
            With Me
                .자본금 = 0
                .자본잉여금 = 0
                .이익잉여금 = 0
                .자본조정 = 0
                .자본총계 = 0
            End With
        End Sub

        ''' <summary>
        ''' Each category takes credit minus debit, and 자본총계 is the sum of the four category sums.
        ''' The filters match get자산 and get부채, with 상위식별자 '자본'.
        ''' </summary>
        Public Function get자본(ByVal dt기준일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim str연초일자 As String = DbManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DbManager.DATE_QT
            Dim strField As String = Nothing

            Try
                initVars()

                odbcCmd = DbManager.g_odbcConnection.CreateCommand()

                If Common.g_작업환경.DB종류 <> "MDB" Then
                    strField = "sum(case when 분류.식별자='자본금' then 일계.대변금액-일계.차변금액 else 0 end) as 자본금합계" &
                        ", sum(case when 분류.식별자='자본잉여금' then  일계.대변금액-일계.차변금액 else  0 end) as 자본잉여금합계" &
                        ", sum(case when 분류.식별자='이익잉여금' then  일계.대변금액-일계.차변금액 else  0 end) as 이익잉여금합계" &
                        ", sum(case when 분류.식별자='자본조정' then  일계.대변금액-일계.차변금액 else  0 end) as 자본조정합계"
                End If

                strSql = "select " & strField & " from " & cls계정일계.TBLNAME_계정일계 & " as 일계" &
                    " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on (일계.계정코드=계정.계정코드)" &
                    " left join " & cls계정대분류.TBLNAME_계정대분류 & " as 분류 on (계정.계정대분류=분류.계정대분류)" &
                    " where 일계.거래일자 >=" & str연초일자 &
                    " and 일계.거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 일계.자료종류 <='" & "2" & "'" &
                    " and 일계.폐기여부='N'" &
                    " and 분류.상위식별자='자본'"

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    자본금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("자본금합계")), "D"))
                    자본잉여금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("자본잉여금합계")), "D"))
                    이익잉여금 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("이익잉여금합계")), "D"))
                    자본조정 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("자본조정합계")), "D"))
                    자본총계 = 자본금 + 자본잉여금 + 이익잉여금 + 자본조정
                End If
                odbcReader.Close()
                odbcCmd.Dispose()

            Catch ex As Exception
                bRet = False
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

            If Not odbcReader Is Nothing AndAlso Not odbcReader.IsClosed Then
                odbcReader.Close()
            End If
            odbcReader = Nothing
            If Not odbcCmd Is Nothing Then odbcCmd.Dispose()
            odbcCmd = Nothing

            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' Balance position as of one date, made up of assets, liabilities and equity. get시재 fills all
    ''' three.
    ''' </summary>
    Public Class cls시재
        Public 자산 As New cls자산시재
        Public 부채 As New cls부채시재
        Public 자본 As New cls자본시재

        ''' <summary>
        ''' Closes only the reference day with 일마감 so its daily totals are current, then reads
        ''' assets, liabilities and equity, stopping at the first False. The exception rethrown by
        ''' get자산 is caught here and shown through Common.disErrMsg.
        ''' </summary>
        Public Function get시재(ByVal scrid As String, ByVal dt기준일자 As Date) As Boolean
            Dim o계정일계 As cls계정일계

            Try
                o계정일계 = New cls계정일계("")
                If Not o계정일계.일마감(scrid, dt기준일자, dt기준일자, False, Nothing) Then
                    Return False
                End If

                If Not 자산.get자산(dt기준일자) Then
                    Return False
                End If

                If Not 부채.get부채(dt기준일자) Then
                    Return False
                End If

                If Not 자본.get자본(dt기준일자) Then
                    Return False
                End If

                Return True

            Catch ex As Exception
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
                Return False
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Voucher counts and amount totals for a period. The counts are stored in Double fields even
    ''' though they are read through CLng.
    ''' </summary>
    Public Class cls전표집계
        Public 전표개수 As Double
        Public 입금전표개수 As Double
        Public 출금전표개수 As Double
        Public 매입전표개수 As Double
        Public 매출전표개수 As Double
        Public AS선출고개수 As Double
        Public 데모위탁전표개수 As Double
        Public 판매위탁전표개수 As Double
        Public 데모수탁전표개수 As Double
        Public 판매수탁전표개수 As Double
        Public 입금금액합계 As Double
        Public 출금금액합계 As Double
        Public 매입금액합계 As Double
        Public 매출금액합계 As Double
        Public AS선출고합계 As Double
        Public 전표입력개수 As Double
        Public 전표수정개수 As Double
        Public 전표폐기개수 As Double

        ''' <summary>
        ''' Zeroes all fields so a fresh object reports zeros before get집계 runs.
        ''' </summary>
        Public Sub New()
            init()
        End Sub

        Public Sub init()
            전표개수 = 0
            입금전표개수 = 0
            출금전표개수 = 0
            매입전표개수 = 0
            매출전표개수 = 0
            AS선출고개수 = 0
            데모위탁전표개수 = 0
            판매위탁전표개수 = 0
            데모수탁전표개수 = 0
            판매수탁전표개수 = 0
            입금금액합계 = 0
            출금금액합계 = 0
            매입금액합계 = 0
            매출금액합계 = 0
            AS선출고합계 = 0
            전표입력개수 = 0
            전표수정개수 = 0
            전표폐기개수 = 0
        End Sub

        ''' <summary>
        ''' The WHERE clause has no 폐기여부 filter, so 전표개수 and 전표입력개수 count every voucher in the
        ''' range. The per-type counts and amounts keep only 폐기여부='N' rows.
        ''' </summary>
        Public Function get집계(ByVal scrid As String, ByVal 시작일자 As Date, ByVal 종료일자 As Date) As Boolean
            Dim bRet As Boolean = True
            Dim odbcCmd As System.Data.Odbc.OdbcCommand = Nothing
            Dim odbcReader As System.Data.Odbc.OdbcDataReader = Nothing
            Dim strSql As String
            Dim strField As String = Nothing

            Try
                init()

                DbManager.setodbcCmd(odbcCmd, odbcReader)

                If Common.g_작업환경.DB종류 <> "MDB" Then
                    ' The first column starts with a comma because it is appended after the
                    ' leading count(전표번호) column.
                    strField = ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N' then 1 else 0 end) as 입금전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 1 else 0 end) as 출금전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 1 else 0 end) as 매입전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 1 else 0 end) as 매출전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 1 else 0 end) as AS선출고개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.데모위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모위탁전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.판매위탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매위탁전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.데모수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 데모수탁전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.판매수탁 & "' and 폐기여부='N'  then 1 else 0 end) as 판매수탁전표개수"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.입금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 입금금액합계"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.출금 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 출금금액합계"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.매입 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매입금액합계"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.매출 & "' and 폐기여부='N'  then 합계금액 else 0 end) as 매출금액합계"
                    strField = strField & ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' and 폐기여부='N'  then 합계금액 else 0 end) as AS선출고합계"
                    ' sum(1) counts all rows, and count(전표번호) counts rows with a non-null number.
                    strField &= ", sum(1) as 전표입력개수"
                    ' After reading, 전표폐기개수 has 전표수정개수 subtracted. For example, 10 discarded rows
                    ' and 4 rows with a nonzero 이전전표번호 give 6.
                    strField &= ", sum(case when 이전전표번호 <> 0 then 1 else 0 end) as 전표수정개수"
                    strField &= ", sum(case when 폐기여부='Y' then 1 else 0 end) as 전표폐기개수"
                End If

                ' The WHERE bounds are inclusive at both ends and use the same quoting as the
                ' other queries.
                strSql = "select count(전표번호) as 전표개수" & strField
                strSql = strSql & " from " & cls전표.TBLNAME_전표
                strSql = strSql & " where 거래일자 >=" & DbManager.DATE_QT & 시작일자.ToShortDateString() & DbManager.DATE_QT &
                    " and 거래일자 <=" & DbManager.DATE_QT & 종료일자.ToShortDateString() & DbManager.DATE_QT

                odbcCmd.CommandText = strSql
                odbcReader = odbcCmd.ExecuteReader()
                If odbcReader.HasRows Then
                    odbcReader.Read()
                    전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("전표개수")), "L"))
                    입금전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("입금전표개수")), "L"))
                    출금전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("출금전표개수")), "L"))
                    매입전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매입전표개수")), "L"))
                    매출전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출전표개수")), "L"))
                    AS선출고개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("AS선출고개수")), "L"))
                    데모위탁전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("데모위탁전표개수")), "L"))
                    판매위탁전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("판매위탁전표개수")), "L"))
                    데모수탁전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("데모수탁전표개수")), "L"))
                    판매수탁전표개수 = CLng(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("판매수탁전표개수")), "L"))
                    입금금액합계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("입금금액합계")), "D"))
                    출금금액합계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("출금금액합계")), "D"))
                    매입금액합계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매입금액합계")), "D"))
                    매출금액합계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출금액합계")), "D"))
                    AS선출고합계 = CDbl(cls공통.checknull(odbcReader.GetValue(odbcReader.GetOrdinal("AS선출고합계")), "D"))
                    전표입력개수 = CLng(cls공통.checknull(odbcReader("전표입력개수"), "L"))
                    전표수정개수 = CLng(cls공통.checknull(odbcReader("전표수정개수"), "L"))
                    전표폐기개수 = CLng(cls공통.checknull(odbcReader("전표폐기개수"), "L"))
                    전표폐기개수 -= 전표수정개수
                End If
                odbcReader.Close()

            Catch ex As Exception
                bRet = False
                DbManager.resetodbcCmd(odbcCmd, odbcReader)
                Common.disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            End Try

            DbManager.resetodbcCmd(odbcCmd, odbcReader)
            Return bRet
        End Function
    End Class

    ''' <summary>
    ''' String codes for cls결산보고서.보고서종류.
    ''' </summary>
    Public Class cls결산보고서종류
        Public Const 일 As String = "1"
        Public Const 월 As String = "2"
        Public Const 분기 As String = "3"
        Public Const 연 As String = "4"
        Public Const 기간 As String = "5"
    End Class

    ''' <summary>
    ''' Holds the report period and the four result groups that 집계처리 fills.
    ''' </summary>
    Public Class cls결산보고서
        Public 보고서종류 As String
        Public 시작일자 As Date
        Public 종료일자 As Date

        Public 전표 As New cls전표집계
        Public 상품 As New cls결산상품계
        Public 실적 As New cls결산실적
        Public 시재 As New cls시재

        ''' <summary>
        ''' Uses the stored 시작일자 and 종료일자, so the caller must set them before calling.
        ''' </summary>
        Public Function 집계처리(ByVal scrid As String, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
            Return 집계처리(scrid, 시작일자, 종료일자, b매출원가재계산)
        End Function

        ''' <summary>
        ''' Runs 실적 first, so that an optional cost recomputation and day close happen before 상품 and
        ''' 시재 read. 시재 uses only the end date. Each step reports its own errors, so a False result
        ''' here adds no further message.
        ''' </summary>
        Public Function 집계처리(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date, Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
            Try
                If Not 실적.get결산실적(scrid, dt시작일자, dt종료일자, b매출원가재계산) Then
                    Exit Try
                End If

                If Not 상품.get상품집계금액(scrid, dt시작일자, dt종료일자) Then
                    Exit Try
                End If

                If Not 시재.get시재(scrid, dt종료일자) Then
                    Exit Try
                End If

                If Not 전표.get집계(scrid, dt시작일자, dt종료일자) Then
                    Exit Try
                End If

                Return True

            Catch ex As Exception
                ' Catches anything a step lets escape, shows it in a message box and falls through
                ' to return False.
                MsgBox(ex.ToString, MsgBoxStyle.Critical)
            End Try

            Return False
        End Function

    End Class
End Module
