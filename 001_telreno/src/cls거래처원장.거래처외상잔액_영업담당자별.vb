' Fills a FarPoint spread with each customer's open receivable and payable balances, or with one
' summed row per responsible person, and adds the shown amounts into a running-total object. One
' function builds a single SQL SELECT from several inputs: the customer-master field map in the
' global work environment, the search text, the customer type, the date mode and the grouping
' flag. It runs that SELECT through an ODBC adapter into a DataTable, then copies each result row
' into a new grid row column by column. There are two date modes: an as-of mode that sums ledger
' rows up to the chosen date, and a default mode that reads stored kind '4' rows for one date.
' Whether the load succeeds or throws, the grid is shown again, the ODBC command is reset and any
' progress bar is disposed.
Option Strict Off
Option Explicit On


Imports System.Data.Odbc
Imports System.Security.Cryptography
Imports 거래처외상잔액Columns = telreno.SupplierBalanceForm.COL_LIST

Partial Public Class cls거래처원장

#Region "  loadspread거래처외상잔액_영업담당자별"
    ''' <summary>
    ''' Returns True once the grid holds one row per result row; a failure is rethrown rather than
    ''' reported through the return value. strFieldsArray maps each column index below COL_COUNT to
    ''' a result-field name, and it is read only for columns other than the three balance columns.
    ''' 기초잔액 and 현재잔액 are both reset, but only 현재잔액 receives totals. A str고객담당자 of "전체" or empty
    ''' means no responsible-person filter.
    ''' </summary>
    Public Function loadspread거래처외상잔액_영업담당자별( _
                        ByRef spread거래처외상잔액 As FarPoint.Win.Spread.FpSpread _
                      , ByVal strFieldsArray() As String _
                      , ByVal COL_COUNT As Integer _
                      , ByVal str고객담당자 As String _
                      , ByVal str거래처구분 As String _
                      , ByVal str검색어 As String _
                      , ByVal b기준일자사용 As Boolean _
                      , ByVal dt기준일자 As Date _
                      , ByVal b잔액기준 As Boolean _
                      , ByVal b담당자별합계 As Boolean _
                      , ByRef 기초잔액 As telreno.cls누계금액 _
                      , ByRef 현재잔액 As telreno.cls누계금액 _
                      , Optional ByVal b폐기여부 As Boolean = False _
                      , Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing) As Boolean

        Dim bResult As Boolean = True

        Dim da As New OdbcDataAdapter

        Dim dt As New DataTable
        Dim dr As DataRow
        Dim ODBCcmd As OdbcCommand
        Dim myData As OdbcDataReader
        Dim progbar1 As System.Windows.Forms.ProgressBar
        Dim ssql As String
        Dim sAddField As String
        Dim str거래처코드 As String

        Dim str날짜구분문자 As String = telreno.g_작업환경.str날짜구분문자
        Dim str기초일자, str기준일자, str기초일자2 As String
        ' The as-of mode's default period runs from 1 January to 31 December of the chosen date's
        ' year, each wrapped in DbManager.DATE_QT; a date in 2023 gives 2023-01-01 and 2023-12-31.
        ' The year-start value selects the kind '1' rows and is the lower bound of the kind '3'
        ' rows. The as-of queries take dt기준일자 itself as their upper bound.
        str기초일자 = DbManager.DATE_QT & dt기준일자.Year.ToString("0000") & "-01-01" & DbManager.DATE_QT
        str기준일자 = DbManager.DATE_QT & dt기준일자.Year.ToString("0000") & "-12-31" & DbManager.DATE_QT
        str기초일자2 = cls공통.getStrDate(dt기준일자)
        ' "전체" is turned into an empty string so that no responsible-person condition is added.
        If str고객담당자 = "전체" Then
            str고객담당자 = ""
        End If
        ' Doubling single quotes lets both values sit inside quoted SQL string literals, e.g. a'b
        ' becomes a''b.
        str고객담당자 = Replace(str고객담당자, "'", "''")
        str검색어 = Replace(str검색어, "'", "''")
        ' Without the as-of mode both dates come from DbManager.cls기준일자종류. Only the second is used
        ' later, as the 거래일자 of the kind '4' rows.
        If b기준일자사용 = False Then
            str기초일자 = DbManager.cls기준일자종류.get기초일자
            str기준일자 = DbManager.cls기준일자종류.get현재일자
        End If

        Dim s폐기 As String

        Try
            ' Totals start from zero on each load, because the row loop only ever adds to them.
            Call 기초잔액.init()
            Call 현재잔액.init()

            s폐기 = "N"
            If b폐기여부 = True Then
                s폐기 = "Y"
            End If

            Dim 로우카운트 As Integer
            Dim str1 As String
            Dim 매입차변, 매입대변, 매출차변, 매출대변 As Double
            Dim 잔액 As Double

            Dim strOtherTABLE_거래처코드 As String
            Dim str콤마EX_거래처코드 As String = ""

            ' Clearing the rows first means a new load never appends to the previous result.
            ' Hiding the grid avoids redrawing during the fill, and both exit paths show it again.
            With spread거래처외상잔액
                .Visible = False
                With .ActiveSheet
                    .RowCount = 0
                End With
            End With

            ' A progress bar is created only when a status bar was passed; the row loop checks for
            ' Nothing before touching it.
            If Not sb1 Is Nothing Then
                progbar1 = cls공통.newProgressBar(Nothing)
                progbar1.Parent = sb1
                progbar1.Visible = True
            End If

            ' The command and reader come from DbManager and are handed back through resetodbcCmd,
            ' which both the catch block and the normal exit do.
            Call DbManager.setodbcCmd(ODBCcmd, myData)

            Dim strWHERE_거래처마스터 As String = ""
            Dim str클라이언트담당자 As String
            ' Master-table column names come from a configurable field map. Any field left
            ' unmapped is selected as an empty string under the same alias, so per-customer
            ' results carry every alias the grid columns may ask for.
            With telreno.g_작업환경.m_cls거래처마스터_필드정보
                sAddField = ""
                Dim strFROM거래처 As String = "거래처."

                If .거래처명 <> "" Then
                    sAddField &= "," & strFROM거래처 & .거래처명 & " as 거래처명"
                Else
                    sAddField &= ",'' as 거래처명"
                End If

                If .상호 <> "" Then
                    sAddField &= "," & strFROM거래처 & .상호 & " as 상호"
                Else
                    sAddField &= ",'' as 상호"
                End If

                If .대표자명 <> "" Then
                    sAddField &= "," & strFROM거래처 & .대표자명 & " as 대표자명"
                Else
                    sAddField &= ", '' as 대표자명"
                End If
                If .대표자긴급전화 <> "" Then
                    sAddField &= "," & strFROM거래처 & .대표자긴급전화 & " as 대표자긴급전화"
                Else
                    sAddField &= ", '' as 대표자긴급전화"
                End If
                If .긴급전화 <> "" Then
                    sAddField &= "," & strFROM거래처 & .긴급전화 & " as 긴급전화"
                Else
                    sAddField &= ", '' as 긴급전화"
                End If
                If .담당자명 <> "" Then
                    sAddField &= "," & strFROM거래처 & .담당자명 & " as 담당자명"
                Else
                    sAddField &= ", '' as  담당자명"
                End If
                If .담당자긴급전화 <> "" Then
                    sAddField &= "," & strFROM거래처 & .담당자긴급전화 & " as 담당자긴급전화"
                Else
                    sAddField &= ", '' as 담당자긴급전화"
                End If
                If .주소 <> "" Then
                    sAddField &= "," & strFROM거래처 & .주소 & " as 주소"
                Else
                    sAddField &= ", '' as 주소"
                End If

                ' The search text becomes an OR of LIKE '%text%' tests over whichever of the code,
                ' name, trade-name and address fields are mapped. If none is mapped, the condition
                ' stays empty.
                If str검색어 <> "" Then
                    If .거래처코드 <> "" Then
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 &= " or "
                        strWHERE_거래처마스터 &= " " & strFROM거래처 & .거래처코드 & " like '%" & str검색어 & "%'"
                    End If
                    If .거래처명 <> "" Then
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 &= " or "
                        strWHERE_거래처마스터 &= " " & strFROM거래처 & .거래처명 & " like '%" & str검색어 & "%'"
                    End If
                    If .상호 <> "" Then
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 &= " or "
                        strWHERE_거래처마스터 &= " " & strFROM거래처 & .상호 & " like '%" & str검색어 & "%'"
                    End If
                    If .주소 <> "" Then
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 &= " or "
                        strWHERE_거래처마스터 &= " " & strFROM거래처 & .주소 & " like '%" & str검색어 & "%'"
                    End If
                End If

                ' The responsible-person column is either a mapped master column or, when
                ' unmapped, B.고객담당자 from the joined 거래처여신한도 table. Every later SELECT, WHERE,
                ' GROUP BY and ORDER BY part picks the same source.
                str클라이언트담당자 = .고객담당자

                ssql = ""
                ssql = ssql & "SELECT"
                If str클라이언트담당자 <> "" Then
                    ssql = ssql & " 거래처." & str클라이언트담당자
                    ' The alias is skipped when the column already has that name, so the field is
                    ' read back as 고객담당자 either way.
                    If str클라이언트담당자 <> "고객담당자" Then
                        ssql = ssql & " AS 고객담당자"
                    End If

                Else
                    ssql = ssql & " B.고객담당자"
                End If

                ' Per-customer columns are selected only when not grouping by responsible person,
                ' since non-aggregated columns cannot stand beside the GROUP BY added later.
                If b담당자별합계 = False Then
                    ssql = ssql & ", 원장집계.거래처코드" & sAddField
                End If

                str거래처코드 = .거래처코드

                ' Kept for the ORDER BY, so per-customer rows sort by name within each responsible
                ' person.
                If .거래처명 <> "" Then str콤마EX_거래처코드 = strFROM거래처 & .거래처명
            End With  'With 만상.g_작업환경.m_cls거래처마스터_필드정보

            ' Parentheses keep the OR chain together when balance or person conditions are later
            ' joined to it with AND.
            If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 = "(" & strWHERE_거래처마스터 & ")"

            ' This subquery returns the codes of matching customers. Only the default mode uses
            ' it, to restrict ledger rows with IN.
            If str검색어 <> "" Then
                With telreno.g_작업환경.m_cls거래처마스터_필드정보
                    strOtherTABLE_거래처코드 = "(SELECT " & .거래처코드 & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
                    strOtherTABLE_거래처코드 = strOtherTABLE_거래처코드 & " WHERE " & strWHERE_거래처마스터
                    strOtherTABLE_거래처코드 = strOtherTABLE_거래처코드 & ")"
                End With 'With 만상.g_작업환경.m_cls거래처마스터_필드정보
            End If

            ' As-of mode: balances are summed from ledger rows at query time.
            If b기준일자사용 = True Then
                If b담당자별합계 = True Then
                    ssql = ssql & ", sum(원장집계.외상매입차변누계) as 외상매입차변누계"
                    ssql = ssql & ", sum(원장집계.외상매입대변누계) as 외상매입대변누계"
                    ssql = ssql & ", sum(원장집계.외상매출차변누계) as 외상매출차변누계"
                    ssql = ssql & ", sum(원장집계.외상매출대변누계) as 외상매출대변누계"
                Else
                    ssql = ssql & ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                    ssql = ssql & ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                End If

                ' With search text, the filtered master is the left side of the join, so a
                ' matching customer with no aggregate row keeps null totals unless a balance
                ' condition below removes it. Without search text, the aggregate is the left side.
                If str검색어 <> "" Then
                    ssql = ssql & " FROM "
                    ssql = ssql & " (select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
                    ssql = ssql & " where " & strWHERE_거래처마스터 & ") as 거래처"
                    ssql = ssql & " LEFT JOIN (SELECT 거래처코드"
                    ssql = ssql & "        , SUM( 매입금액 ) AS 매입금액누계"
                    ssql = ssql & "        , SUM( 매출금액 ) AS 매출금액누계"
                    ssql = ssql & "        , SUM( 외상매입차변 ) AS 외상매입차변누계"
                    ssql = ssql & "        , SUM( 외상매입대변 ) AS 외상매입대변누계"
                    ssql = ssql & "        , SUM( 외상매출차변 ) AS 외상매출차변누계"
                    ssql = ssql & "        , SUM( 외상매출대변 ) AS 외상매출대변누계"
                    ssql = ssql & "        , SUM( 카드외상매출차변 ) AS 카드외상매출차변누계"
                    ssql = ssql & "        , SUM( 카드외상매출대변 ) AS 카드외상매출대변누계"
                    ssql = ssql & "        FROM " & cls거래처원장.TBLNAME_거래처원장
                    ssql = ssql & "        WHERE "
                    ' Rows counted are kind '1' rows dated exactly on the year start, plus
                    ' non-discarded kind '3' rows from the year start through dt기준일자. Any row
                    ' whose six 외상 amounts are all zero is skipped.
                    ssql = ssql & "            (자료종류 ='1' AND 거래일자=" & str기초일자
                    ssql = ssql & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    ssql = ssql & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    ssql = ssql & "            )"
                    ssql = ssql & "            OR  (자료종류='3'"
                    ssql = ssql & "                AND 거래일자 >=" & str기초일자
                    ssql = ssql & "                AND 거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                    ssql = ssql & "                AND 폐기여부='N'"
                    ssql = ssql & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    ssql = ssql & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    ssql = ssql & "            )"

                    '해당월 1달 동안 발생한 거래를 포함한다.
                    If dt기준일자.Day < System.DateTime.DaysInMonth(dt기준일자.Year, dt기준일자.Month) Then
                        ' Kind '0' rows from the first of the month through dt기준일자 are added only
                        ' when dt기준일자 is not the month's last day. For example, 15 March adds 1–15
                        ' March, while 31 March adds none. The start date is parsed from a
                        ' yyyy-MM-dd string.
                        Dim dt시작 As Date = Date.Parse(dt기준일자.Year.ToString("0000") & "-" & dt기준일자.Month.ToString("00") & "-01")
                        ssql = ssql & "        OR  (자료종류='0'"
                        ssql = ssql & "            AND 거래일자 >=" & DbManager.DATE_QT & dt시작.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                        ssql = ssql & "            AND 거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                        ssql = ssql & "            AND 폐기여부='N'"
                        ssql = ssql & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        ssql = ssql & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        ssql = ssql & "        )"
                    End If
                    ' Grouping by customer and keeping only groups where a purchase, sales or card
                    ' net is nonzero drops customers whose movements cancel out.
                    ssql = ssql & "        GROUP BY 거래처코드"
                    ssql = ssql & "        HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    ssql = ssql & "                OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    ssql = ssql & "                OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    ssql = ssql & "    ) AS 원장집계"
                    ssql = ssql & "    ON 거래처." & str거래처코드 & "=원장집계.거래처코드"
                Else
                    ' Each amount is wrapped in CASE so a null counts as 0 before summing. The
                    ' HAVING below tests only the purchase and sales nets.
                    ssql = ssql & " FROM (SELECT 거래처코드, SUM(case when 매입금액 is null then 0 else 매입금액 end) AS 매입금액누계, SUM(case when 매출금액 is null then 0 else 매출금액 end) AS 매출금액누계"
                    ssql = ssql & "        , SUM(case when 외상매입차변 is null then 0 else 외상매입차변 end) AS 외상매입차변누계, SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end) AS 외상매입대변누계"
                    ssql = ssql & "        , SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end) AS 외상매출차변누계, SUM(case when 외상매출대변 is null then 0 else 외상매출대변 end) AS 외상매출대변누계"
                    ssql = ssql & "        FROM " & cls거래처원장.TBLNAME_거래처원장
                    ssql = ssql & "       WHERE "
                    ssql = ssql & "            (자료종류 ='1' AND 거래일자=" & str기초일자
                    ssql = ssql & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    ssql = ssql & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    ssql = ssql & "            )"
                    ssql = ssql & "            OR  (자료종류='3'"
                    ssql = ssql & "                AND 거래일자 >=" & str기초일자
                    ssql = ssql & "                AND 거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                    ssql = ssql & "                AND 폐기여부='N'"
                    ssql = ssql & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    ssql = ssql & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    ssql = ssql & "            )"

                    '해당월 1달 동안 발생한 거래를 포함한다.
                    If dt기준일자.Day < System.DateTime.DaysInMonth(dt기준일자.Year, dt기준일자.Month) Then
                        Dim dt시작 As Date = Date.Parse(dt기준일자.Year.ToString("0000") & "-" & dt기준일자.Month.ToString("00") & "-01")
                        ssql = ssql & "        OR  (자료종류='0'"
                        ssql = ssql & "            AND 거래일자 >=" & DbManager.DATE_QT & dt시작.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                        ssql = ssql & "            AND 거래일자 <=" & DbManager.DATE_QT & dt기준일자.ToString("yyyy-MM-dd") & DbManager.DATE_QT
                        ssql = ssql & "            AND 폐기여부='N'"
                        ssql = ssql & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        ssql = ssql & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        ssql = ssql & "        )"
                    End If
                    ssql = ssql & "       GROUP BY 거래처코드"
                    ssql = ssql & "       HAVING  SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                    ssql = ssql & "            OR SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                    ssql = ssql & "    ) AS 원장집계"
                    ' Because the aggregate is on the left, codes missing from the master still
                    ' appear, with null master fields.
                    ssql = ssql & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & str거래처코드
                End If

                '담당자정보
                If str클라이언트담당자 = "" Then
                    ' This join is needed only when the person column is not mapped in the master;
                    ' it matches on customer code.
                    ssql = ssql & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 원장집계.거래처코드=B.거래처코드"
                End If

                ' The customer type adds a balance condition. For example, sales debit 500 and
                ' credit 200 give a receivable of 300, and purchase credit 400 and debit 50 give a
                ' payable of 350. The net, 300 − 350 = −50, passes the purchase-side balance test
                ' (< 0) and fails the sales-side one (> 0). Without balance mode each side needs
                ' only its own net to be nonzero, and any other type adds nothing unless balance
                ' mode is on.
                Select Case Trim(str거래처구분)
                    Case cls거래처구분.매입처
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 = strWHERE_거래처마스터 & " and "
                        If b잔액기준 = True Then
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) < 0"
                        Else
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & " (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계) <> 0"
                        End If
                    Case cls거래처구분.매출처
                        If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 = strWHERE_거래처마스터 & " and "
                        If b잔액기준 = True Then
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) > 0"
                        Else
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & " (원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) <> 0"
                        End If
                    Case Else
                        If b잔액기준 = True Then
                            If strWHERE_거래처마스터 <> "" Then strWHERE_거래처마스터 = strWHERE_거래처마스터 & " and "
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            strWHERE_거래처마스터 = strWHERE_거래처마스터 & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) <> 0"

                        End If
                End Select
                ' The search and type conditions share one WHERE, joined with AND.
                If strWHERE_거래처마스터 <> "" Then ssql = ssql & " where " & strWHERE_거래처마스터

                ' The person condition opens with WHERE or AND depending on whether a WHERE was
                ' already written.
                If str고객담당자 <> "" Then
                    If strWHERE_거래처마스터 = "" Then
                        ssql = ssql & " where "
                    Else
                        ssql = ssql & " and "
                    End If
                    If str클라이언트담당자 <> "" Then
                        ssql = ssql & " 거래처." & str클라이언트담당자 & "='" & str고객담당자 & "'"
                    Else
                        ssql = ssql & " B.고객담당자='" & str고객담당자 & "'"
                    End If
                End If

                ' Grouping by the person column folds all of one person's customers into a single
                ' row of summed totals.
                If b담당자별합계 = True Then
                    ssql = ssql & " GROUP BY "
                    If str클라이언트담당자 <> "" Then
                        ssql = ssql & " 거래처." & str클라이언트담당자
                    Else
                        ssql = ssql & " B.고객담당자"
                    End If
                End If
            Else
                ' Default mode: totals are read from stored kind '4' rows instead of being summed
                ' from transactions.
                If b담당자별합계 = True Then
                    ssql = ssql & ", SUM(case when 외상매입차변 is null then 0 else 외상매입차변 end) AS 외상매입차변누계, SUM(case when 외상매입대변 is null then 0 else 외상매입대변 end) AS 외상매입대변누계, SUM(case when 외상매출차변 is null then 0 else 외상매출차변 end) AS 외상매출차변누계, SUM(case when 외상매출대변 is null then 0 else 외상매출대변 end) AS 외상매출대변누계"
                Else
                    ' Nulls are read as 0, so a null amount in a stored row reaches the grid as 0.
                    ssql = ssql & ", case when 원장집계.외상매입차변 is null then 0 else 원장집계.외상매입차변 end AS 외상매입차변누계"
                    ssql = ssql & ", case when 원장집계.외상매입대변 is null then 0 else 원장집계.외상매입대변 end AS 외상매입대변누계"
                    ssql = ssql & ", case when 원장집계.외상매출차변 is null then 0 else 원장집계.외상매출차변 end AS 외상매출차변누계"
                    ssql = ssql & ", case when 원장집계.외상매출대변 is null then 0 else 원장집계.외상매출대변 end AS 외상매출대변누계"
                End If

                ' With search text, ledger rows are limited to the customer codes from the master
                ' subquery. The type and balance tests match the as-of mode but apply to each
                ' stored row. For other types without balance mode, either net being nonzero keeps
                ' the row.
                If str검색어 <> "" Then
                    ssql = ssql & " FROM (SELECT * FROM " & cls거래처원장.TBLNAME_거래처원장
                    ssql = ssql & "        WHERE 거래처코드 IN " & strOtherTABLE_거래처코드
                    ssql = ssql & "        AND 자료종류='4'"
                    ' In this mode str기준일자 holds the value set from get현재일자 at the start.
                    ssql = ssql & "        AND 거래일자=" & str기준일자
                    Select Case Trim(str거래처구분)
                        Case cls거래처구분.매입처
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) < 0"
                            Else
                                ssql = ssql & " AND (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) > 0"
                            Else
                                ssql = ssql & " AND (case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                            End If
                        Case Else
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) <> 0"
                            Else
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                                ssql = ssql & "      OR (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0 )"
                            End If
                    End Select
                    ssql = ssql & "   AND 폐기여부='N'"
                    ssql = ssql & " ) AS 원장집계"
                    ssql = ssql & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & str거래처코드
                Else
                    ssql = ssql & " FROM (SELECT * FROM " & cls거래처원장.TBLNAME_거래처원장
                    ssql = ssql & "       WHERE "
                    ssql = ssql & "            자료종류='4'"
                    ssql = ssql & "        AND 거래일자=" & str기준일자
                    Select Case Trim(str거래처구분)
                        Case cls거래처구분.매입처
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) < 0"
                            Else
                                ssql = ssql & " AND (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) > 0"
                            Else
                                ssql = ssql & " AND (case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                            End If
                        Case Else
                            If b잔액기준 = True Then
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) - "
                                ssql = ssql & "      (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end)) <> 0"
                            Else
                                ssql = ssql & " AND ((case when 외상매출차변 is null then 0 else 외상매출차변 end - case when 외상매출대변 is null then 0 else 외상매출대변 end) <> 0"
                                ssql = ssql & "        OR (case when 외상매입대변 is null then 0 else 외상매입대변 end - case when 외상매입차변 is null then 0 else 외상매입차변 end) <> 0"
                                ssql = ssql & "    )"
                            End If
                    End Select
                    ssql = ssql & " ) AS 원장집계"
                    ssql = ssql & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & str거래처코드
                End If

                '담당자정보
                If str클라이언트담당자 = "" Then
                    ssql = ssql & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 원장집계.거래처코드=B.거래처코드"
                End If

                ' No search or type condition reaches this outer WHERE in the default mode, so the
                ' person test always opens it.
                If str고객담당자 <> "" Then
                    ssql = ssql & " where "
                    If str클라이언트담당자 <> "" Then
                        ssql = ssql & " 거래처." & str클라이언트담당자 & "='" & str고객담당자 & "'"
                    Else
                        ssql = ssql & " B.고객담당자='" & str고객담당자 & "'"
                    End If
                End If
                If b담당자별합계 = True Then
                    ssql = ssql & " GROUP BY "
                    If str클라이언트담당자 <> "" Then
                        ssql = ssql & " 거래처." & str클라이언트담당자
                    Else
                        ssql = ssql & " B.고객담당자"
                    End If
                End If


            End If


            ' Rows always sort by responsible person first. The name sort is added only for
            ' per-customer rows, because a grouped result has no name column.
            ssql = ssql & " ORDER BY "
            If str클라이언트담당자 <> "" Then
                ssql = ssql & " 거래처." & str클라이언트담당자
            Else
                ssql = ssql & " B.고객담당자"
            End If
            If str콤마EX_거래처코드 <> "" And b담당자별합계 = False Then
                ssql = ssql & ", " & str콤마EX_거래처코드
            End If
            ODBCcmd.CommandText = ssql
            da.SelectCommand = ODBCcmd

            dt.Clear()
            ' Fill loads the whole result into memory before any grid row is created.
            da.Fill(dt)

            Dim iGrid총개수, IGrid번째 As Integer


            iGrid총개수 = dt.Rows.Count
            IGrid번째 = 0
            Dim IRow번째 As Integer = 0


            For IGrid번째 = 0 To iGrid총개수 - 1
                dr = dt.Rows(IGrid번째)

                If progbar1 IsNot Nothing Then
                    ' The bar moves only when the whole percentage is a multiple of ten. With 250
                    ' rows, rows 25 and 26 both give 10 and update, while row 30 gives 12 and does
                    ' not. DoEvents lets the status bar repaint during the loop.
                    If Fix((IGrid번째 / iGrid총개수) * 100) Mod 10 = 0 Then
                        progbar1.Value = CInt(Fix((IGrid번째 / iGrid총개수) * 100))
                        Application.DoEvents()
                    End If
                End If


                ' IRow번째 always equals the loop index, so each result row becomes the next grid
                ' row.
                spread거래처외상잔액.ActiveSheet.AddRows(IRow번째, 1)


                ' Balances and totals are computed inside the column loop, so 현재잔액 grows only for
                ' balance columns whose index is below COL_COUNT.
                For 로우카운트 = 0 To COL_COUNT - 1
                    str1 = ""
                    Select Case 로우카운트
                        ' 매입대변 holds the 외상매입차변누계 field and 매입차변 holds 외상매입대변누계, so 잔액 is credit
                        ' minus debit, the payable. Each value is added back to its matching total
                        ' field. A zero payable is still shown but is not counted.
                        Case 거래처외상잔액Columns.외상매입잔액
                            매입대변 = CDbl(cls공통.checknull(dr("외상매입차변누계"), "D"))
                            매입차변 = CDbl(cls공통.checknull(dr("외상매입대변누계"), "D"))
                            잔액 = 매입차변 - 매입대변
                            If 잔액 = 0 Then
                            Else
                                With 현재잔액
                                    .외상매입처수 = .외상매입처수 + 1
                                    .외상매입차변 = .외상매입차변 + 매입대변
                                    .외상매입대변 = .외상매입대변 + 매입차변
                                    .외상매입잔액 = .외상매입잔액 + 잔액
                                End With
                            End If
                            str1 = telreno.cls작업환경.format_internal(잔액)
                        ' The receivable is debit minus credit. Only a nonzero receivable adds to
                        ' the customer count and the sums.
                        Case 거래처외상잔액Columns.외상매출잔액
                            매출차변 = CDbl(cls공통.checknull(dr("외상매출차변누계"), "D"))
                            매출대변 = CDbl(cls공통.checknull(dr("외상매출대변누계"), "D"))
                            잔액 = 매출차변 - 매출대변
                            If 잔액 = 0 Then
                            Else
                                With 현재잔액
                                    .외상매출처수 = .외상매출처수 + 1
                                    .외상매출차변 = .외상매출차변 + 매출차변
                                    .외상매출대변 = .외상매출대변 + 매출대변
                                    .외상매출잔액 = .외상매출잔액 + 잔액
                                End With
                            End If
                            str1 = telreno.cls작업환경.format_internal(잔액)
                        ' The net balance is receivable minus payable, the same figure the
                        ' balance-mode filters test. A zero net leaves the cell empty, and a
                        ' negative net, where the payable is larger, is drawn in blue.
                        Case 거래처외상잔액Columns.외상잔액
                            잔액 = _
                                    CDbl(cls공통.checknull(dr("외상매출차변누계"), "D")) _
                                  - CDbl(cls공통.checknull(dr("외상매출대변누계"), "D")) _
                                  - (CDbl(cls공통.checknull(dr("외상매입대변누계"), "D")) - CDbl(cls공통.checknull(dr("외상매입차변누계"), "D")))
                            If 잔액 = 0 Then
                            Else
                                With 현재잔액
                                    .외상잔액 = .외상잔액 + 잔액
                                End With
                                With spread거래처외상잔액.ActiveSheet
                                    If 잔액 < 0 Then .Cells(IRow번째, 로우카운트).ForeColor = System.Drawing.Color.Blue
                                End With
                                str1 = telreno.cls작업환경.format_internal(잔액)
                            End If
                        ' Other columns read the field named in strFieldsArray, and an empty name
                        ' leaves the cell blank. In grouped mode only 고객담당자 exists in the result,
                        ' so every other field is left blank rather than read.
                        Case Else
                            If strFieldsArray(로우카운트) <> "" Then
                                If b담당자별합계 = True Then
                                    If strFieldsArray(로우카운트) = "고객담당자" Then
                                        str1 = cls공통.checknull(dr(strFieldsArray(로우카운트)), "S")
                                    End If
                                Else
                                    str1 = cls공통.checknull(dr(strFieldsArray(로우카운트)), "S")
                                End If
                            End If
                    End Select

                    ' Every column is written, even with an empty string, so each cell of the new
                    ' row is set.
                    spread거래처외상잔액.ActiveSheet.Cells(IRow번째, 로우카운트).Text = str1
                Next 로우카운트

                IRow번째 = IRow번째 + 1

            Next IGrid번째


        Catch ex As Exception
            ' Cleanup here mirrors the normal exit before rethrowing, and the new exception keeps
            ' the original exception's full text as its message.
            bResult = False
            Call DbManager.resetodbcCmd(ODBCcmd, myData)
            With spread거래처외상잔액
                .Visible = True
            End With

            If progbar1 IsNot Nothing Then
                progbar1.Visible = False
                progbar1.Dispose()
            End If
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(ODBCcmd, myData)
        With spread거래처외상잔액
            .Visible = True
        End With

        If progbar1 IsNot Nothing Then
            progbar1.Visible = False
            progbar1.Dispose()
        End If
        Return bResult
    End Function
#End Region

End Class
