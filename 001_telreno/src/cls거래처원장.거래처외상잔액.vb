' Builds one of four SQL queries over the partner ledger, runs it, writes one spread row per
' partner with its 외상 balances, and totals current and opening balances. The query shape depends
' on two things: whether balances come from a stored cumulative row or are summed up to 검색조건_기준일자,
' and whether a search keyword is given. The select list comes from the partner-master field
' mapping in g_작업환경, so every alias the spread loop reads by name exists even when a master column
' is unmapped. The class's 검색조건_ members supply dates, keyword, partner kind and flags and must be
' set before the call. Results leave through the spread and the two cls누계금액 objects, which are
' reset at the start; a failure restores the UI and rethrows.
Option Strict Off
Option Explicit On
Imports 만상.DbManager
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class cls거래처원장


    '거래처외상잔액을 로딩한다

    Function loadspread거래처외상잔액(ByRef spread거래처외상잔액 As FpSpread, _
                                       ByVal strFieldsArray() As String, _
                                       ByVal COL_COUNT As Integer, _
                                       ByRef 기초잔액 As cls누계금액, ByRef 현재잔액 As cls누계금액, _
                                       Optional ByVal b폐기여부 As Boolean = False, _
                                       Optional ByRef MainStatusBar As StatusBar = Nothing) As Boolean
        ' The adapter fills dt from the final query using DBcmd as its select command, so the
        ' command's text and parameters must be complete before Fill runs.
        Dim oda As Odbc.OdbcDataAdapter
        Dim oRecord As DataRow
        Dim dt As New DataTable
        Dim bSuccess As Boolean
        Dim date_regexp As String = g_작업환경.str날짜구분문자
        Dim i As Integer
        Dim value As String
        Dim 수금여신기준일 As Integer '수금 여신기준일/외상/입금
        Dim datestr As String

        ' where_str first holds the parenthesised keyword test; in the base-date shapes it is
        ' later extended with the partner-kind test and reused as the outer WHERE.
        Dim where_str As String
        Dim orderstr As String
        ' 거래처코드_item holds the master's mapped code column name and is used in every join against
        ' the master table.
        Dim 거래처코드_item As String
        Dim 거래처검색_str As String
        Dim jeddate_str_s, jeddate_str_e As String

        Dim icnt_s As Integer '스프레드전체카운트

        ' These per-record working amounts are reused from column to column. Columns 11 and 16
        ' give 외상매출기초잔액 and 외상매입기초잔액 different meanings, so a value is valid only inside the
        ' column case that set it.
        Dim 차변금액 As Double
        Dim 대변금액 As Double
        Dim 잔액 As Double
        Dim 외상매출기초잔액 As Double
        Dim 외상매입기초잔액 As Double
        Dim 카드외상매출기초잔액 As Double

        ' i_row is the next spread row. It always equals the sheet's row count, because the sheet
        ' is emptied before the loop and exactly one row is added per record.
        Dim i_row As Integer '스프레드건수

        ' The command and reader are prepared by DbManager.setodbcCmd and handed back through
        ' resetodbcCmd on both exit paths. The same command object runs the MAX query, the main
        ' query and the opening-total query in turn.
        Dim DBcmd As Odbc.OdbcCommand = Nothing
        Dim DBdr As Odbc.OdbcDataReader = Nothing
        Dim sqlstr As String

        Dim icnt As Integer
        Dim datestr_item As String

        Dim percent_progressbar As System.Windows.Forms.ProgressBar = Nothing

        Dim b폐기여부str As String

        ' Holds the position of each ' like ?' marker found in the finished SQL, so exactly one
        ' keyword parameter is added per marker.
        Dim 검색어_pos As Integer

        bSuccess = True

        oda = New Odbc.OdbcDataAdapter

        '초기화
        수금여신기준일 = 0

        ' By default the bounds are the calendar year of 검색조건_기준일자: year Y gives Y-01-01 and
        ' Y-12-31. Each is wrapped in DbManager.DATE_QT so it can be pasted straight into SQL as a
        ' literal.
        jeddate_str_s = DbManager.DATE_QT & Format(검색조건_기준일자.Year, "0000") & "-01-01" & DbManager.DATE_QT
        jeddate_str_e = DbManager.DATE_QT & Format(검색조건_기준일자.Year, "0000") & "-12-31" & DbManager.DATE_QT

        ' When the base-date flag is off, both bounds come from cls기준일자종류 instead. The queries
        ' below then read a stored 자료종류='4' row dated jeddate_str_e rather than summing detail
        ' rows.
        If 검색조건_b기준일자 = False Then '전표일자
            jeddate_str_s = DbManager.cls기준일자종류.get기초일자
            jeddate_str_e = DbManager.cls기준일자종류.get현재일자
        End If

        Try
            '초기화
            Call 기초잔액.init()
            ' Both totals objects are reset first, so on return they hold only this run's figures.
            ' 현재잔액 is built row by row in the spread loop, and 기초잔액 is filled by the last query.
            Call 현재잔액.init()

            b폐기여부str = "N"
            If b폐기여부 = True Then b폐기여부str = "Y"

            orderstr = ""

            With spread거래처외상잔액
                ' The spread is hidden and emptied before loading. Both the normal exit and the
                ' Catch block make it visible again, so an exception never leaves it hidden.
                .Visible = False
                With .ActiveSheet
                    .RowCount = 0
                End With
            End With

            '페센트 표시
            If MainStatusBar Is Nothing = False Then
                ' A progress bar is created inside the status bar only when one is passed in.
                ' Every later use checks it for Nothing, and it is disposed on both exit paths.
                percent_progressbar = cls공통.newProgressBar(Nothing)
                percent_progressbar.Parent = MainStatusBar
                percent_progressbar.Visible = True
            End If

            Call DbManager.setodbcCmd(DBcmd, DBdr)

            ' The 900-second timeout applies to every query this command runs below, including the
            ' main query, which may read the ledger table up to three times.
            DBcmd.CommandTimeout = 900
            '수금예정액 표시
            If 검색조건_b수금예정액표시 = True Then
                '최대 여신한도일수 검색
                sqlstr = "SELECT MAX(여신일수) AS 최대여신한도일수 FROM " & cls거래처여신한도.TBLNAME_거래처여신한도
                ' Reads the largest 여신일수 in the credit-limit table. The reader is closed straight
                ' afterwards because the same command is reused for the main query.
                DBcmd.CommandText = sqlstr
                DBdr = DBcmd.ExecuteReader()
                If DBdr.HasRows = True Then
                    DBdr.Read()
                    수금여신기준일 = CDbl(cls공통.checknull(DBdr.Item("최대여신한도일수"), "N"))
                End If
                DBdr.Close()

                ' When no row is read, or the maximum is not above zero, the search setting
                ' 검색조건_여신한도일수 is used as the day count instead.
                If 수금여신기준일 <= 0 Then 수금여신기준일 = 검색조건_여신한도일수

            End If

            datestr = ""

            ' Subtracts 수금여신기준일 days from the base date; for example, 30 days before the 31st of a
            ' month is the 1st. With 수금예정액 off the count stays 0 and the base date itself results.
            datestr = DbManager.DATE_QT & (검색조건_기준일자.Subtract(New System.TimeSpan(수금여신기준일, 0, 0, 0))).ToShortDateString & DbManager.DATE_QT


            sqlstr = ""

            where_str = ""

            ' Each mapped master column is selected under a fixed alias, and each unmapped one is
            ' selected as an empty string. The result therefore always has 거래처명, 상호, 대표자명,
            ' 대표자긴급전화, 전화, 긴급전화, 담당자명, 담당자긴급전화 and 주소 for the spread loop to read by name.
            With g_작업환경.m_cls거래처마스터_필드정보
                ' datestr_item is the '거래처.' prefix that qualifies master columns in the select
                ' list and in where_str. The master is aliased 거래처 in every FROM built below, so
                ' the prefix resolves in all four shapes.
                datestr_item = "거래처."
                If .거래처명 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .거래처명 & " as 거래처명"
                Else
                    sqlstr = sqlstr & ",'' as 거래처명"
                End If
                If .상호 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .상호 & " as 상호"
                Else
                    sqlstr = sqlstr & ",'' as 상호"
                End If
                If .대표자명 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .대표자명 & " as 대표자명"
                Else
                    sqlstr = sqlstr & ", '' as 대표자명"
                End If
                If .대표자긴급전화 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .대표자긴급전화 & " as 대표자긴급전화"
                Else
                    sqlstr = sqlstr & ", '' as 대표자긴급전화"
                End If
                If .전화 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .전화 & " as 전화"
                Else
                    sqlstr = sqlstr & ", '' as 전화"
                End If
                If .긴급전화 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .긴급전화 & " as 긴급전화"
                Else
                    sqlstr = sqlstr & ", '' as 긴급전화"
                End If
                If .담당자명 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .담당자명 & " as 담당자명"
                Else
                    sqlstr = sqlstr & ", '' as  담당자명"
                End If
                If .담당자긴급전화 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .담당자긴급전화 & " as 담당자긴급전화"
                Else
                    sqlstr = sqlstr & ", '' as 담당자긴급전화"
                End If
                If .주소 <> "" Then
                    sqlstr = sqlstr & "," & datestr_item & .주소 & " as 주소"
                Else
                    sqlstr = sqlstr & ", '' as 주소"
                End If

                ' With a keyword, each mapped column among 거래처코드, 거래처명, 상호, 대표자명 and 주소 gets its
                ' own 'like ?' test, joined by OR. If only 거래처명 and 주소 are mapped, two markers
                ' result with one 'or' between them, and both are later bound to the same value.
                If 검색조건_검색어 <> "" Then
                    If .거래처코드 <> "" Then
                        If where_str <> "" Then where_str = where_str & " or "
                        where_str = where_str & " " & datestr_item & .거래처코드 & " like ?"
                    End If

                    If .거래처명 <> "" Then
                        If where_str <> "" Then where_str = where_str & " or "
                        where_str = where_str & " " & datestr_item & .거래처명 & " like ?"
                    End If

                    If .상호 <> "" Then
                        If where_str <> "" Then where_str = where_str & " or "
                        where_str = where_str & " " & datestr_item & .상호 & " like ?"
                    End If

                    If .대표자명 <> "" Then
                        If where_str <> "" Then where_str = where_str & " or "
                        where_str = where_str & " " & datestr_item & .대표자명 & " like ?"
                    End If

                    If .주소 <> "" Then
                        If where_str <> "" Then where_str = where_str & " or "
                        where_str = where_str & " " & datestr_item & .주소 & " like ?"
                    End If
                End If

                ' The code column always comes from 원장집계, an alias that exists in all four query
                ' shapes. The mapped fields built above follow after their leading comma.
                sqlstr = "SELECT 원장집계.거래처코드" & sqlstr
                거래처코드_item = .거래처코드
                ' Rows are ordered by the mapped name column. With no name mapping, orderstr stays
                ' empty and no ORDER BY is added.
                If .거래처명 <> "" Then
                    orderstr = datestr_item & .거래처명
                End If
            End With

            If where_str <> "" Then
                ' The OR list is wrapped in parentheses so that conditions later joined with 'and'
                ' apply to the whole keyword test.
                where_str = "(" & where_str & ")"
            End If

            If 검색조건_검색어 <> "" Then
                With g_작업환경.m_cls거래처마스터_필드정보
                    거래처검색_str = "(SELECT " & datestr_item & .거래처코드 & " FROM " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처"
                    거래처검색_str = 거래처검색_str & " WHERE " & where_str
                    거래처검색_str = 거래처검색_str & ")"
                End With
            End If

            ' Branches on how balances are obtained. With the base-date flag off, one stored
            ' 자료종류='4' row per partner at jeddate_str_e holds the cumulative amounts; otherwise
            ' they are summed from detail rows up to 검색조건_기준일자. Inside each branch, the keyword
            ' decides whether the ledger or the filtered master drives the join.
            If 검색조건_b기준일자 = False Then
                If 검색조건_검색어 = "" Then
                    ' The stored row's columns are renamed to the ...누계 aliases that columns 12 to
                    ' 15 read, so this shape yields the same column names as the summed shapes.
                    sqlstr = sqlstr & ", 원장집계.외상매출차변 AS 외상매출차변누계, 원장집계.외상매출대변 AS 외상매출대변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매입차변 AS 외상매입차변누계, 원장집계.외상매입대변 AS 외상매입대변누계"
                    sqlstr = sqlstr & ", 원장집계.카드외상매출차변 AS 카드외상매출차변누계, 원장집계.카드외상매출대변 AS 카드외상매출대변누계"

                    ' Opening balances use the same signs as current ones: 매출 and card 매출 are 차변 −
                    ' 대변, and 매입 is 대변 − 차변.
                    sqlstr = sqlstr & ", (기초.외상매출차변 - 기초.외상매출대변) as 기초외상매출잔액"
                    sqlstr = sqlstr & ", (기초.외상매입대변 - 기초.외상매입차변) as 기초외상매입잔액"
                    sqlstr = sqlstr & ", (기초.카드외상매출차변 - 기초.카드외상매출대변) as 기초카드외상매출잔액"

                    sqlstr = sqlstr & ", 여신.여신한도액, 여신.여신일수"
                    If 검색조건_b수금예정액표시 = True Then
                        sqlstr = sqlstr & ", e.여신기준일외상잔액, e.여신기준일입금액"
                    End If

                    ' In this ledger-driven shape the filtered ledger subquery is the left side,
                    ' so only partners with a nonzero 자료종류='4' row appear. Master, credit and
                    ' opening rows are attached by LEFT JOIN and may be NULL.
                    sqlstr = sqlstr & " FROM (SELECT 거래처코드, 외상매출차변, 외상매출대변, 외상매입차변, 외상매입대변"
                    sqlstr = sqlstr & "                , 카드외상매출차변, 카드외상매출대변 FROM " & TBLNAME_거래처원장
                    sqlstr = sqlstr & "       WHERE "
                    sqlstr = sqlstr & "            자료종류='4'" '날짜구분 체크
                    sqlstr = sqlstr & "        and 거래일자=" & jeddate_str_e
                    sqlstr = sqlstr & "        and (외상매출차변 <> 0 or 외상매출대변 <> 0 or 외상매입차변 <> 0 or 외상매입대변 <> 0 or 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0)" '거래금액체크
                    ' The partner kind narrows the rows. With 잔액기준, the net (매출 − 매입) must be
                    ' below zero for 매입처, above zero for 매출처 and nonzero otherwise. Without it,
                    ' only the matching side must be nonzero, and the default case also admits
                    ' card 매출. For example, 매출 300 and 매입 350 give −50, which is kept for 매입처.
                    Select Case Trim(검색조건_거래처구분)
                        Case cls거래처구분.매입처
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) < 0"
                            Else
                                sqlstr = sqlstr & " AND (외상매입대변 - 외상매입차변) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ((외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변)) > 0"
                            Else
                                sqlstr = sqlstr & " AND (외상매출차변 - 외상매출대변) <> 0"
                            End If
                        Case Else
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ( (외상매출차변 - 외상매출대변) - (외상매입대변 - 외상매입차변) ) <> 0"
                            Else
                                sqlstr = sqlstr & " AND ( (외상매출차변 - 외상매출대변) <> 0"
                                sqlstr = sqlstr & "        OR (외상매입대변 - 외상매입차변) <> 0"
                                sqlstr = sqlstr & "        OR (카드외상매출차변 - 카드외상매출대변) <> 0 )"
                            End If
                    End Select
                    sqlstr = sqlstr & ") 원장집계"
                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 "
                    sqlstr = sqlstr & "    ON 원장집계.거래처코드 = 거래처." & 거래처코드_item

                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                    sqlstr = sqlstr & " LEFT JOIN " & TBLNAME_거래처원장 & " 기초"
                    sqlstr = sqlstr & "    ON 원장집계.거래처코드 = 기초.거래처코드"
                    ' The opening row is the 자료종류='1' row dated jeddate_str_s. A partner without
                    ' one gets NULL opening columns.
                    sqlstr = sqlstr & "        AND 기초.자료종류='1'"
                    sqlstr = sqlstr & "        AND 기초.거래일자=" & jeddate_str_s

                    '수금예정액 표시
                    Dim 여신기준일_datestr As String = ""
                    ' The collection subquery e is added only when 수금예정액 is shown. This matches
                    ' the e columns added to the select list above, so the two conditions must
                    ' stay in step.
                    If 검색조건_b수금예정액표시 = True Then
                        ' The cutoff is computed per ledger row in SQL: the base date minus the
                        ' partner's 여신일수, or minus 검색조건_여신한도일수 when 여신일수 is 0 or NULL (NULL when
                        ' no credit row exists). MYSQL uses subdate; any other DB종류 uses dateadd
                        ' with a negated day count. For example, 여신일수 30 puts the cutoff 30 days
                        ' before the base date.
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                여신기준일_datestr = "subdate(" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                                여신기준일_datestr = 여신기준일_datestr & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & 검색조건_여신한도일수 & " else b.여신일수 end )"
                            Case Else
                                여신기준일_datestr = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & 검색조건_여신한도일수 & ") else -b.여신일수 end"
                                여신기준일_datestr = 여신기준일_datestr & ", " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT & ")"
                        End Select

                        sqlstr = sqlstr & " left join "
                        sqlstr = sqlstr & "(select a.거래처코드"
                        ' 여신기준일외상잔액 sums the net (매출 − 매입) of the partner's rows dated on or
                        ' before that partner's cutoff.
                        sqlstr = sqlstr & ", sum(case when a.거래일자 <= " & 여신기준일_datestr & " then (a.외상매출차변-a.외상매출대변)-(a.외상매입대변-a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                        '입금과 출금이 같이 입력되지는 않는다고 가정
                        sqlstr = sqlstr & ", sum(case when a.자료종류='0' and a.거래일자 > " & 여신기준일_datestr
                        ' 여신기준일입금액 sums 자료종류='0' rows after the cutoff whose 전표종류 is 입금 or 출금. It
                        ' uses reversed signs (대변 − 차변 for 매출, 차변 − 대변 for 매입), so a movement that
                        ' lowers the net balance counts as positive.
                        sqlstr = sqlstr & "            and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                        sqlstr = sqlstr & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                        sqlstr = sqlstr & " from " & TBLNAME_거래처원장 & " a"
                        sqlstr = sqlstr & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                        sqlstr = sqlstr & " where "
                        ' 자료종류 <= '1' is a string comparison, so both '0' and '1' rows qualify.
                        ' Rows must fall between jeddate_str_s and the base date itself, have 폐기여부
                        ' = 'N' and carry some nonzero amount.
                        sqlstr = sqlstr & "     a.자료종류 <= '1'" '날짜구분 체크
                        sqlstr = sqlstr & " and a.거래일자 >= " & jeddate_str_s
                        sqlstr = sqlstr & " and a.거래일자 <= " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & " and a.폐기여부 = 'N'"
                        sqlstr = sqlstr & " and (a.외상매출차변 <> 0 or a.외상매출대변 <> 0 or a.외상매입차변 <> 0 or a.외상매입대변 <> 0 or a.카드외상매출차변 <> 0 or a.카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & " group by a.거래처코드) e"
                        sqlstr = sqlstr & "    on 원장집계.거래처코드=e.거래처코드"
                    End If
                Else
                    ' In the keyword shape for stored rows, the master subquery filtered by
                    ' where_str drives the query. The INNER JOIN to the 자료종류='4' row then drops
                    ' matching partners that have no nonzero stored amounts.
                    sqlstr = sqlstr & ", 원장집계.외상매출차변 AS 외상매출차변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매출대변 AS 외상매출대변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매입차변 AS 외상매입차변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매입대변 AS 외상매입대변누계"
                    sqlstr = sqlstr & ", 원장집계.카드외상매출차변 AS 카드외상매출차변누계"
                    sqlstr = sqlstr & ", 원장집계.카드외상매출대변 AS 카드외상매출대변누계"

                    sqlstr = sqlstr & ", (기초.외상매출차변 - 기초.외상매출대변) as 기초외상매출잔액"
                    sqlstr = sqlstr & ", (기초.외상매입대변 - 기초.외상매입차변) as 기초외상매입잔액"
                    sqlstr = sqlstr & ", (기초.카드외상매출차변 - 기초.카드외상매출대변) as 기초카드외상매출잔액"

                    sqlstr = sqlstr & ", 여신.여신한도액, 여신.여신일수"
                    If 검색조건_b수금예정액표시 = True Then
                        sqlstr = sqlstr & ", e.여신기준일외상잔액, e.여신기준일입금액"
                    End If

                    sqlstr = sqlstr & " FROM "
                    ' where_str is pasted in here, so its ' like ?' markers sit inside this
                    ' subquery and are bound by the parameter loop further down.
                    sqlstr = sqlstr & " (select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 where " & where_str & ") as 거래처"
                    sqlstr = sqlstr & " inner join " & TBLNAME_거래처원장 & " as 원장집계"
                    sqlstr = sqlstr & "    on 거래처." & 거래처코드_item & "=원장집계.거래처코드"
                    sqlstr = sqlstr & "        and 원장집계.자료종류='4'"
                    sqlstr = sqlstr & "        and 원장집계.거래일자=" & jeddate_str_e
                    sqlstr = sqlstr & "        and (원장집계.외상매출차변 <> 0 or 원장집계.외상매출대변 <> 0 or 원장집계.외상매입차변 <> 0"
                    sqlstr = sqlstr & "                or 원장집계.외상매입대변 <> 0 or 원장집계.카드외상매출차변 <> 0 or 원장집계.카드외상매출대변 <> 0)"
                    ' The partner-kind filter is the same as in the ledger-driven shape, but it is
                    ' attached to the INNER JOIN condition.
                    Select Case Trim(검색조건_거래처구분)
                        Case cls거래처구분.매입처
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) < 0"
                            Else
                                sqlstr = sqlstr & " AND (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                            End If
                        Case cls거래처구분.매출처
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ((원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변)) > 0"
                            Else
                                sqlstr = sqlstr & " AND (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                            End If
                        Case Else
                            If 검색조건_b잔액기준 Then
                                sqlstr = sqlstr & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) - (원장집계.외상매입대변 - 원장집계.외상매입차변) ) <> 0"
                            Else
                                sqlstr = sqlstr & " AND ( (원장집계.외상매출차변 - 원장집계.외상매출대변) <> 0"
                                sqlstr = sqlstr & "        OR (원장집계.외상매입대변 - 원장집계.외상매입차변) <> 0"
                                sqlstr = sqlstr & "        OR (원장집계.카드외상매출차변 - 원장집계.카드외상매출대변) <> 0 )"
                            End If
                    End Select

                    ' Credit and opening rows are joined on the master code column rather than on
                    ' 원장집계, because the master is the driving table in this shape.
                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & 거래처코드_item & "=여신.거래처코드"
                    sqlstr = sqlstr & " LEFT JOIN " & TBLNAME_거래처원장 & " 기초"
                    sqlstr = sqlstr & "        ON 거래처." & 거래처코드_item & "=기초.거래처코드"
                    sqlstr = sqlstr & "        AND 기초.자료종류='1'"
                    sqlstr = sqlstr & "        AND 기초.거래일자=" & jeddate_str_s

                    '수금예정액 표시
                    Dim 여신기준일_datestr As String = ""
                    If 검색조건_b수금예정액표시 = True Then
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                여신기준일_datestr = "subdate(" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                                여신기준일_datestr = 여신기준일_datestr & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & 검색조건_여신한도일수 & " else b.여신일수 end )"
                            Case Else
                                여신기준일_datestr = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & 검색조건_여신한도일수 & ") else -b.여신일수 end"
                                여신기준일_datestr = 여신기준일_datestr & ", " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT & ")"
                        End Select


                        sqlstr = sqlstr & " left join "
                        sqlstr = sqlstr & " (select a.거래처코드"
                        ' This is the same per-partner cutoff subquery as in the non-keyword
                        ' shape, joined here on the master code column.
                        sqlstr = sqlstr & " , sum(case when a.거래일자 <= " & 여신기준일_datestr
                        sqlstr = sqlstr & "        then (a.외상매출차변-a.외상매출대변)-(a.외상매입대변-a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                        '입금과 출금이 같이 입력되지는 않는다고 가정
                        sqlstr = sqlstr & " , sum(case when a.거래일자 > " & 여신기준일_datestr & " and a.자료종류='0'"
                        sqlstr = sqlstr & "            and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                        sqlstr = sqlstr & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                        sqlstr = sqlstr & " from " & TBLNAME_거래처원장 & " a"
                        sqlstr = sqlstr & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                        sqlstr = sqlstr & " where "
                        sqlstr = sqlstr & "        a.자료종류 <= '1'" '날짜구분 체크
                        sqlstr = sqlstr & "    and a.거래일자 >= " & jeddate_str_s
                        sqlstr = sqlstr & "    and a.거래일자 <= " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & "    and a.폐기여부 = 'N'"
                        sqlstr = sqlstr & "    and (a.외상매출차변 <> 0 or a.외상매출대변 <> 0 or a.외상매입차변 <> 0 or a.외상매입대변 <> 0 or a.카드외상매출차변 <> 0 or a.카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & " group by a.거래처코드) e"
                        sqlstr = sqlstr & "    on 거래처." & 거래처코드_item & "=e.거래처코드"
                    End If
                End If
            Else
                '기준전표인 경우
                If 검색조건_검색어 = "" Then
                    ' The base-date shape without a keyword reads the ...누계 columns that the
                    ' aggregate subquery below produces by summing ledger rows per partner.
                    sqlstr = sqlstr & ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                    sqlstr = sqlstr & ", 원장집계.카드외상매출차변누계, 원장집계.카드외상매출대변누계"

                    sqlstr = sqlstr & ", (기초.외상매입대변-기초.외상매입차변) as 기초외상매입잔액"
                    sqlstr = sqlstr & ", (기초.외상매출차변-기초.외상매출대변) as 기초외상매출잔액"
                    sqlstr = sqlstr & ", (기초.카드외상매출차변-기초.카드외상매출대변) as 기초카드외상매출잔액"

                    sqlstr = sqlstr & ", 여신.여신한도액, 여신.여신일수"
                    If 검색조건_b수금예정액표시 = True Then
                        sqlstr = sqlstr & ", e.여신기준일외상잔액, e.여신기준일입금액"
                    End If

                    ' The summed rows are: the opening row (자료종류='1' at jeddate_str_s); 자료종류='3'
                    ' rows from jeddate_str_s to the base date; and, when the base date is not the
                    ' last day of its month, 자료종류='0' rows from that month's 1st. Each part needs
                    ' a nonzero amount, and the dated parts need 폐기여부='N'.
                    sqlstr = sqlstr & " FROM (SELECT 거래처코드"

                    sqlstr = sqlstr & "    , SUM(매입금액) AS 매입금액누계   , SUM(매출금액) AS 매출금액누계"
                    sqlstr = sqlstr & "    , SUM(외상매입차변) AS 외상매입차변누계   , SUM(외상매입대변) AS 외상매입대변누계"
                    sqlstr = sqlstr & "    , SUM(외상매출차변) AS 외상매출차변누계   , SUM(외상매출대변) AS 외상매출대변누계"
                    sqlstr = sqlstr & "    , SUM(카드외상매출차변) AS 카드외상매출차변누계   , SUM(카드외상매출대변) AS 카드외상매출대변누계"
                    sqlstr = sqlstr & "        FROM " & TBLNAME_거래처원장
                    sqlstr = sqlstr & "       WHERE "
                    sqlstr = sqlstr & "            (자료종류 ='1' AND 거래일자=" & jeddate_str_s
                    sqlstr = sqlstr & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sqlstr = sqlstr & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sqlstr = sqlstr & "            )"
                    sqlstr = sqlstr & "            OR  (자료종류='3'"
                    sqlstr = sqlstr & "                AND 거래일자 >=" & jeddate_str_s
                    sqlstr = sqlstr & "                AND 거래일자 <=" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                    sqlstr = sqlstr & "                AND 폐기여부='N'"
                    sqlstr = sqlstr & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sqlstr = sqlstr & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sqlstr = sqlstr & "            )"
                    ' For a base date on the 15th of a 30-day month, 자료종류='0' rows dated the 1st
                    ' to the 15th are added. On the 30th this part is skipped and only the other
                    ' two parts are summed.
                    If 검색조건_기준일자.Day < Date.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then
                        ' The month's first day is parsed from a yyyy-MM-01 string and written
                        ' back with ToShortDateString, so the literal has the same short-date form
                        ' as the other base-date literals.
                        Dim month_1day As Date = Date.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                        sqlstr = sqlstr & "        OR  (자료종류='0'"
                        sqlstr = sqlstr & "            AND 거래일자 >=" & DbManager.DATE_QT & month_1day.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & "            AND 거래일자 <=" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & "            AND 폐기여부='N'"
                        sqlstr = sqlstr & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        sqlstr = sqlstr & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & "        )"
                    End If
                    ' HAVING keeps a partner only if at least one of the three summed balances is
                    ' nonzero, so partners whose movements cancel out are dropped.
                    sqlstr = sqlstr & "       GROUP BY 거래처코드"
                    sqlstr = sqlstr & "       HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    sqlstr = sqlstr & "            OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    sqlstr = sqlstr & "            OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    sqlstr = sqlstr & "    ) AS 원장집계"
                    ' Master, credit and opening rows are attached by LEFT JOIN to the aggregate.
                    ' A code missing from the master still gets a row, with NULL master fields.
                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 ON 원장집계.거래처코드=거래처." & 거래처코드_item
                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 원장집계.거래처코드=여신.거래처코드"
                    sqlstr = sqlstr & " LEFT JOIN " & TBLNAME_거래처원장 & " AS 기초"
                    sqlstr = sqlstr & "    ON 원장집계.거래처코드=기초.거래처코드"
                    sqlstr = sqlstr & "       AND 기초.자료종류='1'"
                    sqlstr = sqlstr & "       AND 기초.거래일자=" & jeddate_str_s
                    ' The opening join also requires a nonzero amount, so an all-zero opening row
                    ' yields NULL opening columns.
                    sqlstr = sqlstr & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                    sqlstr = sqlstr & "                OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"

                    '수금예정액 표시
                    Dim 여신기준일_datestr As String = ""
                    If 검색조건_b수금예정액표시 = True Then
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                여신기준일_datestr = "subdate(" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                                여신기준일_datestr = 여신기준일_datestr & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & 검색조건_여신한도일수 & " else b.여신일수 end )"
                            Case Else
                                여신기준일_datestr = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & 검색조건_여신한도일수 & ") else -b.여신일수 end"
                                여신기준일_datestr = 여신기준일_datestr & ", " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT & ")"
                        End Select


                        ' The cutoff subquery is built as in the stored shapes, except that the
                        ' 입금액 sum here has no 자료종류 test. Any qualifying row after the cutoff whose
                        ' 전표종류 is 입금 or 출금 counts.
                        sqlstr = sqlstr & " left join "
                        sqlstr = sqlstr & "(select a.거래처코드"
                        sqlstr = sqlstr & ", sum(case when a.거래일자 <= " & 여신기준일_datestr
                        sqlstr = sqlstr & "        then (a.외상매출차변 - a.외상매출대변) - (a.외상매입대변 - a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                        '입금과 출금이 같이 입력되지는 않는다고 가정
                        sqlstr = sqlstr & ", sum(case when a.거래일자 > " & 여신기준일_datestr
                        sqlstr = sqlstr & "        and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                        sqlstr = sqlstr & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                        sqlstr = sqlstr & " from " & TBLNAME_거래처원장 & " a"
                        sqlstr = sqlstr & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                        sqlstr = sqlstr & " where "
                        sqlstr = sqlstr & "     a.자료종류 <= '1'" '날짜구분 체크
                        sqlstr = sqlstr & " and a.거래일자 >= " & jeddate_str_s
                        sqlstr = sqlstr & " and a.거래일자 <= " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & " and a.폐기여부 = 'N'"
                        sqlstr = sqlstr & " AND (a.외상매출차변 <> 0 OR a.외상매출대변 <> 0 OR a.외상매입차변 <> 0 OR a.외상매입대변 <> 0"
                        sqlstr = sqlstr & "       OR a.카드외상매출차변 <> 0 OR a.카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & " group by a.거래처코드) e on 원장집계.거래처코드=e.거래처코드"
                    End If
                Else
                    ' In the base-date shape with a keyword, the filtered master drives and the
                    ' aggregate is LEFT JOINed. A matching partner with no remaining balance still
                    ' gets a row with NULL amounts unless the outer partner-kind filter removes
                    ' it.
                    sqlstr = sqlstr & ", 원장집계.외상매입차변누계, 원장집계.외상매입대변누계"
                    sqlstr = sqlstr & ", 원장집계.외상매출차변누계, 원장집계.외상매출대변누계"
                    sqlstr = sqlstr & ", 원장집계.카드외상매출차변누계, 원장집계.카드외상매출대변누계"

                    sqlstr = sqlstr & ", (기초.외상매입대변 - 기초.외상매입차변) as 기초외상매입잔액"
                    sqlstr = sqlstr & ", (기초.외상매출차변 - 기초.외상매출대변) as 기초외상매출잔액"
                    sqlstr = sqlstr & ", (기초.카드외상매출차변 - 기초.카드외상매출대변) as 기초카드외상매출잔액"

                    sqlstr = sqlstr & ", 여신.여신한도액, 여신.여신일수"
                    If 검색조건_b수금예정액표시 = True Then
                        sqlstr = sqlstr & ", e.여신기준일외상잔액, e.여신기준일입금액"
                    End If

                    sqlstr = sqlstr & " FROM "
                    ' where_str and its keyword markers are inserted here, and the same string is
                    ' later extended and appended again as the outer WHERE. The ' like ?' tests
                    ' therefore occur twice in this shape, and the parameter loop binds every
                    ' occurrence.
                    sqlstr = sqlstr & " (select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 where " & where_str & ") as 거래처"
                    sqlstr = sqlstr & " LEFT JOIN (SELECT 거래처코드"

                    sqlstr = sqlstr & "        , SUM( 매입금액 ) AS 매입금액누계"
                    sqlstr = sqlstr & "        , SUM( 매출금액 ) AS 매출금액누계"
                    sqlstr = sqlstr & "        , SUM( 외상매입차변 ) AS 외상매입차변누계"
                    sqlstr = sqlstr & "        , SUM( 외상매입대변 ) AS 외상매입대변누계"
                    sqlstr = sqlstr & "        , SUM( 외상매출차변 ) AS 외상매출차변누계"
                    sqlstr = sqlstr & "        , SUM( 외상매출대변 ) AS 외상매출대변누계"
                    sqlstr = sqlstr & "        , SUM( 카드외상매출차변 ) AS 카드외상매출차변누계"
                    sqlstr = sqlstr & "        , SUM( 카드외상매출대변 ) AS 카드외상매출대변누계"
                    sqlstr = sqlstr & "        FROM " & TBLNAME_거래처원장
                    sqlstr = sqlstr & "        WHERE "
                    sqlstr = sqlstr & "            (자료종류 ='1' AND 거래일자=" & jeddate_str_s
                    sqlstr = sqlstr & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sqlstr = sqlstr & "                     OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sqlstr = sqlstr & "            )"
                    sqlstr = sqlstr & "            OR  (자료종류='3'"
                    sqlstr = sqlstr & "                AND 거래일자 >=" & jeddate_str_s
                    sqlstr = sqlstr & "                AND 거래일자 <=" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                    sqlstr = sqlstr & "                AND 폐기여부='N'"
                    sqlstr = sqlstr & "                AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                    sqlstr = sqlstr & "                    OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                    sqlstr = sqlstr & "            )"
                    If 검색조건_기준일자.Day < Date.DaysInMonth(검색조건_기준일자.Year, 검색조건_기준일자.Month) Then
                        Dim month_1day As Date = Date.Parse(Format(검색조건_기준일자.Year, "0000") & "-" & Format(검색조건_기준일자.Month, "00") & "-01")
                        sqlstr = sqlstr & "        OR  (자료종류='0'"
                        sqlstr = sqlstr & "            AND 거래일자 >=" & DbManager.DATE_QT & month_1day.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & "            AND 거래일자 <=" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & "            AND 폐기여부='N'"
                        sqlstr = sqlstr & "            AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
                        sqlstr = sqlstr & "                OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & "        )"
                    End If
                    sqlstr = sqlstr & "        GROUP BY 거래처코드"
                    sqlstr = sqlstr & "        HAVING  SUM( 외상매입대변 - 외상매입차변 ) <> 0"
                    sqlstr = sqlstr & "                OR SUM( 외상매출차변 - 외상매출대변 ) <> 0"
                    sqlstr = sqlstr & "                OR SUM( 카드외상매출차변 - 카드외상매출대변 ) <> 0"
                    sqlstr = sqlstr & "    ) AS 원장집계"
                    ' The aggregate is joined on the master code column. The outer WHERE added
                    ' below filters on these summed ...누계 columns.
                    sqlstr = sqlstr & "    ON 거래처." & 거래처코드_item & "=원장집계.거래처코드"

                    sqlstr = sqlstr & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS 여신 ON 거래처." & 거래처코드_item & "=여신.거래처코드"
                    sqlstr = sqlstr & " LEFT JOIN " & TBLNAME_거래처원장 & " AS 기초"
                    sqlstr = sqlstr & "    ON 거래처." & 거래처코드_item & "=기초.거래처코드"
                    sqlstr = sqlstr & "        AND 기초.자료종류='1'"
                    sqlstr = sqlstr & "        AND 기초.거래일자=" & jeddate_str_s
                    sqlstr = sqlstr & "        AND (기초.외상매출차변 <> 0 OR 기초.외상매출대변 <> 0 OR 기초.외상매입차변 <> 0 OR 기초.외상매입대변 <> 0"
                    sqlstr = sqlstr & "            OR 기초.카드외상매출차변 <> 0 OR 기초.카드외상매출대변 <> 0)"

                    '수금예정액 표시
                    Dim 여신기준일_datestr As String = ""
                    If 검색조건_b수금예정액표시 = True Then
                        Select Case g_작업환경.DB종류
                            Case "MYSQL"
                                여신기준일_datestr = "subdate(" & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                                여신기준일_datestr = 여신기준일_datestr & ",  case when b.여신일수 = 0 or b.여신일수 is null then " & 검색조건_여신한도일수 & " else b.여신일수 end )"
                            Case Else
                                여신기준일_datestr = "dateadd(day, case when b.여신일수 = 0 or b.여신일수 is null then -(" & 검색조건_여신한도일수 & ") else -b.여신일수 end"
                                여신기준일_datestr = 여신기준일_datestr & ", " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT & ")"
                        End Select


                        sqlstr = sqlstr & " left join "
                        sqlstr = sqlstr & "(select a.거래처코드"
                        sqlstr = sqlstr & ", sum(case when a.거래일자 <= " & 여신기준일_datestr
                        sqlstr = sqlstr & "        then (a.외상매출차변 - a.외상매출대변) - (a.외상매입대변 - a.외상매입차변) else 0 end) as 여신기준일외상잔액"
                        '입금과 출금이 같이 입력되지는 않는다고 가정
                        sqlstr = sqlstr & ", sum(case when a.거래일자 > " & 여신기준일_datestr _
                                            & " and (a.전표종류='" & cls전표종류.입금 & "' or a.전표종류='" & cls전표종류.출금 & "')"
                        sqlstr = sqlstr & "        then (a.외상매출대변 - a.외상매출차변) - (a.외상매입차변 - a.외상매입대변) else 0 end) as 여신기준일입금액"
                        sqlstr = sqlstr & " from " & TBLNAME_거래처원장 & " a"
                        sqlstr = sqlstr & " left join " & cls거래처여신한도.TBLNAME_거래처여신한도 & " b on a.거래처코드=b.거래처코드"
                        sqlstr = sqlstr & " where "
                        sqlstr = sqlstr & "     a.자료종류 <= '1'" '날짜구분 체크
                        sqlstr = sqlstr & " and a.거래일자 >= " & jeddate_str_s
                        sqlstr = sqlstr & " and a.거래일자 <= " & DbManager.DATE_QT & 검색조건_기준일자.ToShortDateString & DbManager.DATE_QT
                        sqlstr = sqlstr & " and a.폐기여부 = 'N'"
                        sqlstr = sqlstr & " AND (a.외상매출차변 <> 0 OR a.외상매출대변 <> 0 OR a.외상매입차변 <> 0 OR a.외상매입대변 <> 0"
                        sqlstr = sqlstr & "          OR a.카드외상매출차변 <> 0 OR a.카드외상매출대변 <> 0)"
                        sqlstr = sqlstr & " group by a.거래처코드) e on 원장집계.거래처코드=e.거래처코드"
                    End If
                End If

                ' In both base-date shapes, the partner kind is applied as an outer WHERE on the
                ' summed columns, with the same sign rules as the stored shapes. In the default
                ' case without 잔액기준, nothing is added.
                Select Case Trim(검색조건_거래처구분)
                    Case cls거래처구분.매입처
                        ' 'and' is inserted only when where_str already holds the keyword test, so
                        ' a non-keyword run gets the kind condition alone.
                        If where_str <> "" Then where_str = where_str & " and "
                        If 검색조건_b잔액기준 Then
                            where_str = where_str & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where_str = where_str & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) < 0"
                        Else
                            where_str = where_str & " (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계) <> 0"
                        End If

                    Case cls거래처구분.매출처
                        If where_str <> "" Then where_str = where_str & " and "
                        If 검색조건_b잔액기준 Then
                            where_str = where_str & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where_str = where_str & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) > 0"
                        Else
                            where_str = where_str & " (원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) <> 0"
                        End If
                    Case Else
                        ' In the default kind, the 'and' is added inside the 잔액기준 test, so
                        ' where_str never ends with a dangling 'and' when no condition follows.
                        If 검색조건_b잔액기준 Then
                            If where_str <> "" Then where_str = where_str & " and "
                            where_str = where_str & " ((원장집계.외상매출차변누계 - 원장집계.외상매출대변누계) - "
                            where_str = where_str & "  (원장집계.외상매입대변누계 - 원장집계.외상매입차변누계)) <> 0"
                        End If
                End Select

                ' The outer WHERE is appended only when something was collected, so the
                ' non-keyword default case runs without one.
                If where_str <> "" Then
                    sqlstr = sqlstr & " where " & where_str
                End If

            End If

            ' ORDER BY goes after every join and WHERE, and it is present only when 거래처명 is
            ' mapped.
            If orderstr <> "" Then
                sqlstr = sqlstr & " ORDER BY " & orderstr
            End If

            DBcmd.CommandText = sqlstr

            ' Parameters from an earlier run are cleared first. One %keyword% value is then added
            ' for every ' like ?' in the final text. ODBC binds ? markers by position, so the
            ' count must equal the number of markers. Without a keyword, no marker exists and no
            ' parameter is added.
            DBcmd.Parameters.Clear()
            검색어_pos = InStr(sqlstr, " like ?")
            Do While 검색어_pos > 0
                ' The keyword is wrapped as %keyword%, so a search for ab matches any value
                ' containing ab anywhere.
                DBcmd.Parameters.AddWithValue("@검색어", "%" & 검색조건_검색어 & "%")
                검색어_pos = InStr(검색어_pos + 1, sqlstr, " like ?")
            Loop

            oda.SelectCommand = DBcmd

            dt.Clear()

            ' dt was cleared just before, so after Fill it holds exactly the rows this query
            ' returned.
            Call oda.Fill(dt)

            icnt_s = dt.Rows.Count

            icnt = 0
            i_row = 0
            ' When icnt_s is 0 the body never runs, so the percentage division below never divides
            ' by zero, and the spread stays empty.
            For icnt = 0 To icnt_s - 1

                oRecord = dt.Rows(icnt)
                If percent_progressbar Is Nothing = False Then
                    ' The bar is refreshed only when the whole-number percent is a multiple of
                    ' ten. With 250 rows, Fix(icnt/250*100) is 10 for icnt 25 to 27, so those rows
                    ' update it. DoEvents lets the status bar repaint during the load.
                    If Fix(icnt / icnt_s * 100) Mod 10 = 0 Then
                        percent_progressbar.Value = Fix(icnt / icnt_s * 100)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If

                ' Each record is appended as a new last row, since i_row equals the current row
                ' count.
                spread거래처외상잔액.ActiveSheet.AddRows(i_row, 1)

                ' Columns are filled by index. Columns 11 to 16 are computed from fixed result
                ' aliases and ignore strFieldsArray; every other column reads the alias named in
                ' strFieldsArray(i).
                For i = 0 To COL_COUNT - 1

                    value = ""

                    Select Case i

                        ' Column 5 falls back to the 전화 alias when its own field comes back empty.
                        Case 5
                            value = cls공통.checknull(oRecord.Item(strFieldsArray(i)), "S")
                            If value = "" Then
                                value = cls공통.checknull(oRecord.Item("전화"), "S")
                            End If

                        Case 8 To 10
                            ' Columns 8 to 10 are converted to Double and formatted with
                            ' format_internal.
                            value = cls작업환경.format_internal(CDbl(cls공통.checknull(oRecord.Item(strFieldsArray(i)), "D")))

                        ' The 매입 balance is 대변 − 차변; 대변 400 and 차변 50 give 350. Only rows with a
                        ' nonzero balance add to 현재잔액's 매입 count and sums.
                        Case 14 '외상매입잔고
                            차변금액 = CDbl(cls공통.checknull(oRecord.Item("외상매입차변누계"), "D"))
                            대변금액 = CDbl(cls공통.checknull(oRecord.Item("외상매입대변누계"), "D"))
                            잔액 = 대변금액 - 차변금액

                            '합계계산
                            If 잔액 <> 0 Then
                                With 현재잔액
                                    .외상매입처수 = .외상매입처수 + 1
                                    .외상매입차변 = .외상매입차변 + 차변금액
                                    .외상매입대변 = .외상매입대변 + 대변금액
                                    .외상매입잔액 = .외상매입잔액 + 잔액
                                End With
                            End If

                            value = cls작업환경.format_internal(잔액)

                        ' The 매출 balance is 차변 − 대변; 차변 500 and 대변 200 give 300. It is counted and
                        ' summed into 현재잔액 only when nonzero.
                        Case 12 '외상매출잔고
                            차변금액 = CDbl(cls공통.checknull(oRecord.Item("외상매출차변누계"), "D"))
                            대변금액 = CDbl(cls공통.checknull(oRecord.Item("외상매출대변누계"), "D"))
                            잔액 = 차변금액 - 대변금액

                            '합계계산
                            If 잔액 <> 0 Then
                                With 현재잔액
                                    .외상매출처수 = .외상매출처수 + 1
                                    .외상매출차변 = .외상매출차변 + 차변금액
                                    .외상매출대변 = .외상매출대변 + 대변금액
                                    .외상매출잔액 = .외상매출잔액 + 잔액
                                End With
                            End If

                            value = cls작업환경.format_internal(잔액)

                        ' Card 매출 uses the same 차변 − 대변 rule and feeds its own separate count and
                        ' sums in 현재잔액.
                        Case 13 '카드외상매출잔고
                            차변금액 = CDbl(cls공통.checknull(oRecord.Item("카드외상매출차변누계"), "D"))
                            대변금액 = CDbl(cls공통.checknull(oRecord.Item("카드외상매출대변누계"), "D"))
                            잔액 = 차변금액 - 대변금액

                            '합계계산
                            If 잔액 <> 0 Then
                                With 현재잔액
                                    .카드외상매출처수 = .카드외상매출처수 + 1
                                    .카드외상매출차변 = .카드외상매출차변 + 차변금액
                                    .카드외상매출대변 = .카드외상매출대변 + 대변금액
                                    .카드외상매출잔액 = .카드외상매출잔액 + 잔액
                                End With
                            End If

                            value = cls작업환경.format_internal(잔액)

                        ' Column 11 shows the opening net, 매출 opening minus 매입 opening. A zero
                        ' result leaves the cell empty, and nothing in this column adds to the
                        ' totals.
                        Case 11 '기초잔액
                            외상매출기초잔액 = CDbl(cls공통.checknull(oRecord.Item("기초외상매출잔액"), "D"))
                            외상매입기초잔액 = CDbl(cls공통.checknull(oRecord.Item("기초외상매입잔액"), "D"))
                            카드외상매출기초잔액 = CDbl(cls공통.checknull(oRecord.Item("기초카드외상매출잔액"), "D"))
                            잔액 = 외상매출기초잔액 - 외상매입기초잔액

                            If 잔액 <> 0 Then
                                value = cls작업환경.format_internal(잔액)
                            End If

                        ' Column 15 is the net current balance (매출 차변 − 대변) − (매입 대변 − 차변). With
                        ' 매출 300 and 매입 350 it is −50, which is added to 현재잔액.외상잔액 and drawn in
                        ' blue. A zero leaves the cell empty and outside the total.
                        Case 15 '잔액계산
                            잔액 = CDbl(cls공통.checknull(oRecord.Item("외상매출차변누계"), "D")) _
                                   - CDbl(cls공통.checknull(oRecord.Item("외상매출대변누계"), "D")) _
                                   - (CDbl(cls공통.checknull(oRecord.Item("외상매입대변누계"), "D")) _
                                    - CDbl(cls공통.checknull(oRecord.Item("외상매입차변누계"), "D")))

                            If 잔액 <> 0 Then

                                With 현재잔액
                                    .외상잔액 = .외상잔액 + 잔액
                                End With
                                With spread거래처외상잔액.ActiveSheet
                                    If 잔액 < 0 Then .Cells(i_row, i).ForeColor = Color.Blue
                                End With

                                value = cls작업환경.format_internal(잔액)

                            End If

                        ' Column 16 is filled only when 수금예정액 is shown and otherwise stays empty.
                        ' The two temporaries hold the e columns here: the balance at the cutoff
                        ' and the payments since.
                        Case 16

                            If 검색조건_b수금예정액표시 = True Then
                                외상매출기초잔액 = CDbl(cls공통.checknull(oRecord.Item("여신기준일외상잔액"), "D"))
                                외상매입기초잔액 = CDbl(cls공통.checknull(oRecord.Item("여신기준일입금액"), "D"))
                                잔액 = 외상매출기초잔액 - 외상매입기초잔액
                                ' The result, cutoff balance minus payments, is kept between 0 and
                                ' the cutoff balance with the same sign. 100 − 30 = 70 is kept;
                                ' 100 − 130 = −30 becomes 0; 100 − (−20) = 120 becomes 0; −50 −
                                ' (−20) = −30 is kept; −50 − (−80) = 30 becomes 0. A zero cutoff
                                ' balance always gives 0.
                                If 외상매출기초잔액 < 0 And 잔액 > 0 Then      '음수이면서 잔액이 양수이면
                                    잔액 = 0
                                End If
                                If 외상매출기초잔액 > 0 And 잔액 < 0 Then      '양수이면서 잔액이 음수이면
                                    잔액 = 0
                                End If
                                If 외상매출기초잔액 = 0 Then                    '0이면
                                    잔액 = 0
                                End If
                                If 외상매출기초잔액 > 0 And 외상매출기초잔액 < 잔액 Then    '양수인데
                                    잔액 = 0
                                End If
                                If 외상매출기초잔액 < 0 And 외상매출기초잔액 > 잔액 Then    '음수인데
                                    잔액 = 0
                                End If
                                ' Positive amounts are drawn red and negative ones blue; 0 keeps
                                ' the default colour.
                                value = cls작업환경.format_internal(잔액)
                                If 잔액 > 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(i_row, i).ForeColor = Color.Red
                                End If
                                If 잔액 < 0 Then
                                    spread거래처외상잔액.ActiveSheet.Cells(i_row, i).ForeColor = Color.Blue
                                End If
                            End If

                        ' Any other column with a field name is copied as text, and an empty name
                        ' leaves the cell blank. The name must match an alias in the select list,
                        ' because DataRow.Item throws on an unknown column and the load then fails
                        ' through the Catch.
                        Case Else
                            If strFieldsArray(i) <> "" Then
                                value = cls공통.checknull(oRecord.Item(strFieldsArray(i)), "S")
                            End If
                    End Select

                    ' Only Text is assigned here, so the colours set inside the cases above are
                    ' kept.
                    spread거래처외상잔액.ActiveSheet.Cells(i_row, i).Text = value
                Next
                i_row = i_row + 1 '스프레드row증가
            Next

            '기초잔액 집계
            DBcmd.Parameters.Clear()
            ' The opening totals come from a separate query over every 자료종류='1' row at
            ' jeddate_str_s with a nonzero amount. It has no keyword or partner-kind filter, so
            ' 기초잔액 covers the whole ledger while 현재잔액 covers only the listed rows. Each 처수 counts
            ' the rows with a nonzero amount on that side.
            sqlstr = "select sum( 외상매출차변 ) as 외상매출차변누계"
            sqlstr = sqlstr & ", sum( 외상매출대변 ) as 외상매출대변누계"
            sqlstr = sqlstr & ", sum( 카드외상매출차변 ) as 카드외상매출차변누계"
            sqlstr = sqlstr & ", sum( 카드외상매출대변 ) as 카드외상매출대변누계"
            sqlstr = sqlstr & ", sum( 외상매입차변 ) as 외상매입차변누계"
            sqlstr = sqlstr & ", sum( 외상매입대변 ) as 외상매입대변누계"
            sqlstr = sqlstr & ", sum(case when 외상매출차변 <> 0 or 외상매출대변 <> 0 then 1 else 0 end) as 외상매출처수"
            sqlstr = sqlstr & ", sum(case when 카드외상매출차변 <> 0 or 카드외상매출대변 <> 0 then 1 else 0 end) as 카드외상매출처수"
            sqlstr = sqlstr & ", sum(case when 외상매입차변 <> 0 or 외상매입대변 <> 0 then 1 else 0 end) as 외상매입처수"
            sqlstr = sqlstr & " from " & TBLNAME_거래처원장
            sqlstr = sqlstr & " where "
            sqlstr = sqlstr & "     자료종류='1'"
            sqlstr = sqlstr & " and 거래일자=" & jeddate_str_s
            sqlstr = sqlstr & " AND (외상매출차변 <> 0 OR 외상매출대변 <> 0 OR 외상매입차변 <> 0 OR 외상매입대변 <> 0"
            sqlstr = sqlstr & "         OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
            DBcmd.CommandText = sqlstr
            DBdr = DBcmd.ExecuteReader()
            ' An aggregate without GROUP BY returns one row even when nothing matches; its sums
            ' are then NULL and are passed through checknull before conversion.
            If DBdr.HasRows = True Then
                DBdr.Read()
                With 기초잔액
                    .외상매출처수 = CInt(cls공통.checknull(DBdr.Item("외상매출처수"), "N"))
                    .외상매출차변 = CDbl(cls공통.checknull(DBdr.Item("외상매출차변누계"), "D"))
                    .외상매출대변 = CDbl(cls공통.checknull(DBdr.Item("외상매출대변누계"), "D"))
                    ' Each balance uses the spread's sign rules.
                    .외상매출잔액 = .외상매출차변 - .외상매출대변

                    .카드외상매출처수 = CInt(cls공통.checknull(DBdr.Item("카드외상매출처수"), "N"))
                    .카드외상매출차변 = CDbl(cls공통.checknull(DBdr.Item("카드외상매출차변누계"), "D"))
                    .카드외상매출대변 = CDbl(cls공통.checknull(DBdr.Item("카드외상매출대변누계"), "D"))
                    .카드외상매출잔액 = .카드외상매출차변 - .카드외상매출대변

                    .외상매입처수 = CInt(cls공통.checknull(DBdr.Item("외상매입처수"), "N"))
                    .외상매입차변 = CDbl(cls공통.checknull(DBdr.Item("외상매입차변누계"), "D"))
                    .외상매입대변 = CDbl(cls공통.checknull(DBdr.Item("외상매입대변누계"), "D"))

                    .외상매입잔액 = .외상매입대변 - .외상매입차변

                    ' 외상잔액 is 매출 minus 매입 without card 매출, as in column 15; 매출 1000 and 매입 400
                    ' give 600.
                    .외상잔액 = .외상매출잔액 - .외상매입잔액
                End With
            End If
            DBdr.Close()

        Catch ex As Exception
            ' bSuccess is set False only here, and this block always rethrows, so whenever the
            ' function returns, it returns True.
            bSuccess = False
            Call DbManager.resetodbcCmd(DBcmd, DBdr)
            With spread거래처외상잔액
                .Visible = True
            End With
            If percent_progressbar Is Nothing = False Then
                percent_progressbar.Visible = False
                percent_progressbar.Dispose()
            End If
            ' The new exception carries ex.ToString(), so the caller gets the original type,
            ' message and stack as text, not as the original exception object.
            Throw New Exception(ex.ToString())
        End Try

        ' On the normal exit the command and reader go back to DbManager, the spread is shown with
        ' its new rows, and the progress bar is removed.
        Call DbManager.resetodbcCmd(DBcmd, DBdr)
        With spread거래처외상잔액
            .Visible = True
        End With
        If percent_progressbar Is Nothing = False Then
            percent_progressbar.Visible = False
            percent_progressbar.Dispose()
        End If
        ' Returns bSuccess, which is True on this path.
        loadspread거래처외상잔액 = bSuccess
    End Function

End Class
