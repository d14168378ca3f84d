' Loads a customer ledger into a FarPoint spread for the period and filters in 검색조건, and returns
' the closing totals through it. get이월잔액 supplies the balance before 시작일자. One ODBC query then
' joins the filtered ledger rows to their 전표, and also to item, product and category tables when a
' search word is set, and fills DataSet table "1". Each row becomes a detail row. Daily and
' monthly subtotal and carry-forward rows come before it when the date changes, and its item lines
' follow when items are requested. A 누계 row and sales and purchase summary lines close the sheet.
Imports System.Data.Odbc

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class cls거래처원장

#Region "Load - DB to Spread"
    ''' <summary>
    ''' Returns True on success and False when the carried balance cannot be read or any exception
    ''' is raised; n건수 receives the number of ledger rows read. For each spread column from 0 to
    ''' COL_COUNT - 1, strFieldsArray names the result field or computed value that goes into it, so
    ''' it must hold at least COL_COUNT entries. b폐기여부 switches between rows whose 폐기여부 is 'N' (the
    ''' default) and 'Y'.
    ''' </summary>
    Public Function loadSpread거래처원장(ByRef spread거래처원장 As FarPoint.Win.Spread.FpSpread,
                                         ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer,
                                         ByVal 검색조건 As cls거래처원장검색조건, ByRef n건수 As Integer,
                                         Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim bolReturn As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand = Nothing, odbcReader As Odbc.OdbcDataReader = Nothing
        Dim odbcCmd상품 As Odbc.OdbcCommand = Nothing, odbcReader상품 As Odbc.OdbcDataReader = Nothing
        Dim dr As DataRow, dr상품 As DataRow
        Dim adapter As New Odbc.OdbcDataAdapter
        Dim ds As New DataSet
        Dim strQuery As String, strWhere As String, str폐기여부 As String
        Dim strTable As String, str재고유무 As String
        Dim rowIndexLoad As Integer
        Dim rIndex As Integer

        ' In VB a Dim list with As New gives each name its own instance, so these are four
        ' separate accumulators. cls이월 keeps the balance before 시작일자. cls연초이월 starts from that
        ' balance and receives every row, so it acts as the running balance. cls일계 and cls월계
        ' collect one day and one month at a time.
        Dim cls이월, cls연초이월, cls월계, cls일계 As New cls누계금액
        ' nTemp and nTemp2 hold the day key and month key of the period currently being collected;
        ' comparing them with nDay and nYEAR detects a break.
        Dim nYEAR As Integer, nDay As Integer, nTemp As Integer, nTemp2 As Integer

        검색조건.init()

        strTable = "대"

        Try
            cls이월.init()
            ' When the carried balance cannot be read, the method returns False before the spread
            ' is cleared. The jump lands after the reset calls, and setodbcCmd has not run yet at
            ' this point.
            If get이월잔액(검색조건.거래처코드, 검색조건.시작일자, cls이월) = False Then
                bolReturn = False
                GoTo Proc_Exit
            End If
            ' calc잔액 runs before the copy, so cls연초이월 and 검색조건.누계 receive the carried amounts as
            ' they stand after that step.
            cls이월.calc잔액()
            cls연초이월.init()
            cls연초이월.copyFrom(cls이월)
            검색조건.누계.copyFrom(cls연초이월)

            str폐기여부 = "N"
            If b폐기여부 = True Then str폐기여부 = "Y"

            ' Setting RowCount to 0 empties the sheet. Every row written below is added at
            ' rowIndexLoad, which always points one past the last filled row.
            spread거래처원장.ActiveSheet.RowCount = 0
            DbManager.setodbcCmd(odbcCmd, odbcReader)
            DbManager.setodbcCmd(odbcCmd상품, odbcReader상품)
            ' ODBC binds ? markers by position, so parameters must be added in the order their
            ' markers appear in the final SQL text. The ledger filters sit inside the derived
            ' table, which comes before the outer search clause, so 거래처코드 and 전표종류 are added
            ' before the 검색어 values.
            odbcCmd.Parameters.Clear()
            '1)거래처원장-정보------------------------------------------------------------------------
            strWhere = ""
            ' An empty 거래처코드 adds no customer filter, so rows for every customer are read.
            If 검색조건.거래처코드 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 원장.거래처코드=?"
                odbcCmd.Parameters.AddWithValue("거래처코드", 검색조건.거래처코드)
            End If
            If strWhere <> "" Then strWhere += " and "
            ' Only ledger rows with 자료종류 '0' are read; the item query further down uses the same
            ' 자료종류 value for 매입매출장.
            strWhere += " 원장.자료종류='0'"
            '검색조건
            If 검색조건.시작일자.Year <> 1 Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 원장.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            End If
            ' Same test for the upper bound; a 거래일자 equal to 종료일자 is included.
            If 검색조건.종료일자.Year <> 1 Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 원장.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            End If
            ' An empty value or '0' means all 전표 types.
            If 검색조건.전표종류 <> "" And 검색조건.전표종류 <> "0" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " 원장.전표종류=?"
                odbcCmd.Parameters.AddWithValue("전표종류", 검색조건.전표종류)
            End If
            ' When card receipts are not to be shown, 입금 rows with a nonzero 카드외상매출대변 are
            ' excluded; 입금 rows with zero there still appear.
            If 검색조건.b카드매출입금표시 = False Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += " NOT (원장.전표종류='" & cls전표종류.입금 & "' AND 원장.카드외상매출대변 <> 0)"
            End If
            If strWhere <> "" Then strWhere += " and "
            ' 폐기여부 is compared against 'N' or 'Y', chosen from b폐기여부 above.
            strWhere += " 원장.폐기여부='" & str폐기여부 & "'"
            If strWhere <> "" Then
                strQuery = "SELECT * FROM " & TBLNAME_거래처원장 & " 원장 WHERE " & strWhere
            Else
                strQuery = "SELECT * FROM " & TBLNAME_거래처원장 & " 원장"
            End If
            '2)where문(전표, 입출/상품)------------------------------------------------------------------------
            strWhere = ""
            ' The search word is matched as a substring, wrapped in %, against the 전표 적요, the
            ' item's 상품코드 and each product column configured in m_cls상품마스터_필드정보, all joined by OR
            ' inside one parenthesis. Each ? needs its own parameter, so the same value is added
            ' once per marker.
            If 검색조건.검색어 <> "" Then
                If strWhere <> "" Then strWhere += " and "
                strWhere += "("
                strWhere += " 전표.적요 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                strWhere += " OR 입출.상품코드 LIKE ?"
                odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                ' Product column names come from configuration. A blank name means that column is
                ' skipped, both here and in the joins built below.
                With Common.g_작업환경.m_cls상품마스터_필드정보
                    If .상품분류코드 <> "" Then
                        strWhere += " OR 상품." & .상품분류코드 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    ' The 분류 alias exists only when 상품분류코드 is configured, which matches the join
                    ' added further down under the same condition.
                    If .상품분류코드 <> "" Then
                        strWhere += " OR 분류.상품분류명 LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품제조사 <> "" Then
                        strWhere += " OR 상품." & .상품제조사 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품모델명 <> "" Then
                        strWhere += " OR 상품." & .상품모델명 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품명 <> "" Then
                        strWhere += " OR 상품." & .상품명 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품규격 <> "" Then
                        strWhere += " OR 상품." & .상품규격 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                    If .상품검색키워드 <> "" Then
                        strWhere += " OR 상품." & .상품검색키워드 & " LIKE ?"
                        odbcCmd.Parameters.AddWithValue("검색어", "%" & 검색조건.검색어 & "%")
                    End If
                End With
                strWhere += ")"
            End If
            If strWhere <> "" Then
                ' With no search word, strWhere stays empty and the outer query has no WHERE.
                strWhere = " where " & strWhere
            End If
            '3) Load 메인 전표로 해야 한다. 전표는 원장 1 : 전표 n이다.
            strTable = strWhere
            strWhere = "select "
            ' With a search word, the joins to 매입매출장 can return one row per item line of a 전표.
            ' DISTINCT folds these back to one row per distinct set of selected ledger and 전표
            ' columns.
            If 검색조건.검색어 <> "" Then strWhere += " distinct"
            ' 전표.비고 is exposed under the alias 전표비고, which is the name the 적요 branch reads further
            ' down.
            strWhere += " 원장.*, 전표.공급가액, 전표.부가세, 전표.합계금액, 전표.적요, 전표.비고 as 전표비고"
            strWhere += ", 전표.이전거래일자, 전표.이전전표번호, 전표.이전전표종류"
            strWhere += ", 전표.운반비, 전표.외상금액, 전표.현금금액, 전표.은행금액, 전표.카드금액, 전표.어음금액"
            ' The filtered ledger query becomes a derived table named 원장, so the outer joins and
            ' the ORDER BY refer to 원장 columns.
            strWhere += " from (" & strQuery & ") 원장"
            strWhere += " left join " & cls전표.TBLNAME_전표 & " as 전표"
            ' LEFT JOIN keeps ledger rows that have no matching 전표. Their 전표 columns come back as
            ' DB null, which is why every read below goes through checknull.
            strWhere += "       on (원장.거래일자=전표.거래일자 AND 원장.전표번호=전표.전표번호)"
            If 검색조건.검색어 <> "" Then
                strWhere += " left join " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                strWhere += "       on (입출.자료종류='0' and 원장.거래일자=입출.거래일자 and 원장.전표번호=입출.전표번호)"
                strWhere += " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품"
                strWhere += "       on (입출.상품코드=상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드 & ")"
                If Common.g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
                    strWhere += " left join " & cls상품분류.TBLNAME_상품분류 & " as 분류"
                    strWhere += "    on (상품." & Common.g_작업환경.m_cls상품마스터_필드정보.상품분류코드 & "=분류.상품분류코드)"
                End If
            End If
            ' Rows are ordered by date and then 전표번호. The daily and monthly break checks in the
            ' loop rely on rows of the same day and month arriving together.
            strWhere += strTable & " order by 원장.자료종류, 원장.거래일자, 원장.전표번호"

            odbcCmd.CommandText = strWhere
            ds.Clear()
            adapter.SelectCommand = odbcCmd
            ' All ledger rows are loaded into DataSet table "1" before any spread row is written.
            adapter.Fill(ds, "1")

            cls일계.init()
            cls월계.init()

            ' n건수 counts ledger rows only; subtotal, carry-forward, item and summary rows are not
            ' counted.
            n건수 = 0

            rowIndexLoad = 0
            ' d거래금액 survives between rows, but every branch of the type Select below, Case Else
            ' included, sets it before it is read.
            Dim d거래금액 As Double = 0, d외상금액 As Double, d외상매출금 As Double, d외상매입금 As Double
            Dim n합계금액 As Double = 0, n운반비 As Double = 0
            Dim s전표종류 As String, s적요 As String
            Dim cls전표_rec As New cls누계금액
            Dim b해당전표종류 As Boolean = False

            ' With no rows, the loop and the closing subtotals are skipped, and the n건수 = 0 block
            ' below writes the opening carry-forward row instead.
            If ds.Tables("1").Rows.Count > 0 Then
                For rIndex = 0 To ds.Tables("1").Rows.Count - 1

                    dr = ds.Tables("1").Rows(rIndex)
                    n건수 += 1

                    ' Inserting at rowIndexLoad appends a blank row for this entry. If a break
                    ' block runs first, it fills that row and adds another for the entry.
                    spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                    ' 거래일자 is read as text and parsed. Text that does not parse as a date raises
                    ' an exception, which ends the load through the Catch block.
                    Dim datePublish = Date.Parse(cls공통.checknull(dr("거래일자"), "S"))
                    Dim s거래일자 As String = datePublish.ToShortDateString

                    ' nYEAR holds the year and month and nDay the year and day of the year. The break
                    ' checks compare only these numbers.
                    nYEAR = datePublish.Year * 100 + datePublish.Month
                    ' For 2015-03-05, nYEAR is 201503 and nDay is 2015 * 1000 + 64 = 2015064.
                    nDay = datePublish.Year * 1000 + datePublish.DayOfYear

                    ' nTempNo and s거래일자 identify this entry's 전표 and are used later to fetch its
                    ' item lines.
                    Dim nTempNo As Integer = cls공통.checknull(dr("전표번호"), "N")
                    s전표종류 = cls공통.checknull(dr("전표종류"), "S")

                    ' The first ledger row triggers the opening row, which shows the balances from
                    ' cls이월 in the 잔액 columns and sales balance less purchase balance in column
                    ' 21. nTemp and nTemp2 are then set to this row's day and month, so no break
                    ' fires before the first entry.
                    If rowIndexLoad = 0 Then

                        spread거래처원장.ActiveSheet.Rows(rowIndexLoad).ForeColor = Common.FCOLOR_이월
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "전일 이월잔액")

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls이월.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls이월.카드외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls이월.외상매입잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls이월.외상매출잔액 - cls이월.외상매입잔액)

                        ' Each kind of row written here gets its own value in column 25: 1 for
                        ' carry-forward rows, 3 for item rows, 4 for daily subtotals, 5 for
                        ' monthly subtotals, 6 for the running total and 7 for the summary lines.
                        ' Detail rows get 2 through their 행구분 field.
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "1")

                        rowIndexLoad += 1
                        ' After each filled row the index moves on and a new blank row is added,
                        ' so the next block or the entry itself always has a row to write into.
                        spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                        cls일계.init()
                        cls월계.init()
                        nTemp = nDay
                        nTemp2 = nYEAR
                    End If
                    ' Break rows are written before the current row is added to any accumulator,
                    ' so cls일계 still holds only the previous day. Columns 10 and 11 sum the debit
                    ' sides and the credit sides of both the sales and purchase accounts, and
                    ' column 21 is debit less credit.
                    If 검색조건.b일계표시 = True And nTemp <> nDay Then

                        spread거래처원장.ActiveSheet.Rows(rowIndexLoad).BackColor = Common.COLOR_일계

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "일계")
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 10).Text = cls작업환경.format_internal(cls일계.외상매출차변 + cls일계.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 11).Text = cls작업환경.format_internal(cls일계.외상매출대변 + cls일계.외상매입대변)

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls일계.외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls일계.외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls일계.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls일계.카드외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls일계.카드외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls일계.카드외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls일계.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls일계.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls일계.외상매입잔액)

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls일계.외상매출차변 + cls일계.외상매입차변 - (cls일계.외상매출대변 + cls일계.외상매입대변))

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "4")
                        rowIndexLoad += 1
                        spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                        ' When the day changed within the same month, a carry-forward row follows.
                        ' It shows cls연초이월, which at this point covers every row up to the end of
                        ' the previous day. When the month also changed, this row is left out here
                        ' because the monthly block writes its own 전월 carry-forward row when b월계표시
                        ' is set.
                        If nTemp2 = nYEAR Then
                            spread거래처원장.ActiveSheet.Rows(rowIndexLoad).ForeColor = Common.FCOLOR_이월

                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "전일 이월잔액")
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls연초이월.외상매출차변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls연초이월.외상매출대변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls연초이월.카드외상매출차변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls연초이월.카드외상매출대변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls연초이월.카드외상매출잔액)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls연초이월.외상매입차변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls연초이월.외상매입대변)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls연초이월.외상매입잔액)
                            spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액 - cls연초이월.외상매입잔액)

                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                            spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "1")

                            rowIndexLoad += 1
                            spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                        End If

                        ' Only the day key and cls일계 are reset; cls월계 keeps collecting until the
                        ' month changes.
                        nTemp = nDay
                        cls일계.init()
                    End If
                    ' The monthly subtotal uses the same column layout as the daily one. A 전월
                    ' carry-forward row with the running totals so far follows it, and then the
                    ' month key and cls월계 are reset.
                    If 검색조건.b월계표시 = True And nTemp2 <> nYEAR Then

                        spread거래처원장.ActiveSheet.Rows(rowIndexLoad).BackColor = Common.COLOR_월계

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "월계")
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 10).Text = cls작업환경.format_internal(cls월계.외상매출차변 + cls월계.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 11).Text = cls작업환경.format_internal(cls월계.외상매출대변 + cls월계.외상매입대변)

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls월계.외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls월계.외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls월계.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls월계.카드외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls월계.카드외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls월계.카드외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls월계.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls월계.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls월계.외상매입잔액)

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls월계.외상매출차변 + cls월계.외상매입차변 - (cls월계.외상매출대변 + cls월계.외상매입대변))

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "5")

                        rowIndexLoad += 1
                        spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)
                        spread거래처원장.ActiveSheet.Rows(rowIndexLoad).ForeColor = Common.FCOLOR_이월

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "전월 이월잔액")
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""

                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls연초이월.외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls연초이월.외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls연초이월.카드외상매출차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls연초이월.카드외상매출대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls연초이월.카드외상매출잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls연초이월.외상매입차변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls연초이월.외상매입대변)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls연초이월.외상매입잔액)
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액 - cls연초이월.외상매입잔액)

                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                        spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "1")

                        rowIndexLoad += 1
                        spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                        nTemp2 = nYEAR
                        cls월계.init()
                    End If

                    ' cls전표_rec is cleared for each entry and filled with this row's amounts only,
                    ' so it can be added once to each accumulator.
                    cls전표_rec.init()

                    '운반비 포함되어 있음.
                    n운반비 = cls공통.checknull(dr("운반비"), "D")

                    '전표총계
                    n합계금액 = cls공통.checknull(dr("합계금액"), "D")

                    '외상금액
                    d외상금액 = cls공통.checknull(dr("외상금액"), "D")

                    ' Each 전표 type sets the amount shown in 거래금액 and adds to the totals used by
                    ' the closing summary. For 매입 and 재고조정, the paid part is the total less the
                    ' credit part: 합계금액 110000 with 외상금액 30000 adds 110000 to 합계매입금액 and 80000 to
                    ' 합계출금액.
                    Select Case s전표종류
                        Case cls전표종류.매입, cls전표종류.재고조정
                            cls전표_rec.매입 = n합계금액
                            d거래금액 = cls전표_rec.매입
                            cls월계.합계매입금액 += cls전표_rec.매입
                            cls연초이월.합계매입금액 += cls전표_rec.매입

                            cls월계.합계출금액 += (n합계금액 - d외상금액)
                            cls연초이월.합계출금액 += (n합계금액 - d외상금액)
                        ' For sales and A/S shipments, the shown amount includes freight. With
                        ' 합계금액 100000, 운반비 5000 and 외상금액 20000, 거래금액 is 105000 and 합계입금액 grows by
                        ' 85000. AS출고 adds nothing to 합계매출금액, but its freight and paid part are
                        ' still counted.
                        Case cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.AS출고

                            cls전표_rec.매출 = n합계금액
                            d거래금액 = cls전표_rec.매출 + n운반비
                            Select Case s전표종류
                                Case cls전표종류.매출, cls전표종류.AS선출고
                                    cls월계.합계매출금액 += cls전표_rec.매출
                                    cls연초이월.합계매출금액 += cls전표_rec.매출
                                    If s전표종류 = cls전표종류.AS선출고 Then
                                        cls월계.합계AS선출고금액 += cls전표_rec.매출
                                        cls연초이월.합계AS선출고금액 += cls전표_rec.매출
                                    End If
                                Case cls전표종류.AS출고
                                    '합계금액은 없다.
                            End Select

                            cls월계.합계운반비 += n운반비
                            cls연초이월.합계운반비 += n운반비

                            cls월계.합계입금액 += (n합계금액 + n운반비 - d외상금액)
                            cls연초이월.합계입금액 += (n합계금액 + n운반비 - d외상금액)

                        ' For 입금 and 출금, the whole 합계금액 counts as money received or paid.
                        Case cls전표종류.입금
                            '입금액 = 외상금
                            d거래금액 = n합계금액
                            cls월계.합계입금액 += d거래금액
                            cls연초이월.합계입금액 += d거래금액

                        Case cls전표종류.출금
                            '지급액 = 외상금
                            d거래금액 = n합계금액
                            cls월계.합계출금액 += d거래금액
                            cls연초이월.합계출금액 += d거래금액

                        ' Other types show no 거래금액, but their 외상 debit and credit amounts below
                        ' are still collected.
                        Case Else
                            '적용대상아님.
                            d거래금액 = 0
                    End Select

                    ' These six amounts come straight from the ledger row and go, after calc잔액,
                    ' into the day, month and running accumulators. cls이월 is not updated, so it
                    ' keeps the opening balance.
                    cls전표_rec.외상매입차변 = cls공통.checknull(dr("외상매입차변"), "D")
                    cls전표_rec.외상매입대변 = cls공통.checknull(dr("외상매입대변"), "D")
                    cls전표_rec.외상매출차변 = cls공통.checknull(dr("외상매출차변"), "D")
                    cls전표_rec.외상매출대변 = cls공통.checknull(dr("외상매출대변"), "D")
                    cls전표_rec.카드외상매출차변 = cls공통.checknull(dr("카드외상매출차변"), "D")
                    cls전표_rec.카드외상매출대변 = cls공통.checknull(dr("카드외상매출대변"), "D")
                    cls전표_rec.calc잔액()
                    cls일계.add(cls전표_rec)
                    cls월계.add(cls전표_rec)
                    cls연초이월.add(cls전표_rec)

                    '전표, 매입매출장(상품)
                    For nIndexCol = 0 To COL_COUNT - 1

                        Select Case strFieldsArray(nIndexCol)
                            Case "거래일자"
                                ' An empty date is left blank; any other date is reformatted with
                                ' ToShortDateString.
                                str재고유무 = Trim(cls공통.checknull(dr(strFieldsArray(nIndexCol)), "S"))
                                If str재고유무 <> "" Then
                                    Dim Year As Date = Date.Parse(str재고유무)
                                    str재고유무 = Year.ToShortDateString()

                                End If
                            Case "전표종류"
                                ' The type is shown as its name followed by '=' and the code; 입금
                                ' is colored red and 출금 blue.
                                str재고유무 = cls전표.get전표종류명(s전표종류) & "=" & s전표종류
                                Select Case s전표종류
                                    Case cls전표종류.입금
                                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Red

                                    Case cls전표종류.출금
                                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Blue
                                End Select

                            Case "적요"
                                ' 적요 is chosen in steps. It starts as the short text from
                                ' getSimple적요. It is replaced by the 전표 적요 when b품목포함 is off, or
                                ' by 전표비고 when items are shown and the remark starts with 'A/S'.
                                ' With b비고포함, a non-empty remark is appended in parentheses, and
                                ' an empty result falls back to the 전표 적요.
                                str재고유무 = cls전표종류.getSimple적요(s전표종류, "")
                                If 검색조건.b품목포함 = False Then
                                    str재고유무 = cls공통.checknull(dr("적요"), "S")
                                End If

                                If 검색조건.b품목포함 = True And Mid(cls공통.checknull(dr("전표비고"), "S"), 1, 3) = "A/S" Then
                                    str재고유무 = cls공통.checknull(dr("전표비고"), "S")

                                End If


                                If 검색조건.b비고포함 = True And cls공통.checknull(dr("전표비고"), "S") <> "" Then
                                    str재고유무 += "(" & cls공통.checknull(dr("전표비고"), "S") & ")"
                                End If
                                If str재고유무 = "" Then
                                    str재고유무 = cls공통.checknull(dr("적요"), "S")
                                End If
                                ' A negative 거래금액 adds a prefix: '(환출)' for 매입 and '(환입)' for 매출,
                                ' so a 매입 of -50000 with 적요 X shows '(환출)X'. Types with no case
                                ' here get '()'.
                                If d거래금액 < 0 Then
                                    s적요 = "("
                                    Select Case s전표종류
                                        Case cls전표종류.매입
                                            s적요 += "환출"
                                        Case cls전표종류.매출
                                            s적요 += "환입"
                                        Case cls전표종류.데모위탁
                                            s적요 += "환입"
                                        Case cls전표종류.판매위탁
                                            s적요 += "환입"
                                        Case cls전표종류.데모수탁
                                            s적요 += "환출"
                                        Case cls전표종류.판매수탁
                                            s적요 += "환출"
                                    End Select
                                    s적요 += ")"
                                    str재고유무 = s적요 + str재고유무
                                End If

                            ' Quantity, price and amount are left blank on the ledger row; the
                            ' item rows below fill columns 5 to 7.
                            Case "수량", "단가", "합계금액"
                                str재고유무 = ""
                            Case "결제방법"     '거래처원장 : 전표는 복합가능하므로 현금, 은행, 카드, 어음, 외상이 혼합되어 있다.
                                ' A 전표 can be paid in several ways at once, so one letter is
                                ' appended per nonzero amount in a fixed order: credit, cash,
                                ' bank, card, bill. A 전표 with 외상금액 and 카드금액 shows '외카'.
                                str재고유무 = ""
                                If d외상금액 <> 0 Then
                                    str재고유무 += "외"
                                End If
                                If cls공통.checknull(dr("현금금액"), "D") <> 0 Then
                                    str재고유무 += "현"
                                End If
                                If cls공통.checknull(dr("은행금액"), "D") <> 0 Then
                                    str재고유무 += "은"
                                End If
                                If cls공통.checknull(dr("카드금액"), "D") <> 0 Then
                                    str재고유무 += "카"
                                End If
                                If cls공통.checknull(dr("어음금액"), "D") <> 0 Then
                                    str재고유무 += "어"
                                End If
                            Case "거래금액"
                                str재고유무 = ""
                                ' A zero 거래금액, which includes every type that fell into Case Else
                                ' above, leaves the cell blank.
                                If d거래금액 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(d거래금액)
                                End If
                                Select Case s전표종류
                                    Case cls전표종류.입금
                                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Red

                                    Case cls전표종류.출금
                                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Blue
                                End Select
                            Case "외상매출금"
                                ' This column sums the debit side of both the sales and purchase
                                ' credit accounts. A '0' from format_internal is blanked, positive
                                ' values are red and negative values blue.
                                d외상매출금 = cls전표_rec.외상매출차변 + cls전표_rec.외상매입차변
                                str재고유무 = cls작업환경.format_internal(d외상매출금)
                                If str재고유무 = "0" Then
                                    str재고유무 = ""
                                End If
                                If d외상매출금 > 0 Then
                                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Red
                                ElseIf d외상매출금 < 0 Then
                                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Blue
                                End If

                            Case "외상매입금"
                                ' This column is the credit side of both accounts, with the colors
                                ' reversed from the debit column.
                                d외상매입금 = cls전표_rec.외상매출대변 + cls전표_rec.외상매입대변
                                str재고유무 = cls작업환경.format_internal(d외상매입금)
                                If str재고유무 = "0" Then
                                    str재고유무 = ""
                                End If
                                If d외상매입금 > 0 Then
                                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Blue
                                ElseIf d외상매입금 < 0 Then
                                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).ForeColor = Color.Red
                                End If

                                ''''''''''''''''''''''''''''''''''''''' 2015-02-27
                            Case "외상매출금차변"
                                ' The single-side columns show this entry's own amount and stay
                                ' blank when it is zero.
                                str재고유무 = ""
                                If cls전표_rec.외상매출차변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.외상매출차변)
                                End If
                            Case "외상매출금대변"
                                str재고유무 = ""
                                If cls전표_rec.외상매출대변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.외상매출대변)
                                End If
                            Case "외상매출잔액"
                                ' Balance columns read cls연초이월 after this row was added, so each
                                ' detail row shows the running balance including itself.
                                str재고유무 = cls작업환경.format_internal(cls연초이월.외상매출잔액)
                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 카드
                            Case "카드외상매출금차변"
                                str재고유무 = ""
                                If cls전표_rec.카드외상매출차변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.카드외상매출차변)
                                End If
                            Case "카드외상매출금대변"
                                str재고유무 = ""
                                If cls전표_rec.카드외상매출대변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.카드외상매출대변)
                                End If
                            Case "카드외상매출잔액"
                                str재고유무 = cls작업환경.format_internal(cls연초이월.카드외상매출잔액)

                                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 매입
                            Case "외상매입금차변"
                                str재고유무 = ""
                                If cls전표_rec.외상매입차변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.외상매입차변)
                                End If
                            Case "외상매입금대변"
                                str재고유무 = ""
                                If cls전표_rec.외상매입대변 <> 0 Then
                                    str재고유무 = cls작업환경.format_internal(cls전표_rec.외상매입대변)
                                End If
                            Case "외상매입잔액"
                                str재고유무 = cls작업환경.format_internal(cls연초이월.외상매입잔액)
                            Case "외상잔액"
                                ' The net balance is the sales balance less the purchase balance:
                                ' 300000 and 120000 give 180000.
                                str재고유무 = cls작업환경.format_internal(cls연초이월.외상매출잔액 - cls연초이월.외상매입잔액)
                            Case "이전전표번호"
                                str재고유무 = cls공통.checknull(dr(strFieldsArray(nIndexCol)), "S")
                                ' A previous 전표번호 of '0' is shown blank.
                                If str재고유무 = "0" Then
                                    str재고유무 = ""
                                End If
                            Case "행구분"
                                ' Detail rows carry '2' in whichever column is named 행구분.
                                str재고유무 = "2"
                            Case Else
                                '전표
                                str재고유무 = cls공통.checknull(dr(strFieldsArray(nIndexCol)), "S")
                        End Select
                        spread거래처원장.ActiveSheet.Cells(rowIndexLoad, nIndexCol).Text = str재고유무

                    Next

                    ' rowIndexLoad moves past the entry without adding a row; the next entry, item
                    ' row or closing block adds its own.
                    rowIndexLoad += 1
                    b해당전표종류 = False
                    ' Only these types get their item lines listed under the entry.
                    Select Case s전표종류
                        Case cls전표종류.매입, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.재고조정, cls전표종류.AS입고, cls전표종류.AS출고,
                             cls전표종류.데모수탁, cls전표종류.데모위탁, cls전표종류.판매수탁, cls전표종류.판매위탁

                            b해당전표종류 = True
                    End Select

                    If 검색조건.b품목포함 = True And b해당전표종류 = True Then
                        Dim n공급가액_전체 As Double = 0, n부가세_전체 As Double = 0, n합계금액_전체 As Double = 0
                        Dim str상품코드 As String, str상품명 As String, str상품제조사 As String

                        n공급가액_전체 = cls공통.checknull(dr("공급가액"), "D")
                        n부가세_전체 = cls공통.checknull(dr("부가세"), "D")
                        n합계금액_전체 = cls공통.checknull(dr("합계금액"), "D")

                        ' When the product master is configured separately, its code, name and
                        ' manufacturer column names come from m_cls상품마스터_필드정보, and a blank name
                        ' becomes an empty-text column; otherwise fixed names are used.
                        If Common.g_작업환경.DB분리여부_상품마스터 = True Then
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                If .상품코드 <> "" Then
                                    str상품코드 = .상품코드
                                Else
                                    str상품코드 = ""
                                End If
                                If .상품명 <> "" Then
                                    str상품명 = ", 상품." & .상품명 & " as 상품명"
                                Else
                                    str상품명 = ", '' as 상품명"
                                End If
                                If .상품제조사 <> "" Then
                                    str상품제조사 = ", 상품." & .상품제조사 & " as 상품제조사"
                                Else
                                    str상품제조사 = ", '' as 상품제조사"
                                End If
                            End With
                        Else
                            str상품코드 = "상품코드"
                            str상품명 = ", 상품.상품명"
                            str상품제조사 = ", 상품.상품제조사"
                        End If

                        ' Item lines are looked up by the entry's date and 전표번호 with 자료종류 '0', in
                        ' ID order so they appear as entered.
                        strQuery = "select 입출.*" & str상품명 & str상품제조사 &
                                   " from " & cls매입매출장.TBLNAME_매입매출장 & " 입출" &
                                   " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품" &
                                   " on 입출.상품코드=상품." & str상품코드 &
                                   " where " &
                                   "     입출.자료종류='" & "0" & "'" &
                                   " and 입출.거래일자=" & DbManager.DATE_QT & s거래일자 & DbManager.DATE_QT &
                                   " and 입출.전표번호=" & CStr(nTempNo)
                        strQuery += " ORDER BY 입출.ID"

                        '2014-08-02 : 매입매출장 순서대로 나옴(전체출력)
                        odbcCmd.Parameters.Clear()
                        ' The main command object is reused for this query. Its search parameters
                        ' were cleared just before, since this SQL has no ? markers.
                        odbcCmd.CommandText = strQuery
                        adapter.SelectCommand = odbcCmd
                        ' DataAdapter.Fill adds rows to an existing table, so table "2" is emptied
                        ' first; otherwise the items of earlier entries would repeat under this
                        ' one.
                        If Not ds.Tables("2") Is Nothing Then
                            ds.Tables("2").Clear()
                        End If
                        adapter.Fill(ds, "2")

                        ' Each item line becomes its own dark cyan row, with the text in column 4,
                        ' quantity in 5, unit price in 6 and amount in 7.
                        For Each dr상품 In ds.Tables("2").Rows

                            With spread거래처원장.ActiveSheet
                                .AddRows(rowIndexLoad, 1)
                                .Rows(rowIndexLoad).ForeColor = Color.DarkCyan
                                '적요
                                s적요 = ""

                                If 검색조건.b제조사포함 Then
                                    s적요 += Trim(cls공통.checknull(dr상품("상품제조사"), "S"))
                                End If
                                ' The slash appears only when a non-blank manufacturer was added,
                                ' giving 'maker/name' or just 'name'.
                                If s적요 <> "" Then s적요 += "/"
                                s적요 += Trim(cls공통.checknull(dr상품("상품명"), "S"))

                                .Cells(rowIndexLoad, 4).Text = s적요
                                .Cells(rowIndexLoad, 5).Text = cls작업환경.format_internal_qty(cls공통.checknull(dr상품("수량"), "D"))
                                .Cells(rowIndexLoad, 6).Text = cls작업환경.format_internal_price(cls공통.checknull(dr상품("단가"), "D"))
                                .Cells(rowIndexLoad, 7).Text = cls작업환경.format_internal(cls공통.checknull(dr상품("합계금액"), "D"))

                                .SetValue(rowIndexLoad, 25, "3")

                                rowIndexLoad += 1
                            End With
                        Next

                    End If
                Next

                ' Breaks only fire when a new day or month begins, so the last day and the last
                ' month get their subtotal rows here, after the loop.
                If 검색조건.b일계표시 Then
                    spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                    spread거래처원장.ActiveSheet.Rows(rowIndexLoad).BackColor = Common.COLOR_일계

                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "일계")
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 10).Text = cls작업환경.format_internal(cls일계.외상매출차변 + cls일계.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 11).Text = cls작업환경.format_internal(cls일계.외상매출대변 + cls일계.외상매입대변)

                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls일계.외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls일계.외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls일계.외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls일계.카드외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls일계.카드외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls일계.카드외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls일계.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls일계.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls일계.외상매입잔액)

                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls일계.외상매출차변 + cls일계.외상매입차변 - (cls일계.외상매출대변 + cls일계.외상매입대변))

                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "4")

                    rowIndexLoad += 1
                End If

                If 검색조건.b월계표시 Then
                    spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)
                    spread거래처원장.ActiveSheet.Rows(rowIndexLoad).BackColor = Common.COLOR_월계

                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "월계")
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 9).Text = ""
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 10).Text = cls작업환경.format_internal(cls월계.외상매출차변 + cls월계.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 11).Text = cls작업환경.format_internal(cls월계.외상매출대변 + cls월계.외상매입대변)

                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls월계.외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls월계.외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls월계.외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls월계.카드외상매출차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls월계.카드외상매출대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls월계.카드외상매출잔액)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls월계.외상매입차변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls월계.외상매입대변)
                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls월계.외상매입잔액)

                    spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls월계.외상매출차변 + cls월계.외상매입차변 - (cls월계.외상매출대변 + cls월계.외상매입대변))

                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                    spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "5")

                    rowIndexLoad += 1
                End If
            End If

            '정보가 없는 경우. 그래도 이월은 나와야 한다.
            If n건수 = 0 Then
                ' The opening row is otherwise written only while the first ledger row is
                ' processed, so with no rows it is added here on its own.
                spread거래처원장.ActiveSheet.AddRows(rowIndexLoad, 1)

                spread거래처원장.ActiveSheet.Rows(rowIndexLoad).ForeColor = Common.FCOLOR_이월
                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 0, "")
                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 1, "0")
                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 3, "")
                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 4, "전일 이월잔액")
                spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls이월.외상매출잔액)
                spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls이월.카드외상매출잔액)
                spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls이월.외상매입잔액)
                spread거래처원장.ActiveSheet.Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls이월.외상매출잔액 - cls이월.외상매입잔액)

                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 24, "0")
                spread거래처원장.ActiveSheet.SetValue(rowIndexLoad, 25, "1")

                rowIndexLoad += 1
            End If
            ' The 누계 row shows cls연초이월, which is the opening balance plus every entry read, with
            ' the debit sum in red and the credit sum in blue.
            With spread거래처원장.ActiveSheet
                .AddRows(rowIndexLoad, 1)

                .Rows(rowIndexLoad).BackColor = Common.COLOR_누계
                .SetValue(rowIndexLoad, 0, "")
                .SetValue(rowIndexLoad, 1, "0")
                .SetValue(rowIndexLoad, 3, "")
                .SetValue(rowIndexLoad, 4, "누계")
                .Cells(rowIndexLoad, 9).Text = ""
                .Cells(rowIndexLoad, 10).Text = cls작업환경.format_internal(cls연초이월.외상매출차변 + cls연초이월.외상매입차변)
                .Cells(rowIndexLoad, 11).Text = cls작업환경.format_internal(cls연초이월.외상매출대변 + cls연초이월.외상매입대변)
                .Cells(rowIndexLoad, 10).ForeColor = Color.Red
                .Cells(rowIndexLoad, 11).ForeColor = Color.Blue

                .Cells(rowIndexLoad, 12).Text = cls작업환경.format_internal(cls연초이월.외상매출차변)
                .Cells(rowIndexLoad, 13).Text = cls작업환경.format_internal(cls연초이월.외상매출대변)
                .Cells(rowIndexLoad, 14).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액)
                .Cells(rowIndexLoad, 15).Text = cls작업환경.format_internal(cls연초이월.카드외상매출차변)
                .Cells(rowIndexLoad, 16).Text = cls작업환경.format_internal(cls연초이월.카드외상매출대변)
                .Cells(rowIndexLoad, 17).Text = cls작업환경.format_internal(cls연초이월.카드외상매출잔액)
                .Cells(rowIndexLoad, 18).Text = cls작업환경.format_internal(cls연초이월.외상매입차변)
                .Cells(rowIndexLoad, 19).Text = cls작업환경.format_internal(cls연초이월.외상매입대변)
                .Cells(rowIndexLoad, 20).Text = cls작업환경.format_internal(cls연초이월.외상매입잔액)
                .Cells(rowIndexLoad, 21).Text = cls작업환경.format_internal(cls연초이월.외상매출잔액 - cls연초이월.외상매입잔액)

                .SetValue(rowIndexLoad, 24, "0")
                .SetValue(rowIndexLoad, 25, "6")

                rowIndexLoad += 1
                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Black

                .Rows(rowIndexLoad).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, True, False, False)
                ' The summary rows below read the 합계 fields of cls연초이월 and put each value in
                ' column 9.
                .SetValue(rowIndexLoad, 4, "매출(상품) 합계금액")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계매출금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.DarkGray
                .SetValue(rowIndexLoad, 4, "(AS선출고 합계금액)")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계AS선출고금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Black
                .SetValue(rowIndexLoad, 4, "매출(용역) 합계금액")
                ' This method adds nothing to 합계용역매출금액, so the value shown is whatever cls연초이월
                ' holds from init and copyFrom.
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계용역매출금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Green
                .SetValue(rowIndexLoad, 4, "운반비(선불) 합계")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계운반비))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1
                ' The sales total is goods plus services plus freight: 1000000, 200000 and 50000
                ' give 1250000. With 900000 received, the credit subtotal below is 350000.
                d거래금액 = cls연초이월.합계매출금액 + cls연초이월.합계용역매출금액 + cls연초이월.합계운반비
                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Green
                .SetValue(rowIndexLoad, 4, "(매출 총계)")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(d거래금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Red
                .SetValue(rowIndexLoad, 4, "매출 결제금액")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계입금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1
                '2015-04-16
                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Red
                .SetValue(rowIndexLoad, 4, "(외상매출금 소계)")
                ' d거래금액 still holds the sales total computed above.
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(d거래금액 - cls연초이월.합계입금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)

                .Rows(rowIndexLoad).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, True, False, False)
                .Rows(rowIndexLoad).ForeColor = Color.Black
                .SetValue(rowIndexLoad, 4, "매입 합계금액")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계매입금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1

                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).ForeColor = Color.Blue
                .SetValue(rowIndexLoad, 4, "매입 결제금액")
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계출금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1
                '2015-04-16
                .AddRows(rowIndexLoad, 1)
                .Rows(rowIndexLoad).Border = New FarPoint.Win.LineBorder(Color.Blue, 1, False, False, False, True)
                .Rows(rowIndexLoad).ForeColor = Color.Blue
                .SetValue(rowIndexLoad, 4, "(외상매입금 소계)")
                ' Purchase credit subtotal: 800000 bought and 500000 paid leave 300000.
                .SetValue(rowIndexLoad, 9, cls작업환경.format_internal(cls연초이월.합계매입금액 - cls연초이월.합계출금액))
                .SetValue(rowIndexLoad, 25, "7")
                rowIndexLoad += 1
            End With

            검색조건.누계.copyFrom(cls연초이월)
            검색조건.누계.calc잔액()
            검색조건.자료개수 = n건수

        Catch ex As Exception

            ' On error, both commands are released, the spread cursor is reset and the error is
            ' shown. Execution then continues past End Try, where the reset calls run again before
            ' False is returned.
            DbManager.resetodbcCmd(odbcCmd, odbcReader)
            DbManager.resetodbcCmd(odbcCmd상품, odbcReader상품)
            bolReturn = False
            spread거래처원장.Cursor = System.Windows.Forms.Cursors.Default
            Common.disErrMsg(scrid, "", ex, 0)
        End Try

        ' Both commands are released on the normal path and again after the Catch block.
        DbManager.resetodbcCmd(odbcCmd, odbcReader)
        DbManager.resetodbcCmd(odbcCmd상품, odbcReader상품)
' This label is reached directly only by the jump taken when the carried balance cannot be read.
Proc_Exit:
        Return bolReturn
    End Function

#End Region

End Class
