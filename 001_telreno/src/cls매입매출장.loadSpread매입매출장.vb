' Fills a FarPoint grid with the lines of one slip from the 매입매출장 table, with product details
' joined in from the product master and, where mapped, the category table. Both functions build
' the same SQL from the global field map, read it with an ODBC reader and write one grid row per
' record. Column 12 is computed rather than read: for sale and AS pre-shipment slips it holds the
' margin, and it adds each line's cost into the ByRef total d매출원가2. The two functions differ only
' in which column indexes get quantity, price or amount formatting.
Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Partial Public Class cls매입매출장


    '매입매출장의 DB table name

    Public Shared Function loadSpread매입매출장(ByRef spread매입매출장 As FpSpread, _
                            ByRef strFieldArray() As String, _
                            ByVal col_count As Integer, _
                            ByVal 거래일자 As Date, _
                            ByVal 전표번호 As Integer, _
                            ByVal 전표종류 As String, _
                            ByRef d매출원가2 As Double, _
                            Optional ByVal b폐기여부 As Boolean = False) As Boolean

        ' The result stays True unless the Catch block runs; an empty result set still returns
        ' True with an empty grid.
        loadSpread매입매출장 = True
        Dim tmpCmd As OdbcCommand
        Dim tmpDataReader As OdbcDataReader
        Dim tmpRow As Integer
        Dim sql As String
        Dim str As String
        Dim i As Integer
        ' The flag is stored as the text 'Y' or 'N' because it is compared to the 폐기여부 column as a
        ' quoted literal.
        Dim str폐기여부 As String = "N"
        Dim sheet As SheetView
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If
        Dim s전표종류 As String
        Dim d이전단가 As Double
        Dim d매출원가 As Double
        Dim d합계금액 As Double
        Try
            ' The grid and the ByRef cost total are both reset first, so the caller sees only this
            ' slip's rows and this slip's cost.
            spread매입매출장.ActiveSheet.RowCount = 0
            d매출원가2 = 0
            ' The command and reader set up here are released by resetodbcCmd after the Try block,
            ' which runs whether or not an error occurred.
            Call DbManager.setodbcCmd(tmpCmd, tmpDataReader)
            Dim cls As cls상품마스터_필드정보
            ' The field map names the master's columns whether or not the master is kept apart.
                cls = g_작업환경.m_cls상품마스터_필드정보
                ' Each product column comes from the master under the name in the field map. An
                ' alias is added only when the mapped name differs from the standard one, so the
                ' reader can always look it up by the standard name. For example, a mapped name 모델
                ' gives "상품.모델 as 상품모델명". An unmapped (empty) entry selects an empty literal under
                ' the same alias.
                sql = "SELECT 입출.*"
                ' The category name is selected from the join only when a category code column is
                ' mapped, matching the conditional join below.
                If cls.상품분류코드 <> "" Then
                    sql = sql & ", 분류.상품분류명"
                Else
                    sql = sql & ", '' as 상품분류명"
                End If
                If cls.상품제조사 <> "" Then
                    sql = sql & ", 상품." & cls.상품제조사
                    If cls.상품제조사 <> "상품제조사" Then
                        sql = sql & " AS 상품제조사"
                    End If
                Else
                    sql = sql & ", '' as 상품제조사"
                End If
                If cls.상품모델명 <> "" Then
                    sql = sql & ", 상품." & cls.상품모델명
                    If cls.상품모델명 <> "상품모델명" Then
                        sql = sql & " as 상품모델명"
                    End If
                Else
                    sql = sql & ", '' as 상품모델명"
                End If
                If cls.상품명 <> "" Then
                    sql = sql & ", 상품." & cls.상품명
                    If cls.상품명 <> "상품명" Then
                        sql = sql & " as 상품명"
                    End If
                Else
                    sql = sql & ", '' as 상품명"
                End If

                If cls.상품규격 <> "" Then
                    sql = sql & ", 상품." & cls.상품규격
                    If cls.상품규격 <> "상품규격" Then
                        sql = sql & " as 상품규격"
                    End If
                Else
                    sql = sql & ", '' as 상품규격"
                End If

                If cls.상품단위 <> "" Then
                    sql = sql & ", 상품." & cls.상품단위
                    If cls.상품단위 <> "상품단위" Then
                        sql = sql & " as 상품단위"
                    End If
                Else
                    sql = sql & ", '' as 상품단위"
                End If
                ' The subquery first narrows the ledger to 자료종류 '0', the given date, slip number
                ' and 폐기여부, before joining the product tables.
                sql = sql & " FROM ("
                sql = sql & " SELECT 입출.* FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                sql = sql & " where "
                sql = sql & "     입출.자료종류='0'"
                ' The date is written with ToShortDateString between DATE_QT quotes, so the
                ' literal follows the current culture's short date format.
                sql = sql & " and 입출.거래일자=" & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT

                sql = sql & " and 입출.전표번호=" & 전표번호
                sql = sql & " and 입출.폐기여부='" & str폐기여부 & "'"
                sql = sql & ") 입출"

                ' A left join keeps ledger lines whose 상품코드 has no master row; their product
                ' columns then come back null and go through checknull.
                sql = sql & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on (입출.상품코드=상품." & cls.상품코드 & ")"
                If cls.상품분류코드 <> "" Then
                    sql = sql & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON (상품." & cls.상품분류코드 & "=분류.상품분류코드)"
                End If
                ' Only the local reference is cleared; the shared field map in g_작업환경 is left as
                ' it is.
                cls = Nothing


            ' Grid rows follow the ledger ID order.
            sql = sql & " ORDER BY 입출.ID"


            tmpCmd.CommandText = sql

            tmpDataReader = tmpCmd.ExecuteReader


            d합계금액 = 0
            d매출원가 = 0
            d이전단가 = 0

            If tmpDataReader.HasRows Then
                tmpRow = 0

                While tmpDataReader.Read
                    sheet = spread매입매출장.ActiveSheet
                    ' tmpRow always equals the rows added so far, so each record is appended at
                    ' the bottom.
                    sheet.AddRows(tmpRow, 1)
                    ' Every index from 0 to col_count - 1 is read through strFieldArray, so the
                    ' array needs at least col_count entries. Each entry names the reader column
                    ' for that grid column.
                    For i = 0 To col_count - 1
                        str = ""
                        Select Case i
                            ' Numeric columns pass through checknull with "D" before CDbl and are
                            ' then formatted as quantity, price or amount depending on the column.
                            Case 7
                                str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            Case 8, 15
                                str = cls작업환경.format_internal_price(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            Case 9, 10, 11 'mysql에서 가져오기때문에 escape_quotation으로 인한 문제가 발생
                                str = cls작업환경.format_internal(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            ' Column 12 is the margin and is calculated from 이전단가, 합계금액 and 수량.
                            ' strFieldArray(12) is not used.
                            Case 12
                                s전표종류 = 전표종류
                                ' 전표종류 is a parameter, so the whole grid either has margins or has
                                ' a blank column 12.
                                If s전표종류 = cls전표종류.매출 OrElse s전표종류 = cls전표종류.AS선출고 Then
                                    d이전단가 = CDbl(cls공통.checknull(tmpDataReader("이전단가"), "D"))
                                    d매출원가 = 0
                                    d합계금액 = CDbl(cls공통.checknull(tmpDataReader("합계금액"), "D"))
                                    ' The cost is chosen as follows. With the option set, it is
                                    ' qty × 이전단가, even when 이전단가 is 0. Otherwise a nonzero 이전단가
                                    ' gives qty × 이전단가, and a zero 이전단가 falls back to 합계금액 /
                                    ' 매입단가요율, rounded. Example: qty 3 at 이전단가 1,000 gives a cost
                                    ' of 3,000. With 이전단가 0, a rate of 1.25 and 합계금액 5,000, the
                                    ' cost is 4,000.
                                    If g_작업환경.b매출손익계산여부_매입단가0 = True Then
                                        d매출원가 = CDbl(cls공통.checknull(tmpDataReader("수량"), "D")) * d이전단가
                                    Else
                                        If d이전단가 <> 0 Then
                                            d매출원가 = CDbl(cls공통.checknull(tmpDataReader("수량"), "D")) * d이전단가
                                        Else
                                            If g_작업환경.d매입단가요율 <> 0 Then
                                                d매출원가 = cls작업환경.round_internal(d합계금액 / g_작업환경.d매입단가요율)
                                            Else
                                                '0으로 나눌수 없기때문 일단 0원으로. 2.00원오류 나옴
                                            End If
                                        End If
                                    End If
                                    ' The margin is 합계금액 minus cost; for example, 5,000 − 3,000 =
                                    ' 2,000. It is shown red when positive, blue when negative and
                                    ' black when zero.
                                    d합계금액 = d합계금액 - d매출원가
                                    str = cls작업환경.format_internal(d합계금액)

                                    If d합계금액 > 0 Then
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Red
                                    ElseIf d합계금액 < 0 Then
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Blue
                                    Else
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Black
                                    End If

                                    ' The cost, not the margin, is added into the caller's total.
                                    ' Rows of other slip types add nothing.
                                    d매출원가2 = d매출원가2 + d매출원가
                                Else
                                    str = ""
                                End If
                            ' Text columns with an empty field name stay blank instead of reading
                            ' the reader.
                            Case Else
                                If strFieldArray(i) <> "" Then
                                    str = cls공통.checknull(tmpDataReader(strFieldArray(i)), "S")
                                End If
                        End Select
                        '전표집계행과 코드-명 조합행 등을 처리하기위해서는 object.cells로 하면 rectangl열번호로 취급되지않고 일대일로 해야함
                        sheet.Cells(tmpRow, i).Text = str

                    Next
                    sheet = Nothing
                    '1건처리결과를 하나의 행에 SET
                    tmpRow = tmpRow + 1
                End While
            End If
            ' Close and Dispose are skipped if an exception is thrown earlier; in that case
            ' resetodbcCmd below is the only cleanup.
            tmpDataReader.Close()

            tmpCmd.Dispose()
        Catch ex As Exception
            ' The full exception text is shown in a critical message box and not rethrown. Rows
            ' added before the failure stay in the grid.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread매입매출장 = False
        End Try

        Call DbManager.resetodbcCmd(tmpCmd, tmpDataReader)

    End Function


    ''' <summary>
    ''' Same query, margin logic and error handling as loadSpread매입매출장. Here columns 8 and 10 are
    ''' quantities, 9 and 11 are prices and 13–15 are amounts, while column 12 is still the computed
    ''' margin.
    ''' </summary>
    Public Shared Function loadSpread매입매출장2120(ByRef spread매입매출장 As FpSpread, _
                        ByRef strFieldArray() As String, _
                        ByVal col_count As Integer, _
                        ByVal 거래일자 As Date, _
                        ByVal 전표번호 As Integer, _
                        ByVal 전표종류 As String, _
                        ByRef d매출원가2 As Double, _
                        Optional ByVal b폐기여부 As Boolean = False) As Boolean

        ' True unless the Catch block runs; no rows still counts as success.
        loadSpread매입매출장2120 = True
        Dim tmpCmd As OdbcCommand
        Dim tmpDataReader As OdbcDataReader
        Dim tmpRow As Integer
        Dim sql As String
        Dim str As String
        Dim i As Integer
        Dim str폐기여부 As String = "N"
        Dim sheet As SheetView
        If b폐기여부 Then
            str폐기여부 = "Y"
        End If
        Dim s전표종류 As String
        Dim d이전단가 As Double
        Dim d매출원가 As Double
        Dim d합계금액 As Double
        Try
            ' Clearing the grid and the ByRef cost total keeps earlier loads out of this result.
            spread매입매출장.ActiveSheet.RowCount = 0
            d매출원가2 = 0
            Call DbManager.setodbcCmd(tmpCmd, tmpDataReader)
            Dim cls As cls상품마스터_필드정보
            ' The field map names the master's columns whether or not the master is kept apart.
                cls = g_작업환경.m_cls상품마스터_필드정보
                ' The SELECT list uses the standard aliases so the reader lookups by standard name
                ' work whatever names the master's columns have.
                sql = "SELECT 입출.*"
                If cls.상품분류코드 <> "" Then
                    sql = sql & ", 분류.상품분류명"
                Else
                    sql = sql & ", '' as 상품분류명"
                End If
                If cls.상품제조사 <> "" Then
                    sql = sql & ", 상품." & cls.상품제조사
                    If cls.상품제조사 <> "상품제조사" Then
                        sql = sql & " AS 상품제조사"
                    End If
                Else
                    sql = sql & ", '' as 상품제조사"
                End If
                If cls.상품모델명 <> "" Then
                    sql = sql & ", 상품." & cls.상품모델명
                    If cls.상품모델명 <> "상품모델명" Then
                        sql = sql & " as 상품모델명"
                    End If
                Else
                    sql = sql & ", '' as 상품모델명"
                End If
                If cls.상품명 <> "" Then
                    sql = sql & ", 상품." & cls.상품명
                    If cls.상품명 <> "상품명" Then
                        sql = sql & " as 상품명"
                    End If
                Else
                    sql = sql & ", '' as 상품명"
                End If

                If cls.상품규격 <> "" Then
                    sql = sql & ", 상품." & cls.상품규격
                    If cls.상품규격 <> "상품규격" Then
                        sql = sql & " as 상품규격"
                    End If
                Else
                    sql = sql & ", '' as 상품규격"
                End If

                If cls.상품단위 <> "" Then
                    sql = sql & ", 상품." & cls.상품단위
                    If cls.상품단위 <> "상품단위" Then
                        sql = sql & " as 상품단위"
                    End If
                Else
                    sql = sql & ", '' as 상품단위"
                End If
                sql = sql & " FROM ("
                sql = sql & " SELECT 입출.* FROM " & cls매입매출장.TBLNAME_매입매출장 & " as 입출"
                sql = sql & " where "
                sql = sql & "     입출.자료종류='0'"
                ' The date literal depends on the current culture's short date format.
                sql = sql & " and 입출.거래일자=" & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT

                sql = sql & " and 입출.전표번호=" & 전표번호
                sql = sql & " and 입출.폐기여부='" & str폐기여부 & "'"
                sql = sql & ") 입출"

                ' The left join keeps ledger lines with no master row; their product columns are
                ' then null.
                sql = sql & " left join " & cls상품마스터.TBLNAME_상품마스터 & " as 상품 on (입출.상품코드=상품." & cls.상품코드 & ")"
                If cls.상품분류코드 <> "" Then
                    sql = sql & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON (상품." & cls.상품분류코드 & "=분류.상품분류코드)"
                End If
                cls = Nothing


            sql = sql & " ORDER BY 입출.ID"


            tmpCmd.CommandText = sql

            tmpDataReader = tmpCmd.ExecuteReader


            d합계금액 = 0
            d매출원가 = 0
            d이전단가 = 0

            If tmpDataReader.HasRows Then
                tmpRow = 0

                ' One grid row is appended per record, at index tmpRow.
                While tmpDataReader.Read
                    sheet = spread매입매출장.ActiveSheet
                    sheet.AddRows(tmpRow, 1)
                    For i = 0 To col_count - 1
                        str = ""
                        Select Case i
                            ' In this layout two quantity columns and two price columns sit side
                            ' by side.
                            Case 8, 10
                                str = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            Case 9, 11
                                str = cls작업환경.format_internal_price(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            ' The margin calculation is the same as in loadSpread매입매출장, including
                            ' the fallback to 매입단가요율 and a cost of 0 when that rate is 0.
                            Case 12
                                s전표종류 = 전표종류
                                If s전표종류 = cls전표종류.매출 OrElse s전표종류 = cls전표종류.AS선출고 Then
                                    d이전단가 = CDbl(cls공통.checknull(tmpDataReader("이전단가"), "D"))
                                    d매출원가 = 0
                                    d합계금액 = CDbl(cls공통.checknull(tmpDataReader("합계금액"), "D"))
                                    ' With this option on, a zero 이전단가 gives a cost of 0, so the
                                    ' whole 합계금액 shows as margin.
                                    If g_작업환경.b매출손익계산여부_매입단가0 = True Then
                                        d매출원가 = CDbl(cls공통.checknull(tmpDataReader("수량"), "D")) * d이전단가
                                    Else
                                        If d이전단가 <> 0 Then
                                            d매출원가 = CDbl(cls공통.checknull(tmpDataReader("수량"), "D")) * d이전단가
                                        Else
                                            If g_작업환경.d매입단가요율 <> 0 Then
                                                d매출원가 = cls작업환경.round_internal(d합계금액 / g_작업환경.d매입단가요율)
                                            Else
                                                '0으로 나눌수 없기때문 일단 0원으로. 2.00원오류 나옴
                                            End If
                                        End If
                                    End If
                                    d합계금액 = d합계금액 - d매출원가
                                    str = cls작업환경.format_internal(d합계금액)

                                    If d합계금액 > 0 Then
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Red
                                    ElseIf d합계금액 < 0 Then
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Blue
                                    Else
                                        sheet.Cells(tmpRow, i).ForeColor = Color.Black
                                    End If

                                    d매출원가2 = d매출원가2 + d매출원가
                                Else
                                    str = ""
                                End If
                            ' The amount columns come after the margin here rather than before it.
                            Case 13, 14, 15 'mysql에서 가져오기때문에 escape_quotation으로 인한 문제가 발생
                                str = cls작업환경.format_internal(CDbl(cls공통.checknull(tmpDataReader(strFieldArray(i)), "D")))
                            Case Else
                                If strFieldArray(i) <> "" Then
                                    str = cls공통.checknull(tmpDataReader(strFieldArray(i)), "S")
                                End If
                        End Select
                        '전표집계행과 코드-명 조합행 등을 처리하기위해서는 object.cells로 하면 rectangl열번호로 취급되지않고 일대일로 해야함
                        sheet.Cells(tmpRow, i).Text = str

                    Next
                    sheet = Nothing
                    '1건처리결과를 하나의 행에 SET
                    tmpRow = tmpRow + 1
                End While
            End If
            ' Cleanup inside the Try runs only on success; resetodbcCmd below runs in both cases.
            tmpDataReader.Close()

            tmpCmd.Dispose()
        Catch ex As Exception
            ' The message box reports the error and the function returns False without rethrowing.
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            loadSpread매입매출장2120 = False
        End Try

        Call DbManager.resetodbcCmd(tmpCmd, tmpDataReader)

    End Function
End Class
