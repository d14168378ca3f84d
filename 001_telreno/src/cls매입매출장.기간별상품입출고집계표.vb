' Builds a per-product stock movement summary for a date range and loads it into a spreadsheet
' grid. One SQL statement sums the period's ledger rows by product and slip kind. It then joins
' the product master, purchase prices, an optional category table and an opening-balance subquery.
' Optional product columns take their names from the configured field info. The result is filled
' into a DataTable in one call, then copied row by row into the grid, where stock quantity, stock
' amount and net balance are computed, while a progress bar on the status bar tracks the loop.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class cls매입매출장

    ''' <summary>
    ''' Returns False when the query is refused or an exception is caught, otherwise True.
    ''' strFieldArray maps each grid column index to a result field name and col_count sets how many
    ''' columns are written. Columns 6 to 21 have fixed meanings in the loop below; every other
    ''' column is copied as text by field name.
    ''' </summary>
    Public Function loadSpread기간별상품입출고집계표(ByVal scrid As String, ByRef sb1 As System.Windows.Forms.StatusBar, ByRef spread기간별상품입출고집계표 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByRef 검색조건 As telreno.cls매입매출장검색조건) As Boolean

        Dim SQL As String
        Dim sKey As String
        Dim sqlcmd As Odbc.OdbcCommand
        Dim da As New Odbc.OdbcDataAdapter

        Dim dt As New DataTable
        Dim rowData As DataRow
        Dim dr As Odbc.OdbcDataReader
        Dim cnt As Integer

        Dim progress1 As ProgressBar
        Dim result As Boolean = True

        Dim row_count As Integer

        Dim 시작일자 As String
        Dim 종료일자 As String

        ' Only rows with this discard flag are summed in the period aggregate.
        Dim 폐기여부 As String = "N"
        ' Holds the date returned by cls공통.setFirstDayInMonth for the start date; it is the lower
        ' bound of the third opening-balance branch.
        Dim aDateValue_지난달 As Date

        시작일자 = cls공통.getStr기초일자(검색조건.시작일자)
        종료일자 = cls공통.getStr기말일자(검색조건.종료일자)

        ' The progress bar exists only when a status bar is passed. Every later use of progress1
        ' is guarded by the same check.
        If sb1 IsNot Nothing Then
            progress1 = cls공통.newProgressBar(Nothing)
            progress1.Parent = sb1
            progress1.Visible = False
        End If

        Try

            ' On refusal the grid is left untouched and the Finally block still disposes the
            ' progress bar.
            If Not (DbManager.g_canDoQuery(scrid)) Then
                MsgBox("다시 시도하여 주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            ' Clearing the grid and the count first means a failing query leaves an empty grid
            ' with a count of zero.
            spread기간별상품입출고집계표.ActiveSheet.RowCount = 0
            검색조건.n자료개수 = 0

            ' Gets the command used below and gives it the timeout configured for aggregate
            ' queries.
            DbManager.setodbcCmd(sqlcmd, dr)
            sqlcmd.CommandTimeout = Common.g_작업환경.DB_TIMEOUT_집계

            With Common.g_작업환경.m_cls상품마스터_필드정보

                ' An unconfigured optional column is still selected as a constant ('' or 0) under
                ' the same alias. This keeps the loop's field lookups resolvable.
                SQL = "SELECT 집계.*"
                If .상품분류코드 <> "" Then
                    SQL = SQL & ", 상품." & .상품분류코드 & " AS 상품분류코드"
                    SQL = SQL & ", 분류.상품분류명"
                Else
                    SQL = SQL & ", '' as 상품분류코드"
                    SQL = SQL & ", '' as 상품분류명"
                End If
                If .상품제조사 <> "" Then
                    SQL = SQL & ", 상품." & .상품제조사 & " AS 상품제조사"
                Else
                    SQL = SQL & ", '' as 상품제조사"
                End If
                If .상품모델명 <> "" Then
                    SQL = SQL & ", 상품." & .상품모델명 & " AS 상품모델명"
                Else
                    SQL = SQL & ", '' as 상품모델명"
                End If
                If .상품명 <> "" Then
                    SQL = SQL & ", 상품." & .상품명 & " as 상품명"
                Else
                    SQL = SQL & ", '' as 상품명"
                End If
                If .상품규격 <> "" Then
                    SQL = SQL & ", 상품." & .상품규격 & " as 상품규격"
                Else
                    SQL = SQL & ", '' as 상품규격"
                End If
                If .상품단위 <> "" Then
                    SQL = SQL & ", 상품." & .상품단위 & " as 상품단위"
                Else
                    SQL = SQL & ", '' as 상품단위"
                End If
                If .상품소매출가격 <> "" Then
                    SQL = SQL & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
                Else
                    SQL = SQL & ", 0 as 상품소매출가격"
                End If

                ' Opening stock is the subquery's in-quantity minus its out-quantity. With no
                ' matching 누계 row, the LEFT JOIN yields NULL, which the loop passes through
                ' checknull.
                SQL = SQL & ",(누계.매입수량-누계.매출수량) as 기초재고, 가격.매입가격"

                SQL = SQL & " FROM "
                SQL = SQL & "("
                ' Yields one row per product with conditional sums per slip kind. For example,
                ' purchase rows of qty 5 at 1000 and qty 3 at 1200 give 매입수량 8 and 매입금액 8600.
                SQL = SQL & " SELECT 입출.상품코드"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 수량 else 0 end) as 매입수량"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.매입 & "' then 수량*단가 else 0 end) as 매입금액"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' then 수량 else 0 end) as 매출수량"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.매출 & "' then 수량*단가 else 0 end) as 매출금액"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS선출고 & "' then 수량 else 0 end) as AS선출고"

                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.재고조정 & "' then 수량 else 0 end) as 재고조정"

                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.데모위탁 & "' THEN 수량 else 0 end) as 데모출입"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end) as 위탁출입"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else 0 end) as AS입출_입고"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.AS출고 & "' then 수량 else 0 end) as AS입출_반출"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end) as 데모입출"
                SQL = SQL & ",sum(case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end) as 수탁입출"
                SQL = SQL & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " 입출"

                SQL = SQL & " WHERE "
                ' Both period ends are inclusive. Dates are sent as ToShortDateString wrapped in
                ' DbManager.DATE_QT, so their text follows the current culture.
                SQL = SQL & "     입출.자료종류='0'"
                SQL = SQL & " AND 입출.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
                SQL = SQL & " AND 입출.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
                SQL = SQL & " AND 입출.폐기여부='" & 폐기여부 & "'"
                SQL = SQL & " GROUP BY 입출.상품코드"
                SQL = SQL & ") AS 집계"

                ' LEFT JOINs keep every product that has movement in the period, even when it has
                ' no master or price row. Putting the price discard filter in ON rather than WHERE
                ' preserves those rows.
                SQL = SQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 집계.상품코드=상품." & .상품코드
                SQL = SQL & ""
                SQL = SQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 ON 집계.상품코드=가격.상품코드 and 가격.폐기여부='N'"
                SQL = SQL & ""

                ' The category join is added only when the category column is configured. This
                ' matches the select list, which refers to 분류 only in that case.
                If .상품분류코드 <> "" Then SQL = SQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                SQL = SQL & ""

                ' The opening balance combines three kinds of ledger rows. These are 자료종류 '1'
                ' dated exactly 시작일자, '3' from 시작일자 up to the start date, and '0' from the
                ' month-start date up to the start date. Slip kinds '3' and '99' count in and '4'
                ' and '9' count out. 시작일자 is inserted without DATE_QT, so getStr기초일자 must already
                ' return a usable SQL literal.
                SQL = SQL & " LEFT JOIN"
                SQL = SQL & "   (SELECT 상품코드"
                SQL = SQL & "       ,SUM(CASE WHEN 전표종류='3' OR 전표종류='99' THEN 수량 ELSE 0 END) AS 매입수량"
                SQL = SQL & "       ,SUM(CASE WHEN 전표종류='4' OR 전표종류='9' THEN 수량 ELSE 0 END) AS 매출수량"
                SQL = SQL & "   FROM " & TBLNAME_매입매출장
                SQL = SQL & "   WHERE "
                SQL = SQL & "    (자료종류 ='1'"
                SQL = SQL & "        AND 거래일자 = " & 시작일자
                SQL = SQL & "        AND 폐기여부='N'"
                SQL = SQL & "        AND 수량 <> 0"
                SQL = SQL & "    )"
                SQL = SQL & "    OR (자료종류 ='3'"
                SQL = SQL & "       AND 거래일자 >= " & 시작일자
                SQL = SQL & "       AND 폐기여부='N'"
                SQL = SQL & "       AND 거래일자 < " & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
                SQL = SQL & "    )"
                aDateValue_지난달 = cls공통.setFirstDayInMonth(검색조건.시작일자)
                SQL = SQL & "    OR (자료종류 ='0'"
                SQL = SQL & "       AND 거래일자 >= " & DbManager.DATE_QT & aDateValue_지난달.ToShortDateString & DbManager.DATE_QT
                SQL = SQL & "       AND 거래일자 < " & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
                SQL = SQL & "       AND 폐기여부='N'"
                SQL = SQL & "    )"

                SQL = SQL & "   GROUP BY 상품코드"
                SQL = SQL & ") 누계 ON 집계.상품코드=누계.상품코드"

                ' The sort key lists category, maker and name in that order, each only if
                ' configured. With none configured there is no ORDER BY and row order is left to
                ' the database.
                sKey = ""
                If .상품분류코드 <> "" Then
                    If sKey <> "" Then sKey = sKey & ","
                    sKey = sKey & " 상품." & .상품분류코드
                End If
                If .상품제조사 <> "" Then
                    If sKey <> "" Then sKey = sKey & ","
                    sKey = sKey & " 상품." & .상품제조사
                End If
                If .상품명 <> "" Then
                    If sKey <> "" Then sKey = sKey & ","
                    sKey = sKey & " 상품." & .상품명
                End If
                If sKey <> "" Then SQL = SQL & " ORDER BY " & sKey

            End With

            sqlcmd.CommandText = SQL
            ' DoEvents lets the "searching" text paint before Fill blocks the UI thread.
            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If
            dt.Clear()
            da.SelectCommand = sqlcmd
            ' The whole result is loaded at once; the loop below works only on this in-memory
            ' table.
            da.Fill(dt)

            If sb1 IsNot Nothing Then
                sb1.Text = ""
                progress1.Show()
                Application.DoEvents()
            End If

            ' The count is published before the loop, so it holds the full row count even if
            ' copying fails partway.
            row_count = dt.Rows.Count
            검색조건.n자료개수 = row_count

            cnt = 0
            For iRow As Integer = 0 To row_count - 1
                rowData = dt.Rows(iRow)
                If sb1 IsNot Nothing Then
                    ' Updates happen only when the rounded percentage is a multiple of 10. With 37
                    ' rows, iRow 4 gives 10.81, which rounds to 11 and is skipped, while iRow 26
                    ' gives 70.27, which rounds to 70 and updates. Zero rows never enter the loop,
                    ' so the division is never by zero.
                    If CInt(iRow / row_count * 100) Mod 10 = 0 Then
                        progress1.Value = CInt(iRow / row_count * 100)
                        Application.DoEvents()
                    End If
                End If
                ' cnt tracks iRow, so each row is appended in query order.
                spread기간별상품입출고집계표.ActiveSheet.Rows.Add(cnt, 1)

                Dim dblvalue As Double = 0
                Dim value As String = ""
                ' Columns are visited in ascending order. Columns 14 and 17 therefore read the
                ' values that columns 13, 15 and 16 set earlier in the same row.
                Dim 재고수량 As Decimal
                Dim 데모출입 As Decimal
                Dim 위탁출입 As Decimal

                For iCol As Integer = 0 To col_count - 1
                    value = ""
                    Select Case iCol

                        ' Quantity columns read their field by name, and a zero value leaves the
                        ' cell blank.
                        Case 6, 7, 9, 11, 12 '수량
                            dblvalue = CDbl(cls공통.checknull(rowData.Item(strFieldArray(iCol)), "D"))
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal_qty(dblvalue)
                            End If

                        Case 8, 10 '금액
                            dblvalue = CDbl(cls공통.checknull(rowData.Item(strFieldArray(iCol)), "D"))
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal(dblvalue)
                            End If

                        ' Stock is opening stock plus purchases, minus sales, minus AS
                        ' pre-release, plus adjustment. For example, 10 + 5 - 3 - 1 + 2 = 13.
                        Case 13 '재고수량
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("기초재고"), "D")) + CDbl(cls공통.checknull(rowData.Item("매입수량"), "D")) - CDbl(cls공통.checknull(rowData.Item("매출수량"), "D")) - CDbl(cls공통.checknull(rowData.Item("AS선출고"), "D")) + CDbl(cls공통.checknull(rowData.Item("재고조정"), "D"))
                            재고수량 = dblvalue
                            If 재고수량 <> 0 Then
                                value = cls작업환경.format_internal_qty(재고수량)
                            End If

                        ' Stock amount is stock quantity times purchase price, for example 13 ×
                        ' 1500 = 19500. A zero or missing price leaves the cell blank.
                        Case 14 '재고금액
                            If (CDbl(cls공통.checknull(rowData.Item("매입가격"), "D")) <> 0) Then
                                dblvalue = 재고수량 * CDbl(cls공통.checknull(rowData.Item("매입가격"), "D"))
                                If dblvalue <> 0 Then
                                    value = cls작업환경.format_internal(dblvalue)
                                End If
                            Else
                                dblvalue = 0
                                If dblvalue <> 0 Then
                                    value = cls작업환경.format_internal(dblvalue)
                                End If
                            End If

                        ' Demo and consignment columns are shaded so they stand apart from the
                        ' plain stock figures.
                        Case 15 '데모출입
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("데모출입"), "D"))
                            데모출입 = dblvalue
                            If 데모출입 <> 0 Then
                                value = cls작업환경.format_internal_qty(데모출입)
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(cnt, iCol).BackColor = Color.LemonChiffon

                        Case 16 '위탁출입
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("위탁출입"), "D"))
                            위탁출입 = dblvalue
                            If 위탁출입 <> 0 Then
                                value = cls작업환경.format_internal_qty(위탁출입)
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(cnt, iCol).BackColor = Color.LemonChiffon

                        ' Net available stock is stock minus demo and consignment quantities. For
                        ' example, 13 - 2 - 4 = 7, while 13 - 10 - 5 = -2 turns the whole row red.
                        Case 17
                            dblvalue = 재고수량 - 데모출입 - 위탁출입
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal_qty(dblvalue)
                            End If
                            spread기간별상품입출고집계표.ActiveSheet.Cells(cnt, iCol).BackColor = Color.LemonChiffon
                            If dblvalue < 0 Then
                                spread기간별상품입출고집계표.ActiveSheet.Rows(cnt).ForeColor = Color.Red
                            End If

                        ' The AS column nets intake against return: 입고 minus 반출.
                        Case 18 'AS입출
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("AS입출_입고"), "D")) - CDbl(cls공통.checknull(rowData.Item("AS입출_반출"), "D"))
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal_qty(dblvalue)
                            End If

                        Case 19 '데모입출
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("데모입출"), "D"))
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal_qty(dblvalue)
                            End If

                        Case 20 '수탁입출
                            dblvalue = CDbl(cls공통.checknull(rowData.Item("수탁입출"), "D"))
                            If dblvalue <> 0 Then
                                value = cls작업환경.format_internal_qty(dblvalue)
                            End If

                        ' Column 21 is always written blank.
                        Case 21
                            dblvalue = 0

                        ' Any other column is copied as a string from its mapped field. An empty
                        ' field name leaves the cell blank.
                        Case Else
                            dblvalue = 0
                            If strFieldArray(iCol) <> "" Then
                                value = cls공통.checknull(rowData.Item(strFieldArray(iCol)), "S")
                            End If
                    End Select
                    ' Every column gets its text set, including "" for zero values, so no cell
                    ' keeps older text.
                    spread기간별상품입출고집계표.ActiveSheet.Cells(cnt, iCol).Text = value
                Next

                cnt = cnt + 1
            Next

            ' The DataTable is emptied once its rows are copied into the grid.
            dt.Clear()
            If sb1 IsNot Nothing Then progress1.Visible = False

        Catch ex As Exception
            ' The full exception text is shown and the result becomes False. Rows already added
            ' stay in the grid.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            result = False
        Finally
            ' Runs on success, on a caught exception and on the early return, so the progress bar
            ' is always disposed when it was created.
            If sb1 IsNot Nothing Then progress1.Dispose()
        End Try

        ' Releases the command and reader after both the success path and the caught-exception
        ' path.
        DbManager.resetodbcCmd(sqlcmd, dr)
        If sb1 IsNot Nothing Then sb1.Refresh()
        Return result

    End Function

End Class
