' Builds a per-product after-service summary in a FarPoint grid from one aggregate SQL query. The
' query groups this period's ledger rows by product. It joins product master columns, an optional
' category name and an opening-balance subquery, then filters by search word and sorts. The SQL
' text is built by concatenation, and ODBC positional parameters are added in the same order as
' their "?" markers appear in the text. The filled DataTable is copied cell by cell into the
' spread, with columns chosen by index. An optional status bar hosts a progress bar.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Partial Public Class cls매입매출장

    '------------------------------------------------------------------------------------------
    ' 테이블 변수
    '------------------------------------------------------------------------------------------

    '------------------------------------------------------------------------------------------
    ' 필드 변수
    '------------------------------------------------------------------------------------------

    Function loadSpread상품별AS집계표(ByVal scrid As String, ByRef sb1 As StatusBar, ByRef spread집계표 As FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As cls매입매출장검색조건) As Boolean

        Dim adapter As New OdbcDataAdapter()
        Dim DT As New DataTable
        Dim DR As DataRow


        Dim n출력자료개수 As Integer
        Dim r As Integer
        Dim c As Integer
        loadSpread상품별AS집계표 = True

        Dim sql As String
        Dim str금액 As String
        Dim str폐기 As String
        Dim qty As Double

        Dim cmd As OdbcCommand
        Dim pbar As ProgressBar
        Dim dr1 As OdbcDataReader

        Dim n행 As Integer

        Dim str기준일자 As String

        ' Only ledger rows whose discard flag equals this value enter the period aggregation.
        str폐기 = "N"

        ' The returned text is inserted verbatim as the lower date bound of the opening-balance
        ' subquery, with no quoting added here.
        str기준일자 = cls공통.getStr기초일자(검색조건.시작일자)

        ' The progress bar exists only when a status bar is given and stays hidden until the data
        ' is fetched; otherwise pbar stays Nothing, which the Finally block checks.
        If (sb1 IsNot Nothing) Then
            pbar = cls공통.newProgressBar(Nothing)
            pbar.Parent = sb1
            pbar.Visible = False
        End If

        Try
            ' If DbManager refuses a query for this screen id, the user is asked to retry and
            ' False is returned without touching the grid.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                loadSpread상품별AS집계표 = False
                Exit Function
            End If

            ' Clears previous results so rows can be inserted from index 0 upward.
            spread집계표.ActiveSheet.RowCount = 0
            검색조건.n자료개수 = 0

            ' Opening-balance window: normally ledger types up to '1' dated before the start date;
            ' when the start is 1 January, only type '1' rows up to and including the start date.
            Dim str종료날짜조건 As String
            str종료날짜조건 = " < "

            Dim str첫날 As String
            str첫날 = " <= "

            If (검색조건.시작일자.Month = 1 And 검색조건.시작일자.Day = 1) Then
                str종료날짜조건 = " <= "
                str첫날 = " = "
            End If


            ' cmd and dr1 come from DbManager and are released through resetodbcCmd on both the
            ' success and the error path.
            DbManager.setodbcCmd(cmd, dr1)

            cmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계
            cmd.Parameters.Clear()


            Dim cls As cls상품마스터_필드정보
            cls = Common.g_작업환경.m_cls상품마스터_필드정보

            ' Each product column comes from the field-info mapping; an unmapped column gets a
            ' constant placeholder under the same alias, so later lookups by alias name still find
            ' a column.
            sql = "SELECT 집계.*"

            If (cls.상품분류코드 <> "") Then
                sql = sql & ", " & "상품." & cls.상품분류코드 & " AS 상품분류코드"
                sql = sql & ", 분류.상품분류명"
            Else
                sql = sql & ", " & "'' as 상품분류코드"
                sql = sql & ", " & "'' as 상품분류명"
            End If

            If (cls.상품제조사 <> "") Then
                sql = sql & ", " & "상품." & cls.상품제조사 & " AS 상품제조사"
            Else
                sql = sql & ", " & "'' as 상품제조사"
            End If

            If (cls.상품모델명 <> "") Then
                sql = sql & ", " & "상품." & cls.상품모델명 & " AS 상품모델명"
            Else
                sql = sql & ", " & "'' as 상품모델명"
            End If

            If (cls.상품명 <> "") Then
                sql = sql & ", " & "상품." & cls.상품명 & " as 상품명"
            Else
                sql = sql & ", " & "'' as 상품명"
            End If

            If (cls.상품규격 <> "") Then
                sql = sql & ", " & "상품." & cls.상품규격 & " as 상품규격"
            Else
                sql = sql & ", " & "'' as 상품규격"
            End If

            If (cls.상품단위 <> "") Then
                sql = sql & ", " & "상품." & cls.상품단위 & " as 상품단위"
            Else
                sql = sql & ", " & "'' as 상품단위"
            End If

            If (cls.상품소매출가격 <> "") Then
                sql = sql & ", " & "상품." & cls.상품소매출가격 & " as 상품소매출가격"
            Else
                sql = sql & ", 0 as 상품소매출가격"
            End If


            '이월........................................
            sql = sql & ", 이월.기초입고수량, 이월.기초출고수량"

            sql = sql & " FROM "
            sql = sql & "("
            sql = sql & " SELECT 입출.상품코드"

            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 입출.수량 else 0 end) as 입고수량"
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 입출.수량 else 0 end) as 출고수량"
            ' AS출고 반입 수리  ( 교체출고  는 제외 !!!)
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' AND (출고.처리방법='1' OR 출고.처리방법='3') then 입출.수량 else 0 end) as 수리수량"
            ' Processing method '2' counts as replacement, kept apart from the repair count above.
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' AND 출고.처리방법='2' then 입출.수량 else 0 end) as 교체수량"
            ' 선출고 = 소모품 출고 수량
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' AND 선출.처리방법='3' then 입출.수량 else 0 end) as 선출고수량"

            ' 환입 = 소모품 반납 수량
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' AND 환입.처리방법='3' then 입출.수량 else 0 end) as 환입수량"

            ' 매출전표 ( 용역 , 상품 매출 )
            ' 매출 용역매출 ( AS센타 발행 영수증. AS 서비스 금액 영수증 )
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "'" & " AND (매출.처리방법='4' or 매출.처리방법='1')" & " then 입출.수량 else 0 end) as 용역매출수량"
            ' 매출 상품매출 ( SD 에서 생성된 매출 전표 )
            sql = sql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' AND 매출.처리방법='5' then 입출.수량 else 0 end) as 상품매출수량"

            ' The period set holds type '0' ledger rows from start to end date, both ends
            ' inclusive.
            sql = sql & " FROM (SELECT * FROM " & TBLNAME_매입매출장
            sql = sql & "       WHERE "
            sql = sql & "           자료종류='0'"
            ' Dates use ToShortDateString, so their text follows the current culture, wrapped in
            ' DbManager.DATE_QT.
            sql = sql & "       and 거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            sql = sql & "       and 거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            If (검색조건.거래처코드 <> "") Then
                sql = sql & "   and 거래처코드=?"
                cmd.Parameters.AddWithValue("@거래처코드1", 검색조건.거래처코드)
            End If
            sql = sql & "       and 폐기여부='" & str폐기 & "'"

            sql = sql & ") AS 입출"

            ' Each join yields at most one ledger row per slip date and number, so a slip line is
            ' summed once.
            sql = sql & " LEFT JOIN (SELECT 출고일자, 출고전표번호, MIN(처리방법) AS 처리방법 FROM " & clsAS관리대장.TBLNAME_AS관리대장 & " GROUP BY 출고일자, 출고전표번호) 출고 ON 입출.거래일자=출고.출고일자 AND 입출.전표번호=출고.출고전표번호"
            sql = sql & " LEFT JOIN (SELECT 선출고일자, 선출고전표번호, MIN(처리방법) AS 처리방법 FROM " & clsAS관리대장.TBLNAME_AS관리대장 & " GROUP BY 선출고일자, 선출고전표번호) 선출 ON 입출.거래일자=선출.선출고일자 AND 입출.전표번호=선출.선출고전표번호"
            sql = sql & " LEFT JOIN (SELECT 환입일자, 환입전표번호, MIN(처리방법) AS 처리방법 FROM " & clsAS관리대장.TBLNAME_AS관리대장 & " GROUP BY 환입일자, 환입전표번호) 환입 ON 입출.거래일자=환입.환입일자 AND 입출.전표번호=환입.환입전표번호"
            ' 매출 ( 용역 매출 , 상품 (SD) 매출 )
            sql = sql & " LEFT JOIN (SELECT 출고일자, 매출전표번호, MIN(처리방법) AS 처리방법 FROM " & clsAS관리대장.TBLNAME_AS관리대장 & " GROUP BY 출고일자, 매출전표번호) 매출 ON 입출.거래일자=매출.출고일자 AND 입출.전표번호=매출.매출전표번호"

            ' One output row per product code with period ledger rows; a product with only an
            ' opening balance gets no row, since 이월 is left-joined onto 집계.
            sql = sql & " GROUP BY 입출.상품코드"
            sql = sql & ") AS 집계"

            sql = sql & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & cls.상품코드
            sql = sql & ""
            sql = sql & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 ON 집계.상품코드=가격.상품코드 and 가격.폐기여부='N'"
            If (cls.상품분류코드 <> "") Then
                ' The 분류 alias exists only under the same condition that selects 분류.상품분류명 and
                ' searches it below.
                sql = sql & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & cls.상품분류코드 & "=분류.상품분류코드"
            End If
            sql = sql & " LEFT JOIN"
            sql = sql & "   (SELECT 상품코드"
            sql = sql & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.AS입고 & "' THEN 수량 ELSE 0 END) AS 기초입고수량"
            sql = sql & "       ,SUM(CASE WHEN 전표종류='" & cls전표종류.AS출고 & "' THEN 수량 ELSE 0 END) AS 기초출고수량"
            sql = sql & "   FROM " & TBLNAME_매입매출장
            sql = sql & "   WHERE "
            ' Uses the comparison chosen above: normally both regular and opening rows, or only
            ' type '1' rows when the start is 1 January.
            sql = sql & "            자료종류 " & str첫날 & "'1'"
            sql = sql & "        AND 거래일자 >= " & str기준일자
            sql = sql & "        AND 거래일자  " & str종료날짜조건 & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            If (검색조건.거래처코드 <> "") Then
                sql = sql & "    and 거래처코드=?"
                cmd.Parameters.AddWithValue("@거래처코드2", 검색조건.거래처코드)
            End If
            sql = sql & "        AND 폐기여부='N'"
            sql = sql & "   GROUP BY 상품코드"

            sql = sql & ") 이월 ON 집계.상품코드=이월.상품코드"

            '--------------------------------------
            If 검색조건.검색어 <> "" Then
                ' The search filter runs after the joins and ORs the mapped columns; a product
                ' code missing from the master has NULL names and is excluded once a search word
                ' is given.
                sql = sql & " where "
                sql = sql & "    상품." & cls.상품명 & " like ?"
                cmd.Parameters.AddWithValue("@검색어1", "%" & 검색조건.검색어 & "%")
                If (cls.상품제조사 <> "") Then
                    sql = sql & " or 상품." & cls.상품제조사 & " like ?"
                    cmd.Parameters.AddWithValue("@검색어2", "%" & 검색조건.검색어 & "%")
                End If
                If (cls.상품모델명 <> "") Then
                    sql = sql & " or 상품." & cls.상품모델명 & " like ?"
                    cmd.Parameters.AddWithValue("@검색어3", "%" & 검색조건.검색어 & "%")
                End If

                If (cls.상품분류코드 <> "") Then
                    sql = sql & " OR 분류.상품분류명 like ?"
                    cmd.Parameters.AddWithValue("@검색어4", "%" & 검색조건.검색어 & "%")
                End If

            End If

            '--------------------------------------
            str금액 = ""
            ' str금액 is reused here as the ORDER BY list: category, manufacturer, then name.
            If (cls.상품분류코드 <> "") Then
                If (str금액 <> "") Then
                    str금액 = str금액 & ","
                End If
                str금액 = str금액 & " 상품." & cls.상품분류코드
            End If

            If (cls.상품제조사 <> "") Then
                If (str금액 <> "") Then
                    str금액 = str금액 & ","
                End If
                str금액 = str금액 & " 상품." & cls.상품제조사
            End If


            If (str금액 <> "") Then
                str금액 = str금액 & ","
            End If

            str금액 = str금액 & " 상품." & cls.상품명

            ' The product name is appended unconditionally above, so this ORDER BY is always
            ' added.
            If str금액 <> "" Then
                sql = sql & " ORDER BY " & str금액
            End If
            '---------------------------------------

            cls = Nothing

            cmd.CommandText = sql


            If (sb1 IsNot Nothing) Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If

            DT.Clear()

            adapter.SelectCommand = cmd
            ' The whole result is loaded into memory before any grid row is written.
            adapter.Fill(DT)

            If (sb1 IsNot Nothing) Then
                sb1.Text = ""
                pbar.Show()
                Application.DoEvents()
            End If

            n출력자료개수 = DT.Rows.Count
            검색조건.n자료개수 = n출력자료개수

            n행 = 0

            For r = 0 To n출력자료개수 - 1
                DR = DT.Rows(r)

                If (sb1 IsNot Nothing) Then
                    ' The bar moves when the rounded percentage is a multiple of 10; with 250
                    ' rows, r = 25 gives 10, and r = 24 also rounds to 10.
                    If (CInt(r / n출력자료개수 * 100) Mod 10) = 0 Then
                        pbar.Value = CInt(r / n출력자료개수 * 100)
                        Application.DoEvents()
                    End If
                End If


                ' n행 advances once per data row, so it always equals r here.
                spread집계표.ActiveSheet.Rows.Add(n행, 1)


                qty = 0

                ' Columns are dispatched by index; a zero quantity leaves the cell blank rather
                ' than showing 0.
                For c = 0 To col_count - 1
                    str금액 = ""
                    Select Case c


                        Case 6
                            ' Opening balance: with opening in 10 and out 4, this shows 6.
                            qty = CDbl(cls공통.checknull(DR("기초입고수량"), "D")) - CDbl(cls공통.checknull(DR("기초출고수량"), "D"))
                            If (qty <> 0) Then
                                str금액 = cls작업환경.format_internal_qty(qty)
                            End If


                        Case 9
                            ' Closing balance is opening plus period in minus period out;
                            ' continuing the example with in 3 and out 5, it shows 6 + 3 − 5 = 4.
                            qty = CDbl(cls공통.checknull(DR("기초입고수량"), "D")) - CDbl(cls공통.checknull(DR("기초출고수량"), "D"))
                            qty = qty + CDbl(cls공통.checknull(DR("입고수량"), "D")) - CDbl(cls공통.checknull(DR("출고수량"), "D"))

                            If (qty <> 0) Then
                                str금액 = cls작업환경.format_internal_qty(qty)
                            End If

                        ' Columns 7 to 15 read the aggregated column whose alias is given in
                        ' strFieldArray for that index.
                        Case 7, 8 To 15
                            '입고, 출고, 반입, 반품, 내부사용, 용역, sd, 반납,

                            qty = CDbl(cls공통.checknull(DR(strFieldArray(c)), "D"))

                            If (qty <> 0) Then
                                str금액 = cls작업환경.format_internal_qty(qty)
                            End If

                        Case 16
                            '환입, 반납

                            qty = CDbl(cls공통.checknull(DR("선출고수량"), "D")) + CDbl(cls공통.checknull(DR("환입수량"), "D"))

                            If (qty <> 0) Then
                                str금액 = cls작업환경.format_internal_qty(qty)
                            End If

                        ' Text columns; an empty field name in strFieldArray leaves the cell
                        ' blank.
                        Case Else

                            qty = 0
                            If (strFieldArray(c) <> "") Then
                                str금액 = cls공통.checknull(DR(strFieldArray(c)), "S")
                            End If
                    End Select
                    ' Every column is written, blanks included, so each cell of the inserted row
                    ' gets a value.
                    spread집계표.ActiveSheet.Cells(n행, c).Text = str금액
                Next
                n행 = n행 + 1

            Next
            ' The copy in the grid is the only result kept; the table is emptied after use.
            DT.Clear()

            If (sb1 IsNot Nothing) Then
                pbar.Visible = False
            End If

        Catch e As Exception
            ' The command is reset here, but the exception is then rethrown as a new Exception
            ' carrying the original text, so the caller gets an exception rather than the False
            ' value.
            DbManager.resetodbcCmd(cmd, dr1)
            If (sb1 IsNot Nothing) Then
                sb1.Refresh()
            End If
            loadSpread상품별AS집계표 = False
            Throw New Exception(e.ToString)
        Finally
            ' Runs on both paths, disposing the progress bar created for the status bar.
            If (pbar IsNot Nothing) Then
                pbar.Dispose()
            End If
        End Try

        ' Reached only after a successful fill, releasing the command obtained from setodbcCmd.
        DbManager.resetodbcCmd(cmd, dr1)

        If (sb1 IsNot Nothing) Then
            sb1.Refresh()
        End If

    End Function


End Class
