' Runs a grouped ODBC query over the 전표 table for vouchers dated between dt시작일자 and dt종료일자
' inclusive, sums amounts per customer code (or per 고객담당자), and writes the result rows into a
' FarPoint spread sheet while adding report-wide totals to the public result fields. Callers set
' the public flags, dates and str검색어 before calling either load function. Each load clears the
' totals with initResult and empties the sheet, creates a new command with setodbcCmd, and calls
' resetodbcCmd on both the success and the failure path. Both functions use the same private
' command, adapter and DataSet fields, so two loads must not overlap on one instance.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
''' <summary>
''' Keeps the query options and the running totals between calls, so after a load the totals
''' describe only that load's result set.
''' </summary>
Public Class cls거래처별매입매출실적표

    '-------------------------------------------------------------------------------
    Public 거래처코드 As String '1.
    Public 거래처명 As String '2.
    Public 상호 As String '2.
    Public 매출금액 As Double '3.
    Public 매출비율 As Double '4.
    Public 매출순위 As Double '5.
    Public 매입금액 As Double '6.
    Public 매입비율 As Double '7.
    Public 매입순위 As Double '8.

    '-------------------------------------------------------------------------------
    '거래건별 매입처 
    Public b거래건별_영업담당 As Boolean = True
    ''' <summary>
    ''' When True, the manager report takes 고객담당자 from the customer master, or from the credit-limit
    ''' table, instead of from the voucher row. The same choice is repeated in SELECT, WHERE, GROUP
    ''' BY and ORDER BY.
    ''' </summary>
    Public b거래처별_영업담당 As Boolean = False
    ''' <summary>
    ''' These are inclusive bounds on 전표.거래일자 and 대장.등록일자. ToShortDateString follows the current
    ''' culture's short date pattern, and DATE_QT is wrapped around the result to make a literal.
    ''' </summary>
    Public dt시작일자 As DateTime, dt종료일자 As DateTime
    ''' <summary>
    ''' Adds the 매입 sum columns to SELECT and the 매입 voucher type to the WHERE filter.
    ''' </summary>
    Public b매입 As Boolean = True
    Public b매출 As Boolean = True
    ''' <summary>
    ''' Counts only sales vouchers whose 부가세 is nonzero in the sales sums.
    ''' </summary>
    Public bVAT포함매출 As Boolean = False
    ''' <summary>
    ''' In the first report this uses 공급가액 instead of 합계금액, makes columns 6 and 10 show invoice
    ''' supply amounts, and leaves 부가세 out of 매출이익.
    ''' </summary>
    Public b세액미포함금액계산 As Boolean = False
    ''' <summary>
    ''' The value is trimmed. When it is not blank it becomes a %term% LIKE filter on the configured
    ''' name and 상호 columns.
    ''' </summary>
    Public str검색어 As String

    ''' <summary>
    ''' setodbcCmd recreates this on every load and resetodbcCmd releases it, so parameters from one
    ''' load never reach the next.
    ''' </summary>
    Dim odbcCmd As System.Data.Odbc.OdbcCommand 'olecmd 대신 odbcCmd 사용
    Dim odbcRd As System.Data.Odbc.OdbcDataReader 'ordr 대신 odbcRd 사용
    ''' <summary>
    ''' Created once and reused; each load points its SelectCommand at the new command.
    ''' </summary>
    Dim odbcAdt As System.Data.Odbc.OdbcDataAdapter = New System.Data.Odbc.OdbcDataAdapter()
    ''' <summary>
    ''' Both loads fill table "1" of this DataSet, which is cleared just before each Fill.
    ''' </summary>
    Dim dset As New System.Data.DataSet
    Dim drow As System.Data.DataRow

    '거래건별 실적 조회범위 결과물
    '   실적 총합을 위한 변수
    '-------------------------------------------------------------------------------
    Public n자료개수 As Double
    Public 매출금액합계 As Double
    Public 매출부가세합계 As Double
    Public 매입금액합계 As Double
    Public 매입부가세합계 As Double
    Public 매출매입 As Double
    Public 매출원가합계 As Double
    ''' <summary>
    ''' Derived from the sales totals once every row has been summed.
    ''' </summary>
    Public 매출이익 As Double

    ''' <summary>
    ''' The object starts with empty row fields and zero totals.
    ''' </summary>
    Public Sub New()
        Call initData()
        Call initResult()

    End Sub


    Public Sub initData()
        거래처코드 = ""
        거래처명 = ""
        상호 = ""
        매출금액 = 0
        매출비율 = 0
        매출순위 = 0
        매입금액 = 0
        매입비율 = 0
        매입순위 = 0

    End Sub

    ''' <summary>
    ''' Each load calls this first, so totals start from zero for every query instead of adding to
    ''' the last one.
    ''' </summary>
    Public Sub initResult()
        n자료개수 = 0
        매입금액합계 = 0
        매입부가세합계 = 0
        매출금액합계 = 0
        매출부가세합계 = 0
        매출원가합계 = 0
        매출이익 = 0
        매출매입 = 0

    End Sub

    ''' <summary>
    ''' This must run before any Parameters.AddWithValue, because the search and manager parameters
    ''' belong to the command created here. The command joins the shared g_odbcTrans so the query
    ''' runs inside that transaction.
    ''' </summary>
    Private Sub setodbcCmd()
        '신규 command 생성
        odbcCmd = g_odbcConnection.CreateCommand
        '생성된 command에 트랜젝션 부여
        odbcCmd.Transaction = g_odbcTrans

        '' 2006.11.10 추가
        odbcRd = Nothing

    End Sub
    ''' <summary>
    ''' Called on both exit paths of each load. The reader is checked for Nothing first because the
    ''' loads read through the adapter and do not open a reader here.
    ''' </summary>
    Private Sub resetodbcCmd()
        If Not odbcRd Is Nothing Then
            If Not odbcRd.IsClosed Then odbcRd.Close()
        End If
        odbcRd = Nothing

        ' The next load creates a fresh command, so bound parameters and SQL text never carry
        ' over.
        odbcCmd = Nothing

    End Sub

    ''' <summary>
    ''' Fills COL_COUNT spread columns per row, where strFieldArray(j) names the result column for
    ''' column j. On success it returns True boxed as Object. The inner query sums vouchers per
    ''' customer code; an outer query then adds ledger balances, credit limits and issued-invoice
    ''' totals for each customer.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표(ByVal spread거래처별매입매출실적표 As FpSpread, _
        ByVal strFieldArray() As String, ByVal COL_COUNT As Integer) As Object
        Dim bResult As Boolean = True
        Dim j As Integer, nRow As Integer
        Dim strSQL As String, strSQL2 As String
        Dim str시작일자 As String, str종료일자 As String
        Dim str거래처명 As String, str거래처코드 As String
        Dim str전표Select As String, str전표GroupBy As String
        Dim str수금금액 As String
        Dim strTmp As String

        Try
            Call initResult()

            ' Clears old rows before querying, so a failed query never leaves a previous report on
            ' screen.
            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0


            ' The command must exist before the LIKE parameters below are attached to it.
            Call setodbcCmd()

            ' Both dates go into the SQL as literals, not as parameters, so only the search text
            ' uses ? placeholders in this query.
            str시작일자 = DATE_QT _
                & dt시작일자.ToShortDateString() & DATE_QT
            str종료일자 = DATE_QT _
                & dt종료일자.ToShortDateString() & DATE_QT


            ' This holds the configured master-table column names. An empty name means that column
            ' is not configured.
            Dim cls거래처마스터_필드정보 As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보
            str거래처명 = "" : str전표GroupBy = ""
            strTmp = ""
            ' When a name column is configured, it is selected as 거래처명. Otherwise an empty literal
            ' keeps the alias, so ORDER BY A.거래처명 and strFieldArray can still refer to it.
            If cls거래처마스터_필드정보.거래처명 <> "" Then
                str거래처명 = str거래처명 & ", 거래처." & cls거래처마스터_필드정보.거래처명 & " as 거래처명"
                ' str수금금액 keeps the name column so it can be added to GROUP BY below.
                str수금금액 = cls거래처마스터_필드정보.거래처명
                If Trim(str검색어) <> "" Then
                    If strTmp <> "" Then strTmp = strTmp & " OR "
                    strTmp = strTmp & " 거래처." & cls거래처마스터_필드정보.거래처명 & " LIKE ?"
                    ' ODBC binds ? placeholders by position. This parameter is added before the 상호
                    ' one because strTmp lists the name LIKE first.
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                End If
            Else
                str거래처명 = str거래처명 & ", '' as 거래처명"
                str수금금액 = "거래처명"
            End If
            ' Every selected non-aggregate column must also appear in GROUP BY, or the grouped
            ' query is rejected.
            str전표GroupBy = str전표GroupBy & ", 거래처." & str수금금액

            If cls거래처마스터_필드정보.상호 <> "" Then
                str거래처명 = str거래처명 & ", 거래처." & cls거래처마스터_필드정보.상호 & " as 상호"
                str전표GroupBy = str전표GroupBy & ", 거래처." & cls거래처마스터_필드정보.상호
                If Trim(str검색어) <> "" Then
                    If strTmp <> "" Then strTmp = strTmp & " OR "
                    strTmp = strTmp & " 거래처." & cls거래처마스터_필드정보.상호 & " LIKE ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                End If
            Else
                str거래처명 = str거래처명 & ", '' as 상호"
                str전표GroupBy = str전표GroupBy & ", 거래처.상호"
            End If

            str거래처코드 = cls거래처마스터_필드정보.거래처코드
            ' Example: with both columns configured and a search term, strTmp becomes " AND (
            ' 거래처.<name> LIKE ? OR  거래처.<상호> LIKE ?)", and the same %term% is bound twice.
            If strTmp <> "" Then strTmp = " AND (" & strTmp & ")"
            ' Drops only the local reference; g_작업환경 keeps its own.
            cls거래처마스터_필드정보 = Nothing

            '' SELECT절 만들기
            str전표Select = ""
            ' For "MDB" no sum columns are added. Every other DB type gets CASE-based conditional
            ' sums.
            Select Case g_작업환경.DB종류
                Case "MDB"
                Case Else
                    ' A voucher adds to a sum only when its 전표종류 matches, so one grouped pass
                    ' gives 매입 and 매출 figures side by side for each customer.
                    If b매입 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                    ' Sales sums count both the 매출 and AS선출고 voucher types.
                    If b매출 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                    ' Same sums as above, but a voucher counts only when its 부가세 is nonzero.
                    If bVAT포함매출 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"

                    ' Supply-amount versions of both the purchase and the sales sums, using 공급가액
                    ' in place of 합계금액.
                    If b세액미포함금액계산 Then
                        str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.공급가액 ELSE 0 END) as 매입금액합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"

                        str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.공급가액 ELSE 0 END) as 매출금액합계" _
                         & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                    End If
            End Select

            '' 전표 테이블 SELECT 부분
            '.........................
            strSQL = "SELECT 전표.거래처코드" _
                & str거래처명 _
                & str전표Select _
                & " FROM " & cls전표.TBLNAME_전표 & " 전표" _
                & "     LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" _
                & " ON 전표.거래처코드=거래처." & str거래처코드

            '' 전표 테이블 WHERE 부분
            '.........................
            strSQL = strSQL _
                & " WHERE 전표.거래일자 >=" & str시작일자 _
                & "     AND 전표.거래일자 <=" & str종료일자

            ' Builds the voucher-type filter. Example: with b매입 and b매출 set, it appends " AND
            ' (전표.전표종류='<매입>' or 전표.전표종류='<매출>'or 전표.전표종류='<AS선출고>')".
            If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL = strSQL & " AND ("

            If b매입 Or b세액미포함금액계산 Then strSQL = strSQL _
                & "전표.전표종류='" & cls전표종류.매입 & "'"

            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                ' Joins the sales types with "or" only when a purchase condition came first.
                If b매입 Or b세액미포함금액계산 Then strSQL = strSQL & " or "

                strSQL = strSQL & "전표.전표종류='" & cls전표종류.매출 & "'"
                strSQL = strSQL & "or 전표.전표종류='" & cls전표종류.AS선출고 & "'"
            End If

            If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then strSQL = strSQL & ")"

            ' The search condition comes after the date and type filters. Those filters use no
            ' placeholders, so the LIKE parameters stay first in positional order.
            strSQL = strSQL _
                & strTmp
            ' Vouchers whose 폐기여부 is not 'N' are left out of every sum.
            strSQL = strSQL & "     AND 전표.폐기여부='N'"

            '' 전표 테이블 GROUP BY 부분
            '............................
            strSQL = strSQL _
                & " GROUP BY 전표.거래처코드" _
                & str전표GroupBy

            ' Balances come from ledger row B. 외상매출금 is 차변 − 대변 and 외상매입금 is 대변 − 차변. Example: 매출
            ' 차변 900 and 대변 400 give 500; 매입 대변 300 and 차변 100 give 200; 외상잔액 is 500 − 200 = 300.
            strSQL2 = "SELECT A.*, (B.외상매출차변 - B.외상매출대변) AS 외상매출금" & _
                    ", (B.외상매입대변 - B.외상매입차변) AS 외상매입금"
            strSQL2 = strSQL2 & _
                        ", (B.외상매출차변 - B.외상매출대변) - (B.외상매입대변 - B.외상매입차변) AS 외상잔액"
            strSQL2 = strSQL2 & ", C.여신한도액, C.여신일수"
            strSQL2 = strSQL2 & ", D.계산서합계금액, D.계산서합계공급가액"
            strSQL2 = strSQL2 & ", D.매입계산서합계금액, D.매입계산서합계공급가액"


            ' The grouped query becomes derived table A. The outer SQL adds no placeholders, so
            ' the earlier parameter order still holds.
            strSQL2 = strSQL2 & " FROM (" & strSQL & ") A"

            ' The ledger filters sit in the ON clause. A customer with no matching ledger row
            ' therefore still appears, with NULL balances, instead of being dropped.
            strSQL2 = strSQL2 & " LEFT JOIN " & cls거래처원장.TBLNAME_거래처원장 & " B" & _
                        " ON A.거래처코드=B.거래처코드"

            ' Only the ledger row with 자료종류 '4' for the date cls기준일자종류.현재 is joined.
            strSQL2 = strSQL2 & "           AND B.자료종류='4'"

            strSQL2 = strSQL2 & _
                        "           AND B.거래일자=" & DATE_QT & cls기준일자종류.현재 & DATE_QT

            strSQL2 = strSQL2 & "           AND B.폐기여부='N'"

            ' Adds the credit limit and credit days for each customer when a row for that customer
            ' exists.
            strSQL2 = strSQL2 & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " C" & _
                        " ON A.거래처코드=C.거래처코드"

            ' D totals issued, non-discarded invoice-register entries of types '2' and '5' in the
            ' same date range, one row per customer, split into separate columns by type.
            strSQL2 = strSQL2 & " LEFT JOIN (SELECT 대장.거래처코드"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='2' then 대장.합계금액 else 0 end) AS 계산서합계금액"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='2' then 대장.합계공급가액 else 0 end) AS 계산서합계공급가액"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='2' then 대장.합계세액 else 0 end) AS 계산서합계세액"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='5' then 대장.합계금액 else 0 end) AS 매입계산서합계금액"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='5' then 대장.합계공급가액 else 0 end) AS 매입계산서합계공급가액"
            strSQL2 = strSQL2 & ", SUM(case when 대장.계산서종류='5' then 대장.합계세액 else 0 end) AS 매입계산서합계세액"

            strSQL2 = strSQL2 & " FROM " & cls계산서발행대장.TBLNAME_계산서발행대장 & " 대장"
            strSQL2 = strSQL2 & " WHERE 대장.등록일자 >=" & str시작일자
            strSQL2 = strSQL2 & " AND 대장.등록일자 <=" & str종료일자
            strSQL2 = strSQL2 & " AND (대장.계산서종류='2' or 대장.계산서종류='5')"
            strSQL2 = strSQL2 & " AND 대장.폐기여부='N'"
            strSQL2 = strSQL2 & " AND 대장.발행여부='Y'"
            strSQL2 = strSQL2 & " GROUP BY 대장.거래처코드) D" & _
                        " ON A.거래처코드=D.거래처코드"

            ' Rows are sorted by the name alias, which is '' when no name column is configured.
            strSQL2 = strSQL2 & " ORDER BY A.거래처명"

            strSQL = strSQL2

            odbcCmd.CommandText = strSQL
            odbcAdt.SelectCommand = odbcCmd
            ' Clearing first stops Fill from adding rows to the previous load's table "1".
            dset.Clear()
            odbcAdt.Fill(dset, "1")

            nRow = 0 : j = 0
            Dim intTotalRecords As Integer = dset.Tables("1").Rows.Count
            ' The sheet gets exactly one row per result row before any cells are written.
            spread거래처별매입매출실적표.ActiveSheet.RowCount = intTotalRecords
            ' The first pass only adds up totals. The second pass needs them complete, because the
            ' ratio columns divide by them.
            For nRow = 0 To intTotalRecords - 1
                'dataRead함 
                drow = dset.Tables("1").Rows(nRow)
                ' The purchase columns exist when b매입 or b세액미포함금액계산 added them to SELECT.
                If b매입 Or b세액미포함금액계산 Then
                    매입금액합계 = 매입금액합계 + CDbl(cls공통.checknull(drow("매입금액합계"), "D"))
                    매입부가세합계 = 매입부가세합계 + CDbl(cls공통.checknull(drow("매입부가세합계"), "D"))
                End If
                If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                    매출금액합계 = 매출금액합계 + CDbl(cls공통.checknull(drow("매출금액합계"), "D"))
                    매출부가세합계 = 매출부가세합계 + CDbl(cls공통.checknull(drow("매출부가세합계"), "D"))
                    매출원가합계 = 매출원가합계 + CDbl(cls공통.checknull(drow("매출원가합계"), "D"))
                End If

            Next nRow

            ' Example without the flag: sales 1100, VAT 100 and cost 600 give 1100 − 100 − 600 =
            ' 400. With the flag, the sales total already excludes VAT, so only the cost is
            ' subtracted.
            If b세액미포함금액계산 Then
                매출이익 = 매출금액합계 - 매출원가합계
            Else
                매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계
            End If


            ' Second pass: writes the text of each cell.
            n자료개수 = intTotalRecords
            For nRow = 0 To intTotalRecords - 1
                'dataRead함 
                drow = dset.Tables("1").Rows(nRow)

                For j = 0 To COL_COUNT - 1
                    strTmp = ""
                    Select Case j
                        ' Columns 3 and 7 show the named amount column formatted by
                        ' format_internal.
                        Case 3, 7
                            strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow(strFieldArray(j)), "D")))

                        ' Example: a row with 250 out of a total of 1000 gives CStr(25) = "25". A
                        ' zero total leaves the cell blank instead of dividing by zero.
                        Case 4 '매출금액 비율 계산
                            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                                If 매출금액합계 <> 0 Then
                                    strTmp = CStr(CDbl(cls공통.checknull(drow("매출금액합계"), "D")) * 100 / 매출금액합계)
                                Else
                                    strTmp = ""
                                End If
                            End If
                        ' Columns 5 and 9 are always left blank.
                        Case 5
                        Case 8
                            If b매입 Or b세액미포함금액계산 Then
                                If 매입금액합계 <> 0 Then
                                    strTmp = CStr(CDbl(cls공통.checknull(drow("매입금액합계"), "D")) * 100 / 매입금액합계)
                                Else
                                    strTmp = ""
                                End If
                            End If
                        Case 9
                        ' Column 6 shows the supply amount of type '2' invoices when the flag is
                        ' set, and the named column otherwise.
                        Case 6
                            If b세액미포함금액계산 Then
                                strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow("계산서합계공급가액"), "D")))
                            Else
                                strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow(strFieldArray(j)), "D")))
                            End If
                        ' Column 10 follows the same rule for type '5' invoices.
                        Case 10
                            If b세액미포함금액계산 Then
                                strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow("매입계산서합계공급가액"), "D")))
                            Else
                                strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow(strFieldArray(j)), "D")))
                            End If

                        ' Text columns are copied as they are; an empty name in strFieldArray
                        ' leaves the cell blank.
                        Case Else
                            If strFieldArray(j) <> "" Then
                                strTmp = cls공통.checknull(drow(strFieldArray(j)), "S")
                            End If
                    End Select

                    spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).Text = strTmp
                Next j

            Next nRow

        Catch excpt As Exception
            ' The exception is rethrown with the full text of the original, so the caller gets an
            ' exception, not a False return value.
            bResult = False
            Call resetodbcCmd()
            Throw New Exception(excpt.ToString)
        End Try


        ' Normal path: release the command before returning True.
        Call resetodbcCmd()
        Return bResult
    End Function

    ''' <summary>
    ''' Groups vouchers by the manager expression and, unless b담당자별합계 is set, also by customer. It
    ''' also sums credit amounts on 매입/매출 vouchers and receipts and payments on the '외출'/'외입'
    ''' account codes, which columns 10–12 turn into colored balances. A non-empty str고객담당자 limits
    ''' the report to one manager.
    ''' </summary>
    Public Function loadSpread거래처별매입매출실적표_영업담당자별(ByVal spread거래처별매입매출실적표 As FpSpread, _
            ByVal strFieldArray() As String, ByVal COL_COUNT As Integer, _
    Optional ByVal str고객담당자 As String = "", Optional ByVal b담당자별합계 As Boolean = False) As Object
        Dim bResult As Boolean = True
        Dim j As Integer, nRow As Integer
        Dim strSQL As String
        Dim str시작일자 As String, str종료일자 As String
        Dim str거래처명 As String, str거래처코드 As String
        Dim str전표WHERE As String
        Dim str전표Select As String, str전표GroupBy As String
        Dim dbl외상매출금 As Double
        Dim str수금금액 As String
        Dim strTmp As String
        Dim str고객담당자필드 As String

        Try
            ' "전체" means no manager filter.
            If str고객담당자 = "전체" Then str고객담당자 = ""

            Call initResult()

            spread거래처별매입매출실적표.ActiveSheet.RowCount = 0


            Call setodbcCmd()

            str시작일자 = DATE_QT _
                & dt시작일자.ToShortDateString() & DATE_QT
            str종료일자 = DATE_QT _
                & dt종료일자.ToShortDateString() & DATE_QT


            Dim cls거래처마스터_필드정보 As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보
            ' The master's manager column. When it is empty, the manager comes from the
            ' credit-limit table instead.
            str고객담당자필드 = cls거래처마스터_필드정보.고객담당자

            str거래처명 = "" : str전표GroupBy = ""
            strTmp = ""
            If cls거래처마스터_필드정보.거래처명 <> "" Then
                str거래처명 = str거래처명 & ", 거래처." & cls거래처마스터_필드정보.거래처명 & " as 거래처명"
                str수금금액 = cls거래처마스터_필드정보.거래처명
                If Trim(str검색어) <> "" Then
                    If strTmp <> "" Then strTmp = strTmp & " OR "
                    strTmp = strTmp & " 거래처." & cls거래처마스터_필드정보.거래처명 & " LIKE ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                End If
            Else
                str거래처명 = str거래처명 & ", '' as 거래처명"
                str수금금액 = "거래처명"
            End If
            str전표GroupBy = str전표GroupBy & ", 거래처." & str수금금액

            If cls거래처마스터_필드정보.상호 <> "" Then
                str거래처명 = str거래처명 & ", 거래처." & cls거래처마스터_필드정보.상호 & " as 상호"
                str전표GroupBy = str전표GroupBy & ", 거래처." & cls거래처마스터_필드정보.상호
                If Trim(str검색어) <> "" Then
                    If strTmp <> "" Then strTmp = strTmp & " OR "
                    strTmp = strTmp & " 거래처." & cls거래처마스터_필드정보.상호 & " LIKE ?"
                    odbcCmd.Parameters.AddWithValue("@검색어", "%" & Trim(str검색어) & "%")
                End If
            Else
                str거래처명 = str거래처명 & ", '' as 상호"
                str전표GroupBy = str전표GroupBy & ", 거래처.상호"
            End If

            str거래처코드 = cls거래처마스터_필드정보.거래처코드

            ' As in the first report, the name LIKE comes before the 상호 LIKE, matching the order
            ' in which the parameters were added.
            If strTmp <> "" Then strTmp = " AND (" & strTmp & ")"
            '' SELECT절 만들기
            cls거래처마스터_필드정보 = Nothing

            str전표Select = ""
            Select Case g_작업환경.DB종류
                Case "MDB"
                Case Else
                    If b매입 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.합계금액 ELSE 0 END) as 매입금액합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매입부가세합계"
                    If b매출 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"
                    If bVAT포함매출 Then str전표Select = str전표Select _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.합계금액 ELSE 0 END) as 매출금액합계" _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.부가세 ELSE 0 END) as 매출부가세합계" _
                        & ",SUM(CASE WHEN (전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "') AND 전표.부가세 <> 0 THEN 전표.매출원가 ELSE 0 END) as 매출원가합계"

                    ' The four credit sums are added for every non-MDB database, whatever the
                    ' 매입/매출 flags are.
                    str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매출 _
                        & "' OR 전표.전표종류='" & cls전표종류.AS선출고 _
                        & "' THEN 전표.외상금액 ELSE 0 END) as 외상매출합계"
                    str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.매입 _
                        & "' THEN 전표.외상금액 ELSE 0 END) as 외상매입합계"
                    ' Receipts count only for account codes '외출' or '외입'. Payments below use the
                    ' same two codes.
                    str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.입금 _
                        & "' AND (전표.계정코드='외출' OR 전표.계정코드='외입') THEN 전표.합계금액 ELSE 0 END) as 외상입금합계"
                    str전표Select = str전표Select _
                        & ",SUM(CASE WHEN 전표.전표종류='" & cls전표종류.출금 _
                        & "' AND (전표.계정코드='외입' OR 전표.계정코드='외출') THEN 전표.합계금액 ELSE 0 END) as 외상출금합계"
            End Select

            '' 전표 테이블 SELECT 부분
            '.........................
            strSQL = "SELECT"

            ' This is one of three manager sources: a configured master column, B.고객담당자 from the
            ' credit-limit join, or the voucher's own 고객담당자. GROUP BY and ORDER BY must use the
            ' same expression.
            If b거래처별_영업담당 Then
                If str고객담당자필드 <> "" Then
                    strSQL = strSQL & " 거래처." & str고객담당자필드

                    ' The alias makes the result column always 고객담당자, whatever the master column
                    ' is called.
                    If str고객담당자필드 <> "고객담당자" Then
                        strSQL = strSQL & " AS 고객담당자"
                    End If
                Else
                    strSQL = strSQL & " B.고객담당자"
                End If
            Else
                strSQL = strSQL & " 전표.고객담당자"
            End If


            ' In per-manager total mode, customer code and names are neither selected nor grouped,
            ' so each result row is one manager.
            If Not b담당자별합계 Then
                strSQL = strSQL & ", 전표.거래처코드 " & str거래처명
            End If

            strSQL = strSQL & str전표Select
            strSQL = strSQL & " FROM " & cls전표.TBLNAME_전표 & " 전표" & _
                            "     LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" & _
                            " ON 전표.거래처코드=거래처." & str거래처코드

            ' The credit-limit table is joined as B only when it supplies the manager.
            If b거래처별_영업담당 AndAlso str고객담당자필드 = "" Then
                strSQL = strSQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " B" & _
                        " ON 전표.거래처코드=B.거래처코드"
            End If

            '' 전표 테이블 WHERE 부분
            '.........................
            strSQL = strSQL & _
                    " WHERE 전표.거래일자 >=" & str시작일자 & _
                    "     AND 전표.거래일자 <=" & str종료일자

            ' The 입금/출금 types are added whenever any flag is set, so the receipt and payment sums
            ' have vouchers to add up. Example: with only b매출 set, the filter is 매출 OR AS선출고 OR 입금
            ' OR 출금.
            str전표WHERE = ""
            If b매입 Then str전표WHERE = str전표WHERE & "전표.전표종류='" _
                                    & cls전표종류.매입 & "'"
            If b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                If str전표WHERE <> "" Then str전표WHERE = str전표WHERE & " OR "
                str전표WHERE = str전표WHERE & "전표.전표종류='" _
                    & cls전표종류.매출 & "'"
                str전표WHERE = str전표WHERE & " OR 전표.전표종류='" _
                    & cls전표종류.AS선출고 & "'"
            End If
            If b매입 Or b매출 Or bVAT포함매출 Or b세액미포함금액계산 Then
                If str전표WHERE <> "" Then str전표WHERE = str전표WHERE & " OR "
                str전표WHERE = str전표WHERE & "전표.전표종류='" _
                                    & cls전표종류.입금 & "'"
                str전표WHERE = str전표WHERE & " OR 전표.전표종류='" _
                                    & cls전표종류.출금 & "'"
            End If
            If str전표WHERE <> "" Then strSQL = strSQL & " AND (" & str전표WHERE & ")"
            strSQL = strSQL & strTmp

            ' This placeholder comes after the search ones in the SQL, and its parameter is added
            ' after them, so positional binding lines up.
            If str고객담당자 <> "" Then
                strSQL = strSQL & "    AND "

                If b거래처별_영업담당 Then
                    If str고객담당자필드 <> "" Then
                        strSQL = strSQL & " 거래처." & str고객담당자필드 & "=?"
                    Else
                        strSQL = strSQL & " B.고객담당자=?"
                    End If
                Else
                    strSQL = strSQL & " 전표.고객담당자=?"
                End If
                odbcCmd.Parameters.AddWithValue("@고객담당자", str고객담당자)
            End If
            strSQL = strSQL & "     AND 전표.폐기여부='N'"

            '' 전표 테이블 GROUP BY 부분
            '............................
            strSQL = strSQL & " GROUP BY "
            ' Must repeat the SELECT's manager expression exactly.
            If b거래처별_영업담당 Then
                If str고객담당자필드 <> "" Then
                    strSQL = strSQL & " 거래처." & str고객담당자필드
                Else
                    strSQL = strSQL & " B.고객담당자"
                End If
            Else
                strSQL = strSQL & " 전표.고객담당자"
            End If
            If Not b담당자별합계 Then
                strSQL = strSQL & ", 전표.거래처코드" _
                        & str전표GroupBy
            End If
            strSQL = strSQL & " ORDER BY "
            If b거래처별_영업담당 Then
                If str고객담당자필드 <> "" Then
                    strSQL = strSQL & " 거래처." & str고객담당자필드
                Else
                    strSQL = strSQL & " B.고객담당자"
                End If
            Else
                strSQL = strSQL & " 전표.고객담당자"
            End If
            If Not b담당자별합계 Then
                ' Within each manager, rows are sorted by the customer-name column.
                strSQL = strSQL & ", 거래처." & str수금금액
            End If

            odbcCmd.CommandText = strSQL
            odbcAdt.SelectCommand = odbcCmd
            dset.Clear()
            odbcAdt.Fill(dset, "1")

            nRow = 0 : j = 0
            Dim intTotalRecords As Integer = dset.Tables("1").Rows.Count
            spread거래처별매입매출실적표.ActiveSheet.RowCount = intTotalRecords

            ' Sales totals are added only under b매출 or bVAT포함매출. 매출이익 then always subtracts both
            ' VAT and cost.
            For nRow = 0 To intTotalRecords - 1
                'dataRead함 
                drow = dset.Tables("1").Rows(nRow)
                If b매입 Then
                    매입금액합계 = 매입금액합계 + CDbl(cls공통.checknull(drow("매입금액합계"), "D"))
                    매입부가세합계 = 매입부가세합계 + CDbl(cls공통.checknull(drow("매입부가세합계"), "D"))
                End If
                If b매출 Or bVAT포함매출 Then
                    매출금액합계 = 매출금액합계 + CDbl(cls공통.checknull(drow("매출금액합계"), "D"))
                    매출부가세합계 = 매출부가세합계 + CDbl(cls공통.checknull(drow("매출부가세합계"), "D"))
                    매출원가합계 = 매출원가합계 + CDbl(cls공통.checknull(drow("매출원가합계"), "D"))
                End If

            Next nRow

            매출이익 = 매출금액합계 - 매출부가세합계 - 매출원가합계

            n자료개수 = intTotalRecords
            For nRow = 0 To intTotalRecords - 1
                'dataRead함 
                drow = dset.Tables("1").Rows(nRow)

                For j = 0 To COL_COUNT - 1
                    strTmp = ""
                    Select Case j
                        ' Columns 4 and 7 show the named amount column formatted by
                        ' format_internal.
                        Case 4, 7
                            strTmp = cls작업환경.format_internal(CDbl(cls공통.checknull(drow(strFieldArray(j)), "D")))
                        ' Share of total sales in percent; a zero total leaves the cell blank.
                        Case 5
                            If b매출 Or bVAT포함매출 Then
                                If 매출금액합계 <> 0 Then
                                    strTmp = CStr(CDbl(cls공통.checknull(drow("매출금액합계"), "D")) * 100 / 매출금액합계)
                                Else
                                    strTmp = ""
                                End If
                            End If
                        ' Columns 6 and 9 are always left blank; column 8 is the purchase share in
                        ' percent.
                        Case 6
                        Case 8
                            If b매입 Then
                                If 매입금액합계 <> 0 Then
                                    strTmp = CStr(CDbl(cls공통.checknull(drow("매입금액합계"), "D")) * 100 / 매입금액합계)
                                Else
                                    strTmp = ""
                                End If
                            End If
                        Case 9
                        ' Column 10 is 외상매출합계 − 외상매입합계. A positive value is shown in red, a
                        ' negative value in blue, and zero keeps the default color.
                        Case 10
                            dbl외상매출금 = (CDbl(cls공통.checknull(drow("외상매출합계"), "D")) _
                                             - CDbl(cls공통.checknull(drow("외상매입합계"), "D")))
                            strTmp = cls작업환경.format_internal(dbl외상매출금)

                            If dbl외상매출금 > 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Red
                            ElseIf dbl외상매출금 < 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Blue
                            End If
                        ' Column 11 is 외상입금합계 − 외상출금합계, colored the same way.
                        Case 11
                            dbl외상매출금 = (CDbl(cls공통.checknull(drow("외상입금합계"), "D")) _
                                             - CDbl(cls공통.checknull(drow("외상출금합계"), "D")))
                            strTmp = cls작업환경.format_internal(dbl외상매출금)

                            If dbl외상매출금 > 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Red
                            ElseIf dbl외상매출금 < 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Blue
                            End If
                        Case 12
                            ' Example: sales credit 500 minus purchase credit 200 gives 300;
                            ' receipts 120 minus payments 20 gives 100; the cell shows 300 − 100 =
                            ' 200 in red.
                            dbl외상매출금 = (CDbl(cls공통.checknull(drow("외상매출합계"), "D")) _
                                             - CDbl(cls공통.checknull(drow("외상매입합계"), "D")))
                            dbl외상매출금 = dbl외상매출금 - (CDbl(cls공통.checknull(drow("외상입금합계"), "D")) _
                                             - CDbl(cls공통.checknull(drow("외상출금합계"), "D")))

                            strTmp = cls작업환경.format_internal(dbl외상매출금)

                            If dbl외상매출금 > 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Red
                            ElseIf dbl외상매출금 < 0 Then
                                spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).ForeColor = System.Drawing.Color.Blue
                            End If

                        ' Column 0 holds the manager and is filled even in per-manager total mode.
                        Case 0

                            If strFieldArray(j) <> "" Then
                                strTmp = cls공통.checknull(drow(strFieldArray(j)), "S")
                            End If
                        Case Else
                            ' Other text columns stay blank in per-manager total mode, because
                            ' their columns were not selected.
                            If strFieldArray(j) <> "" AndAlso Not b담당자별합계 Then
                                strTmp = cls공통.checknull(drow(strFieldArray(j)), "S")
                            End If
                    End Select

                    spread거래처별매입매출실적표.ActiveSheet.Cells(nRow, j).Text = strTmp
                Next j

            Next nRow


        Catch excpt As Exception
            ' The original exception text is rethrown after the command is released, so no False
            ' value is ever returned.
            bResult = False
            Call resetodbcCmd()
            Throw New Exception(excpt.ToString)
        End Try


        Call resetodbcCmd()
        Return bResult
    End Function

End Class
