' Builds a per-product purchase and sales summary and loads it into a FarPoint grid, for one
' search screen. One ODBC query does the work: an inner query sums ledger rows for each 상품코드 over
' the date range, joining each row to that day's purchase price to get cost of sales. An outer
' query adds product master and optional category columns, applies an optional keyword filter and
' sorts. Rows are then written into the grid one by one, with an optional subtotal row after each
' category. Running totals are stored on the 검색조건 object that the caller passed in.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls매입매출장
    '// Table Name Definition -- Start
    '// Table Name Definition -- End


    '//상품코드별로 묶어서..
    Public Function loadSpread상품별매입매출집계표(ByVal scrid As String, ByRef sb1 As System.Windows.Forms.StatusBar, ByRef spread As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As cls매입매출장검색조건) As Boolean
        ' OdbcDataAdapter fills dtResult in one pass; rows are read back from the DataTable, not
        ' streamed through drwResult.
        Dim odbcAdapter As New OdbcDataAdapter
        Dim cmd As OdbcCommand
        Dim drwResult As OdbcDataReader
        Dim rowResult As System.Data.DataRow
        Dim dtResult As System.Data.DataTable = New DataTable
        Dim pb As System.Windows.Forms.ProgressBar

        Dim col As Integer
        Dim row As Integer
        Dim strSql As String
        Dim strPartCode As String
        Dim strSub As String

        ' The result stays True unless the query gate refuses the call or an exception is caught.
        loadSpread상품별매입매출집계표 = True

        ' Only rows whose 폐기여부 equals this value ("N") are read. Because it is a local constant,
        ' discarded records are never included.
        Dim b폐기포함여부 As String
        b폐기포함여부 = "N"
        '//매출은 폐기여부 의미없음...

        If Not sb1 Is Nothing Then
            ' The progress bar is only created when a status bar is given, so every later use of
            ' pb is guarded by the same sb1 check.
            pb = cls공통.newProgressBar(Nothing)
            pb.Parent = sb1
            pb.Visible = False
        End If


        Try
            ' This gate is checked per screen id before anything is changed. On refusal the grid
            ' and 검색조건 are left untouched and no command is opened.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                loadSpread상품별매입매출집계표 = False
                If Not pb Is Nothing Then pb.Dispose()
                Exit Function
            End If

            ' Clearing the sheet means that 그리드추가행계수, starting at 0, always points at the row
            ' after the last one added.
            spread.ActiveSheet.RowCount = 0


            검색조건.initResult()


            ' The command is set up here and released by resetodbcCmd after the Try block. That
            ' cleanup runs on success and also after a caught exception.
            Call DbManager.setodbcCmd(cmd, drwResult)
            '//집계속도향상
            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계


            ' Each member of this field map holds a product master column name; an empty string
            ' means that column is not configured.
            With g_작업환경.m_cls상품마스터_필드정보
                ' When a product column is not configured, a constant with the same alias is
                ' selected instead ('' or 0). This keeps the result column names stable, so
                ' strFieldArray lookups and the later 상품분류코드 reads never meet a missing column.
                strSql = "SELECT 집계.*"

                If .상품분류코드 <> "" Then
                    strSql = strSql & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                    strSql = strSql & ", 분류.상품분류명"
                Else
                    strSql = strSql & ", '' as 상품분류코드"
                    strSql = strSql & ", '' as 상품분류명"
                End If

                If .상품제조사 <> "" Then
                    strSql = strSql & ", 상품." & .상품제조사 & " AS 상품제조사"
                Else
                    strSql = strSql & ", '' as 상품제조사"
                End If
                If .상품모델명 <> "" Then
                    strSql = strSql & ", 상품." & .상품모델명 & " AS 상품모델명"
                Else
                    strSql = strSql & ", '' as 상품모델명"
                End If
                If .상품명 <> "" Then
                    strSql = strSql & ", 상품." & .상품명 & " as 상품명"
                Else
                    strSql = strSql & ", '' as 상품명"
                End If
                If .상품규격 <> "" Then
                    strSql = strSql & ", 상품." & .상품규격 & " as 상품규격"
                Else
                    strSql = strSql & ", '' as 상품규격"
                End If

                If .상품단위 <> "" Then
                    strSql = strSql & ", 상품." & .상품단위 & " as 상품단위"
                Else
                    strSql = strSql & ", '' as 상품단위"
                End If
                If .상품소매출가격 <> "" Then
                    strSql = strSql & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                Else
                    strSql = strSql & ", 0 as 상품소매출가격"
                End If

                strSql = strSql & " FROM "
                strSql = strSql & "("
                strSql = strSql & " SELECT 입출.상품코드"
                ' Sums use "else 0" but averages use "else null", so AVG only counts rows of the
                ' matching type. For example, two 매입 rows at 100 and 200 plus one 매출 row give
                ' 평균매입단가 150, not 100.
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.수량 else 0 end) as 매입수량"
                strSql = strSql & ",avg(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.단가 else null end) as 평균매입단가"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.합계금액 else 0 end) as 매입금액"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 입출.공급가 else 0 end) as 매입금액세액미포함"
                ' AS선출고 rows are counted as sales, so 매출수량, 매출금액 and the averages include them.
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as 매출수량"
                strSql = strSql & ",avg(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else null end) as 평균매출단가"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as 매출금액"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.공급가 else 0 end) as 매출금액세액미포함"

                '//인터넷에서는 매출원가를 매입가격으로 계산중..
                '//환경설정에 따라 처리..
                If g_작업환경.b매출손익계산여부_매출단가0 Then
                    '//매출원가
                    strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                    '//매출원가 부가세
                    strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
                Else
                    '//매출원가
                    strSql = strSql & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격세액미분리 else 0 end) as 매출원가"
                    '//매출원가 부가세
                    strSql = strSql & ",sum(case when (입출.전표종류='" & cls전표종류.매출 & "' or 입출.전표종류='" & cls전표종류.AS선출고 & "') and 입출.공급가 <> 0 then 입출.수량*일가.매입가격 else 0 end) as 매출원가세액미포함"
                End If


                ' The 매출원가 columns above multiply quantity by the day's price from 일가. When
                ' b매출손익계산여부_매출단가0 is off, sale rows with 공급가 0 add no cost. The columns from here
                ' on sum quantity for each remaining 전표종류.
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.수량 else 0 end) as AS선출고"
                strSql = strSql & ",avg(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.단가 else null end) as 평균AS선출고단가"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 입출.합계금액 else 0 end) as AS선출고금액"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.재고조정 & "' then 입출.수량 else 0 end) as 재고조정"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.데모위탁 & "' THEN 입출.수량 else 0 end) as 데모출입"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 입출.수량 else 0 end) as 위탁출입"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 입출.수량 else 0 end) as AS입출_입고"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 입출.수량 else 0 end) as AS입출_반출"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 입출.수량 else 0 end) as 데모입출"
                strSql = strSql & ",sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 입출.수량 else 0 end) as 수탁입출"

                strSql = strSql & " FROM ("
                ' The inner filter keeps only 자료종류 '0' rows within the inclusive date range. Dates
                ' are written as short date strings wrapped in DbManager.DATE_QT.
                strSql = strSql & " SELECT * FROM " & TBLNAME_매입매출장
                strSql = strSql & " WHERE "
                strSql = strSql & "     자료종류='0'"
                strSql = strSql & " AND 거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
                strSql = strSql & " AND 거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT

                With 검색조건
                    strSub = ""
                    ' If neither b매입 nor b매출 is set, strSub stays empty and no 전표종류 filter is
                    ' added, so all types are read. If both are set, the three types are joined
                    ' with OR.
                    If .b매입 Then
                        If strSub <> "" Then
                            strSub = strSub & " OR "
                        End If
                        strSub = strSub & " 전표종류='" & cls전표종류.매입 & "'"
                    End If
                    If .b매출 Then
                        If strSub <> "" Then
                            strSub = strSub & " OR "
                        End If
                        strSub = strSub & " 전표종류='" & cls전표종류.매출 & "'"
                        strSub = strSub & " OR 전표종류='" & cls전표종류.AS선출고 & "'"
                    End If

                    If strSub <> "" Then
                        strSql = strSql & " AND (" & strSub & ")"
                    End If
                End With

                strSql = strSql & " AND 폐기여부='" & b폐기포함여부 & "'"
                strSql = strSql & ") 입출"
                ' This is a LEFT JOIN on date and product. A sale with no price row for that day
                ' gets a NULL product in the CASE, and SUM skips it, so that sale adds no cost.
                strSql = strSql & " LEFT JOIN " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격 & " 일가"
                strSql = strSql & "    ON 입출.거래일자=일가.거래일자 AND 입출.상품코드=일가.상품코드"

                ' Grouping by 상품코드 alone gives one result row per product, and dtResult.Rows.Count
                ' counts products.
                strSql = strSql & " GROUP BY 입출.상품코드"
                strSql = strSql & ") AS 집계"
                ' The product master is joined on its configured code column, so codes missing
                ' from the master still appear with empty product fields.
                strSql = strSql & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                '//상품마스터 분류코드에 대한...
                If .상품분류코드 <> "" Then
                    ' The category table is joined only when a category column is configured. The
                    ' LIKE on 분류.상품분류명 below is added under the same condition.
                    strSql = strSql & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                End If

                ' The keyword becomes a %term% pattern bound through ODBC '?' markers. ODBC binds
                ' by position, so each AddWithValue must stay right after its own placeholder,
                ' even though every parameter has the same name.
                If 검색조건.검색어 <> "" Then
                    Dim str검색어패턴 As String = "%" & 검색조건.검색어 & "%"
                    cmd.Parameters.Clear()
                    strSql = strSql & " WHERE (집계.상품코드 LIKE ?"
                    cmd.Parameters.AddWithValue("검색어", str검색어패턴)

                    If .상품분류코드 <> "" Then
                        strSql = strSql & " OR 분류.상품분류명 LIKE ?"
                        cmd.Parameters.AddWithValue("검색어", str검색어패턴)
                    End If
                    If .상품제조사 <> "" Then
                        strSql = strSql & " OR 상품." & .상품제조사 & " LIKE ?"
                        cmd.Parameters.AddWithValue("검색어", str검색어패턴)
                    End If
                    If .상품모델명 <> "" Then
                        strSql = strSql & " OR 상품." & .상품모델명 & " LIKE ?"
                        cmd.Parameters.AddWithValue("검색어", str검색어패턴)
                    End If

                    If .상품명 <> "" Then
                        strSql = strSql & " OR 상품." & .상품명 & " LIKE ?"
                        cmd.Parameters.AddWithValue("검색어", str검색어패턴)
                    End If
                    If .상품규격 <> "" Then
                        strSql = strSql & " OR 상품." & .상품규격 & " LIKE ?"
                        cmd.Parameters.AddWithValue("검색어", str검색어패턴)
                    End If
                    strSql = strSql & ")"
                End If

                ' Only the configured category, manufacturer and name columns go into ORDER BY, in
                ' that order. Putting category first keeps rows of one category together, which
                ' the subtotal logic below depends on.
                strPartCode = ""
                If .상품분류코드 <> "" Then
                    If strPartCode <> "" Then
                        strPartCode = strPartCode & ","
                    End If
                    strPartCode = strPartCode & " 상품." & .상품분류코드
                End If

                If .상품제조사 <> "" Then
                    If strPartCode <> "" Then
                        strPartCode = strPartCode & ","
                    End If
                    strPartCode = strPartCode & " 상품." & .상품제조사
                End If

                If .상품명 <> "" Then
                    If strPartCode <> "" Then
                        strPartCode = strPartCode & ","
                    End If
                    strPartCode = strPartCode & " 상품." & .상품명
                End If

                If strPartCode <> "" Then
                    strSql = strSql & " ORDER BY " & strPartCode
                End If
            End With

            ' The finished SQL is assigned only after every Parameters.Add, so the placeholders
            ' and the values line up.
            cmd.CommandText = strSql

            ' DoEvents lets the status text paint before Fill blocks the UI thread.
            If Not sb1 Is Nothing Then
                sb1.Text = "검색중..."
                System.Windows.Forms.Application.DoEvents()
            End If

            ' Fill runs the whole query at once; the loop that follows only formats rows that are
            ' already in memory.
            dtResult.Clear()
            odbcAdapter.SelectCommand = cmd
            odbcAdapter.Fill(dtResult)

            If Not sb1 Is Nothing Then
                sb1.Text = ""
                pb.Show()
                System.Windows.Forms.Application.DoEvents()
            End If

            ' n자료개수 gets the number of product rows returned; subtotal rows added to the grid are
            ' not counted.
            Dim count As Integer
            count = dtResult.Rows.Count
            검색조건.n자료개수 = count

            '//Read Every Record
            Dim strOld분류코드 As String = "strOld분류코드"


            ' The two copies of each figure track amounts with tax (no suffix) and without tax
            ' (suffix 2), from 매출금액/매출원가 and the 세액미포함 columns.
            Dim 입력할값_d As Double
            Dim 매출금액 As Double
            Dim 매출금액2 As Double
            Dim 매출원가 As Double
            Dim 매출원가2 As Double
            Dim 매출손익이익율 As Double

            Dim 분류별수량합계 As Double
            Dim 분류별매입금액합계 As Double
            Dim 분류별매출수량합계 As Double
            Dim 분류별매출금액합계 As Double
            Dim 분류별매출금액합계2 As Double
            Dim 분류별매출원가합계 As Double
            Dim 분류별매출원가합계2 As Double
            Dim 분류별매출손익합계 As Double
            Dim 분류별매출손익합계2 As Double


            ' This is the next grid row index. It goes up for every product row and every subtotal
            ' row, so inserts always append.
            Dim 그리드추가행계수 As Integer

            분류별수량합계 = 0
            분류별매입금액합계 = 0
            분류별매출수량합계 = 0
            분류별매출원가합계 = 0
            분류별매출금액합계2 = 0
            분류별매출금액합계 = 0
            분류별매출원가합계2 = 0
            분류별매출손익합계 = 0
            분류별매출손익합계2 = 0

            그리드추가행계수 = 0

            For row = 0 To count - 1
                rowResult = dtResult.Rows(row)
                ' This refreshes roughly every tenth percent. For example, with count 50, row 5
                ' gives CInt(10) Mod 10 = 0, so the bar moves to 10 and DoEvents runs.
                If Not sb1 Is Nothing AndAlso CInt(row / count * 100) Mod 10 = 0 Then
                    pb.Value = row / count * 100
                    System.Windows.Forms.Application.DoEvents()
                End If

                ' A new category is detected by comparing checknull's string against the previous
                ' one. The sentinel initial value never equals a real code, so the first row
                ' always starts a group.
                If 검색조건.b분류별집계 AndAlso strOld분류코드 <> cls공통.checknull(rowResult.Item("상품분류코드"), "S") Then
                    ' This check skips the subtotal for the first group, because nothing has been
                    ' summed yet when the first row arrives.
                    If strOld분류코드 <> "strOld분류코드" Then
                        With spread.ActiveSheet
                            ' The subtotal row is inserted before the row of the new category and
                            ' uses the same column positions as product rows. Its label goes in
                            ' column 3.
                            .AddRows(그리드추가행계수, 1)
                            .Rows(그리드추가행계수).BackColor = System.Drawing.Color.Linen
                            .Cells(그리드추가행계수, 3).Text = "분류 소계"

                            .Cells(그리드추가행계수, 6).Text = cls작업환경.format_internal_qty(분류별수량합계)
                            .Cells(그리드추가행계수, 8).Text = cls작업환경.format_internal(분류별매입금액합계)
                            .Cells(그리드추가행계수, 9).Text = cls작업환경.format_internal_qty(분류별매출수량합계)
                            .Cells(그리드추가행계수, 11).Text = cls작업환경.format_internal(분류별매출금액합계)
                            .Cells(그리드추가행계수, 12).Text = cls작업환경.format_internal(분류별매출원가합계)
                            .Cells(그리드추가행계수, 13).Text = cls작업환경.format_internal(분류별매출손익합계)
                            .Cells(그리드추가행계수, 15).Text = cls작업환경.format_internal(분류별매출손익합계2)

                            ' The margin is profit over absolute cost, times 100, rounded to 2
                            ' places. For example, profit 200 on cost 1,000 gives 20. A zero cost
                            ' shows 100. Using Abs keeps the sign of the profit when cost is
                            ' negative, so profit -100 on cost -400 gives -25.
                            If 분류별매출원가합계 <> 0 Then
                                매출손익이익율 = 분류별매출손익합계 / System.Math.Abs(분류별매출원가합계)
                                매출손익이익율 = 매출손익이익율 * 100
                                매출손익이익율 = cls작업환경.round_internal(매출손익이익율, 2)
                            Else
                                매출손익이익율 = 100
                            End If
                            ' Under Option Strict Off the Double is implicitly converted to Text
                            ' here, not passed through format_internal as product rows are.
                            .Cells(그리드추가행계수, 14).Text = 매출손익이익율

                            ' This is the same margin rule, applied to the tax-excluded profit and
                            ' cost.
                            If 분류별매출원가합계2 <> 0 Then
                                매출손익이익율 = 분류별매출손익합계2 / System.Math.Abs(분류별매출원가합계2)
                                매출손익이익율 = 매출손익이익율 * 100
                                매출손익이익율 = cls작업환경.round_internal(매출손익이익율, 2)
                            Else
                                매출손익이익율 = 100
                            End If
                            .Cells(그리드추가행계수, 16).Text = 매출손익이익율

                            그리드추가행계수 = 그리드추가행계수 + 1

                        End With
                    End If

                    ' The new category is remembered and all group sums are reset, whether or not
                    ' a subtotal row was written.
                    strOld분류코드 = cls공통.checknull(rowResult.Item("상품분류코드"), "S")

                    분류별수량합계 = 0
                    분류별매입금액합계 = 0
                    분류별매출수량합계 = 0
                    분류별매출원가합계 = 0
                    분류별매출금액합계2 = 0
                    분류별매출금액합계 = 0
                    분류별매출원가합계2 = 0
                    분류별매출손익합계 = 0
                    분류별매출손익합계2 = 0
                End If

                ' The row is inserted before any cell on it is colored. The ForeColor calls in
                ' cases 13 and 15 address this row index.
                spread.ActiveSheet.AddRows(그리드추가행계수, 1)

                입력할값_d = 0
                ' Column positions are fixed: 6 to 16 have special handling, so strFieldArray must
                ' list its fields in that order. Other columns just show the named field as text.
                For col = 0 To col_count - 1
                    strSub = ""
                    Select Case col
                        ' Group sums are only added while b분류별집계 is on. Otherwise they stay 0, and
                        ' the trailing subtotal block is skipped.
                        Case 6
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별수량합계 = 분류별수량합계 + 입력할값_d
                            End If
                            strSub = cls작업환경.format_internal_qty(입력할값_d)

                        Case 7
                            ' Price columns 7 and 10 are only formatted; they feed no totals.
                            strSub = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D")))
                        Case 8
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매입금액합계 = 분류별매입금액합계 + 입력할값_d
                            End If

                            검색조건.매입금액합계 = 검색조건.매입금액합계 + 입력할값_d
                            strSub = cls작업환경.format_internal(입력할값_d)

                        Case 9
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매출수량합계 = 분류별매출수량합계 + 입력할값_d
                            End If
                            strSub = cls작업환경.format_internal_qty(입력할값_d)

                        Case 10
                            strSub = cls작업환경.format_internal_price(CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D")))
                        Case 11
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매출금액합계 = 분류별매출금액합계 + 입력할값_d
                            End If
                            검색조건.매출금액합계 = 검색조건.매출금액합계 + 입력할값_d
                            strSub = cls작업환경.format_internal(입력할값_d)

                            '//AS선출고
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item("AS선출고금액"), "D"))
                            검색조건.AS선출고합계 = 검색조건.AS선출고합계 + 입력할값_d

                        ' Cost of sales comes from the 매출원가 SQL column that matches the
                        ' environment setting chosen when the query was built.
                        Case 12 '//"매출원가"
                            입력할값_d = CDbl(cls공통.checknull(rowResult.Item(strFieldArray(col)), "D"))
                            strSub = cls작업환경.format_internal(입력할값_d)
                            If 검색조건.b분류별집계 Then
                                분류별매출원가합계 = 분류별매출원가합계 + 입력할값_d
                            End If
                            검색조건.매출원가합계 = 검색조건.매출원가합계 + 입력할값_d

                        ' Profit is read from the fixed 매출금액 and 매출원가 columns, not from
                        ' strFieldArray. For example, 1,200 minus 1,000 gives 200. Negative profit
                        ' is drawn in blue.
                        Case 13
                            매출금액 = CDbl(cls공통.checknull(rowResult.Item("매출금액"), "D"))
                            입력할값_d = 매출금액 - CDbl(cls공통.checknull(rowResult.Item("매출원가"), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매출손익합계 = 분류별매출손익합계 + 입력할값_d
                            End If
                            검색조건.매출손익합계 = 검색조건.매출손익합계 + 입력할값_d

                            strSub = cls작업환경.format_internal(입력할값_d)

                            If 입력할값_d < 0 Then
                                '//AddRows 후 call 해야 함..
                                spread.ActiveSheet.Cells(그리드추가행계수, col).ForeColor = System.Drawing.Color.Blue
                            End If

                        ' Row margin: profit 200 on cost 1,000 gives 20.00. Zero cost gives 100.
                        ' The value is rounded by round_internal and then formatted with 2 places.
                        Case 14
                            매출금액 = CDbl(cls공통.checknull(rowResult.Item("매출금액"), "D"))
                            매출원가 = CDbl(cls공통.checknull(rowResult.Item("매출원가"), "D"))
                            입력할값_d = 매출금액 - 매출원가

                            If 매출원가 <> 0 Then
                                입력할값_d = 입력할값_d / System.Math.Abs(매출원가)
                                입력할값_d = 입력할값_d * 100
                                입력할값_d = cls작업환경.round_internal(입력할값_d)
                            Else
                                입력할값_d = 100
                            End If

                            strSub = cls작업환경.format_internal(입력할값_d, 2)

                        ' This one column updates three tax-excluded totals at once: sales, cost
                        ' and profit, per group and overall.
                        Case 15
                            매출금액2 = CDbl(cls공통.checknull(rowResult.Item("매출금액세액미포함"), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매출금액합계2 = 분류별매출금액합계2 + 매출금액2
                            End If
                            검색조건.매출금액합계2 = 검색조건.매출금액합계2 + 매출금액2

                            매출원가2 = CDbl(cls공통.checknull(rowResult.Item("매출원가세액미포함"), "D"))
                            If 검색조건.b분류별집계 Then
                                분류별매출원가합계2 = 분류별매출원가합계2 + 매출원가2
                            End If
                            검색조건.매출원가합계2 = 검색조건.매출원가합계2 + 매출원가2

                            입력할값_d = 매출금액2 - 매출원가2
                            If 검색조건.b분류별집계 Then
                                분류별매출손익합계2 = 분류별매출손익합계2 + 입력할값_d
                            End If
                            검색조건.매출손익합계2 = 검색조건.매출손익합계2 + 입력할값_d

                            strSub = cls작업환경.format_internal(입력할값_d)

                            If 입력할값_d < 0 Then
                                '//AddRows 후 call 해야 함..
                                spread.ActiveSheet.Cells(그리드추가행계수, col).ForeColor = System.Drawing.Color.Blue
                            End If

                        ' Same margin rule as column 14, using the tax-excluded sales and cost.
                        Case 16
                            매출금액2 = CDbl(cls공통.checknull(rowResult.Item("매출금액세액미포함"), "D"))
                            매출원가2 = CDbl(cls공통.checknull(rowResult.Item("매출원가세액미포함"), "D"))
                            입력할값_d = 매출금액2 - 매출원가2

                            If 매출원가2 <> 0 Then
                                입력할값_d = 입력할값_d / System.Math.Abs(매출원가2)
                                입력할값_d = 입력할값_d * 100
                                입력할값_d = cls작업환경.round_internal(입력할값_d)
                            Else
                                입력할값_d = 100
                            End If

                            strSub = cls작업환경.format_internal(입력할값_d, 2)

                        ' Column 17 leaves strSub empty, so that cell is written blank.
                        Case 17

                        Case Else
                            입력할값_d = 0
                            ' An empty field name leaves the cell blank, so spare grid columns can
                            ' be listed as "" in strFieldArray.
                            If strFieldArray(col) <> "" Then
                                strSub = cls공통.checknull(rowResult.Item(strFieldArray(col)), "S")
                            End If
                    End Select
                    ' Every column from 0 to col_count-1 is written, and blank cells are set to
                    ' "".
                    spread.ActiveSheet.Cells(그리드추가행계수, col).Text = strSub
                Next col

                그리드추가행계수 = 그리드추가행계수 + 1
            Next row

            ' The last category has no following change to trigger it, so its subtotal is written
            ' here. It is skipped when all four of these sums are zero, which is always the case
            ' when grouping is off.
            If 분류별수량합계 <> 0 Or 분류별매입금액합계 <> 0 Or 분류별매출수량합계 <> 0 Or 분류별매출금액합계 <> 0 Then
                With spread.ActiveSheet
                    .AddRows(그리드추가행계수, 1)
                    .Rows(그리드추가행계수).BackColor = System.Drawing.Color.Linen
                    .Cells(그리드추가행계수, 3).Text = "분류 소계"

                    .Cells(그리드추가행계수, 6).Text = cls작업환경.format_internal_qty(분류별수량합계)
                    .Cells(그리드추가행계수, 8).Text = cls작업환경.format_internal(분류별매입금액합계)
                    .Cells(그리드추가행계수, 9).Text = cls작업환경.format_internal_qty(분류별매출수량합계)
                    .Cells(그리드추가행계수, 11).Text = cls작업환경.format_internal(분류별매출금액합계)
                    .Cells(그리드추가행계수, 12).Text = cls작업환경.format_internal(분류별매출원가합계)
                    .Cells(그리드추가행계수, 13).Text = cls작업환경.format_internal(분류별매출손익합계)
                    .Cells(그리드추가행계수, 15).Text = cls작업환경.format_internal(분류별매출손익합계2)

                    If 분류별매출원가합계 <> 0 Then
                        매출손익이익율 = 분류별매출손익합계 / System.Math.Abs(분류별매출원가합계)
                        매출손익이익율 = 매출손익이익율 * 100
                        매출손익이익율 = cls작업환경.round_internal(매출손익이익율, 2)
                    Else
                        매출손익이익율 = 100
                    End If
                    .Cells(그리드추가행계수, 14).Text = 매출손익이익율

                    If 분류별매출원가합계2 <> 0 Then
                        매출손익이익율 = 분류별매출손익합계2 / System.Math.Abs(분류별매출원가합계2)
                        매출손익이익율 = 매출손익이익율 * 100
                        매출손익이익율 = cls작업환경.round_internal(매출손익이익율, 2)
                    Else
                        매출손익이익율 = 100
                    End If
                    .Cells(그리드추가행계수, 16).Text = 매출손익이익율

                    그리드추가행계수 = 그리드추가행계수 + 1
                End With
            End If

            ' Clearing the DataTable releases the fetched rows once the grid holds the formatted
            ' text.
            dtResult.Clear()

            If Not sb1 Is Nothing Then
                pb.Visible = False
            End If


        Catch ex As Exception
            ' Any error from building, running or formatting shows the full exception text and
            ' returns False. Rows already added stay in the grid.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread상품별매입매출집계표 = False
        End Try


        ' This runs after both the normal path and a caught exception. The early exit for a
        ' refused query returns before setodbcCmd and so skips it.
        Call DbManager.resetodbcCmd(cmd, drwResult)
        If Not sb1 Is Nothing Then
            pb.Dispose()
            sb1.Refresh()
        End If
    End Function
End Class
