' Fills a FarPoint spread with the A/S-related slips (AS입고, AS출고, AS선출고 and 매출) from the 매입매출장
' table, one sheet row per result row. loadSpread상품별AS내역 first builds a WHERE clause from
' cls매입매출장검색조건, adding ODBC positional parameters in the same order as their ? placeholders. It
' then joins each slip row to the 거래처 master and four times to the AS관리대장 table to get status,
' method and per-kind quantities. The reader is walked once, and each record is written cell by
' cell, with the column index deciding how each cell's text is derived. The shared odbcCmd/odbcRd
' pair is set up first and reset on both the success path and the failure path.
Option Strict Off
Option Explicit On

Partial Public Class cls매입매출장

    ''' <summary>
    ''' strFieldsArray must hold a field name for index 0 and for every index up to COL_COUNT - 1
    ''' that falls to Case Else below. Columns 2, 4 and 5 to 11 ignore strFieldsArray and read fixed
    ''' result columns. b폐기여부 selects 폐기여부 'Y' rows instead of 'N' rows. The method returns True
    ''' whenever it returns at all, because any failure is rethrown as a new Exception.
    ''' </summary>
    Public Function loadSpread상품별AS내역( _
            ByRef spread상품별입출고현황 As FarPoint.Win.Spread.FpSpread _
            , ByVal strFieldsArray() As String _
            , ByVal COL_COUNT As Integer _
            , ByVal 검색조건 As cls매입매출장검색조건 _
            , Optional ByVal b폐기여부 As Boolean = False _
            ) As Boolean

        Dim bReturn As Boolean = True

        Dim qty As Double

        Dim SQL, strSQL_where, strSQL_order As String

        Dim cls이월수량 As cls누계수량
        Dim cls총수량 As New cls누계수량
        Dim cls입고누계수량 As cls누계수량
        Dim cls출고누계수량 As New cls누계수량

        cls입고누계수량 = New cls누계수량
        cls이월수량 = New cls누계수량

        Dim compare산식 As String = "차"

        Try
            ' Clearing the rows makes every call a full reload, and rows are then appended at
            ' record_index starting from 0.
            spread상품별입출고현황.ActiveSheet.RowCount = 0

            If qty = 0 Then
                qty = 1.0E+99
            End If

            ' The query filters on a single 폐기여부 value, so discarded rows and live rows are never
            ' listed together.
            Dim s폐기여부 As String = "N"
            If b폐기여부 Then
                s폐기여부 = "Y"
            End If

            ' Parameters are cleared before any AddWithValue because ODBC binds ? placeholders by
            ' position, not by name. Leftover parameters from an earlier call would shift every
            ' binding.
            Call DbManager.setodbcCmd(Me.odbcCmd, Me.odbcRd)
            Me.odbcCmd.Parameters.Clear()

            'where================================================================
            strSQL_where = ""
            If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
            ' 자료종류 '0' is always the first condition, so every later clause can be joined with '
            ' and '.
            strSQL_where = strSQL_where & " 입출.자료종류='0'"

            ' A Year of 1 means the DateTime was left at its default, so that bound is treated as
            ' absent. The date is written into the SQL text between DbManager.DATE_QT quotes
            ' rather than bound, so it adds no ? and does not affect parameter order.
            If 검색조건.시작일자.Year <> 1 Then
                If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
                strSQL_where = strSQL_where & " 입출.거래일자 >=" & DbManager.DATE_QT & 검색조건.시작일자.ToShortDateString & DbManager.DATE_QT
            End If

            If 검색조건.종료일자.Year <> 1 Then
                If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
                strSQL_where = strSQL_where & " 입출.거래일자 <=" & DbManager.DATE_QT & 검색조건.종료일자.ToShortDateString & DbManager.DATE_QT
            End If

            If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
            ' Only these four slip kinds are read, and the CASE columns in the select then split
            ' their quantities into separate columns.
            strSQL_where = strSQL_where & " (" _
                & "입출.전표종류='" + cls전표종류.AS입고 + "'" _
                & " or 입출.전표종류='" + cls전표종류.AS출고 + "'" _
                & " or 입출.전표종류='" + cls전표종류.AS선출고 + "'" _
                & " or 입출.전표종류='" + cls전표종류.매출 + "'" _
                & ")"

            If 검색조건.거래처코드 <> "" Then
                ' Each ? appended must be matched by an AddWithValue in the same order. The
                ' sequence is 거래처코드, 거래처명, 대표자명, 상품코드, skipping any whose condition is blank.
                strSQL_where = strSQL_where & " and 입출.거래처코드=?"
                Me.odbcCmd.Parameters.AddWithValue("거래처코드", 검색조건.거래처코드)
            End If

            If 검색조건.검색어 <> "" Then
                If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
                strSQL_where = strSQL_where & " ("

                ' Column names come from the configured 거래처 master field info, and a blank name
                ' drops that column from the search. With both names set and 검색어 'abc', this gives
                ' two like ? conditions joined by or, each bound to '%abc%'.
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    If .거래처명 <> "" Then
                        strSQL_where = strSQL_where & " 거래처." & .거래처명 & " like ?"
                        Me.odbcCmd.Parameters.AddWithValue("거래처명", "%" & 검색조건.검색어 & "%")
                    End If
                    If .대표자명 <> "" Then
                        If .거래처명 <> "" Then strSQL_where = strSQL_where & " or"
                        strSQL_where = strSQL_where & " 거래처." & .대표자명 & " like ?"
                        Me.odbcCmd.Parameters.AddWithValue("대표자명", "%" & 검색조건.검색어 & "%")
                    End If
                End With
                strSQL_where = strSQL_where & ")"
            End If

            ' strOR_상품 holds the product condition here and is reused below for the 거래처명 select
            ' fragment.
            Dim strOR_상품 As String = ""

            If 검색조건.상품코드 <> "" Then
                strOR_상품 = strOR_상품 & " 입출.상품코드=?"
                Me.odbcCmd.Parameters.AddWithValue("상품코드", 검색조건.상품코드)
            End If

            If strOR_상품 <> "" Then
                If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
                strSQL_where = strSQL_where & "(" & strOR_상품 & ")"
            End If

            If strSQL_where <> "" Then strSQL_where = strSQL_where & " and "
            strSQL_where = strSQL_where & " 입출.폐기여부='" & s폐기여부 & "'"

            strSQL_where = " where " & strSQL_where

            '거래처마스터* :
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' strSQL_order carries the join to the 거래처 master, not an ordering. The join is
                ' added when the 거래처명 column is configured. It is also added when only 대표자명 is
                ' configured and 검색어 is set, because the WHERE clause then refers to 거래처.대표자명.
                ' Otherwise 거래처명 is selected as an empty literal.
                If .거래처명 <> "" Then
                    strOR_상품 = "" _
                        & ",거래처." & .거래처명 & " as 거래처명"

                    strSQL_order = "" _
                        & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" _
                        & " on 입출.거래처코드=거래처." & .거래처코드
                Else
                    strOR_상품 = "" _
                        & ",'' as 거래처명"

                    strSQL_order = ""
                    If .대표자명 <> "" AndAlso 검색조건.검색어 <> "" Then
                        strSQL_order = "" _
                            & " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" _
                            & " on 입출.거래처코드=거래처." & .거래처코드
                    End If
                End If
            End With

            ' Each quantity column is non-zero only for its own slip kind. 매출 also needs a
            ' matching 매출 row with 처리방법 '4' or '5'. 선출고 needs 처리방법 '3' on the 선출고 join, 선출고환입
            ' on the 환입 join (the return slip's own row).
            SQL = "select" _
                & " 입출.거래일자, 입출.전표번호, 입출.전표종류, 입출.거래처코드" _
                & strOR_상품 _
                & " , 접수.처리상태 as 접수_처리상태, 접수.처리방법 as 접수_처리방법" _
                & " , 매출.처리상태 as 매출_처리상태, 매출.처리방법 as 매출_처리방법" _
                & " , (case when 입출.전표종류='" + cls전표종류.AS입고 + "' then 입출.수량 else 0 end) as 입고" _
                & " , (case when 입출.전표종류='" + cls전표종류.AS출고 + "' then 입출.수량 else 0 end) as 출고" _
                & " , (case when 입출.전표종류='" + cls전표종류.매출 + "'" _
                & " and 매출.매출전표번호 is not null" _
                & "       and (매출.처리방법='" + "4" + "'" _
                & " or 매출.처리방법='" + "5" + "')" _
                & " then 입출.수량 else 0 end)" _
                & " as 매출" _
                & " , (case when 입출.전표종류='" + cls전표종류.AS선출고 + "'" _
                & " and 선출고.선출고전표번호 is not null" _
                & "       and (선출고.처리방법='" + "3" + "')" _
                & " then 입출.수량 else 0 end)" _
                & " as 선출고" _
                & " , (case when 입출.전표종류='" + cls전표종류.AS선출고 + "'" _
                & " and 환입.환입전표번호 is not null" _
                & "       and (환입.처리방법='" + "3" + "')" _
                & " then 입출.수량 else 0 end)" _
                & " as 선출고환입" _
                & " , 입출.비고, 접수.접수번호, 입출.ID" _
                & " from " & TBLNAME_매입매출장 & " as 입출" _
                & strSQL_order _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 접수 " _
                & "   on 입출.거래일자=접수.접수일자 and 입출.전표번호=접수.접수전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 매출 " _
                & "   on 입출.거래일자=매출.출고일자 and 입출.전표번호=매출.매출전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 선출고 " _
                & "   on 입출.거래일자=선출고.선출고일자 and 입출.전표번호=선출고.선출고전표번호" _
                & " left join " & clsAS관리대장.TBLNAME_AS관리대장 & " 환입 " _
                & "   on 입출.거래일자=환입.환입일자 and 입출.전표번호=환입.환입전표번호" _
                & strSQL_where _
                & " order by 입출.거래일자, 입출.전표번호"

            ' Each AS관리대장 join matches on its own date and slip-number columns. Rows come back
            ' ordered by date and then slip number, which the month tracking below relies on.
            odbcCmd.CommandText = SQL
            odbcRd = odbcCmd.ExecuteReader
            ' With no rows the sheet stays empty and 검색조건.n자료개수 keeps its previous value, because
            ' it is reset only inside this branch.
            If Me.odbcRd.HasRows Then

                Dim record_index As Integer = 0
                Dim nQty As Double = 0
                Dim month As Integer
                Dim month_cur As Integer

                Dim s값 As String
                Dim dtValue As DateTime

                Dim sDocType, sValue As String

                With 검색조건
                    .n자료개수 = 0
                    Do While Me.odbcRd.Read

                        With Me.odbcRd
                            sDocType = Trim(cls공통.checknull(.GetValue(.GetOrdinal("전표종류")), "S"))

                            검색조건.n자료개수 = 검색조건.n자료개수 + 1
                            ' AddRows at record_index appends, since record_index equals the
                            ' number of rows already added.
                            spread상품별입출고현황.ActiveSheet.AddRows(record_index, 1)

                            ' The first record sets the month baseline that later records are
                            ' compared against.
                            If record_index = 0 Then
                                cls입고누계수량.Reset()
                                dtValue = Date.Parse(cls공통.checknull(.GetValue(.GetOrdinal("거래일자")), "S"))
                                month = dtValue.Month
                            End If

                            cls총수량.Reset()
                            cls총수량.재고수량 = cls총수량.매입 - cls총수량.매출 - cls총수량.AS선출고 + cls총수량.재고조정
                            cls총수량.실재고 = cls총수량.재고수량 - cls총수량.데모출입 - cls총수량.위탁출입

                            dtValue = Date.Parse(cls공통.checknull(.GetValue(.GetOrdinal("거래일자")), "S"))
                            month_cur = dtValue.Month

                            '월별 소계
                            If month <> month_cur Then
                                ' Because rows are sorted by 거래일자, a change of month is detected
                                ' at the first row of each new month, and cls입고누계수량 is reset
                                ' there.
                                month = month_cur
                                cls입고누계수량.Reset()
                            End If

                            ' Each cell's content is chosen by column index, not by field name.
                            ' For example, column 3 falls to Case Else and shows the raw value of
                            ' the field named in strFieldsArray(3).
                            For this As Integer = 0 To COL_COUNT - 1
                                s값 = ""
                                Select Case this
                                    Case 0  '거래일자
                                        ' The stored date text is parsed and re-rendered as the
                                        ' current culture's short date. An empty value leaves the
                                        ' cell blank.
                                        s값 = Trim(cls공통.checknull(.GetValue(.GetOrdinal(strFieldsArray(this))), "S"))
                                        If s값 <> "" Then
                                            dtValue = Date.Parse(s값)
                                            s값 = dtValue.ToShortDateString
                                        End If
                                    Case 4  '"거래처명"
                                        ' Rows carrying the stock-adjustment customer code show
                                        ' the fixed Common.거래처명_재고조정 instead of the joined master
                                        ' name.
                                        If cls공통.checknull(odbcRd.Item("거래처코드"), "S") = Common.거래처코드_재고조정 Then
                                            s값 = Common.거래처명_재고조정
                                        Else
                                            s값 = cls공통.checknull(odbcRd.Item("거래처명"), "S")
                                        End If
                                    Case 2  '"전표종류"
                                        s값 = Trim(cls공통.checknull(.Item("전표종류"), "S"))
                                        ' The cell is shown as name=code, pairing the readable
                                        ' slip kind with its raw code.
                                        s값 = cls전표.get전표종류명(s값) & "=" & s값
                                    Case 5  '"처리상태"
                                        ' Status comes from the 접수 join for AS입고 and AS출고 and from
                                        ' the 매출 join for 매출. An AS선출고 row matches neither branch,
                                        ' so its status cell stays blank.
                                        sValue = Trim(cls공통.checknull(.Item("전표종류"), "S"))
                                        If sValue = cls전표종류.AS입고 OrElse sValue = cls전표종류.AS출고 Then
                                            s값 = Trim(cls공통.checknull(.Item("접수_처리상태"), "S"))
                                        ElseIf sValue = cls전표종류.매출 Then
                                            s값 = Trim(cls공통.checknull(.Item("매출_처리상태"), "S"))
                                        End If
                                        If s값 <> "" Then
                                            s값 = clsAS처리상태.get명칭(s값) & "=" & s값
                                        End If
                                    Case 6  '"처리방법"
                                        ' This uses the same slip-kind routing as the status
                                        ' column, so an AS선출고 row also leaves this cell blank.
                                        sValue = Trim(cls공통.checknull(.Item("전표종류"), "S"))
                                        If sValue = cls전표종류.AS입고 OrElse sValue = cls전표종류.AS출고 Then
                                            s값 = Trim(cls공통.checknull(.Item("접수_처리방법"), "S"))
                                        ElseIf sValue = cls전표종류.매출 Then
                                            s값 = Trim(cls공통.checknull(.Item("매출_처리방법"), "S"))
                                        End If
                                        If s값 <> "" Then
                                            s값 = clsAS처리방법.get명칭(s값) & "=" & s값
                                        End If
                                    Case 7  '"입고"
                                        ' Zero quantities leave the cell blank, so a row normally
                                        ' shows a value only in its own kind's column. A 매출 row
                                        ' whose 처리방법 is neither 4 nor 5 gets 0 from the query and
                                        ' shows nothing here.
                                        nQty = CDbl(cls공통.checknull(.Item("입고"), "D"))
                                        If nQty <> 0 Then
                                            s값 = cls작업환경.format_internal_qty(nQty)
                                        End If
                                    Case 8  '"출고"
                                        nQty = CDbl(cls공통.checknull(.Item("출고"), "D"))
                                        If nQty <> 0 Then
                                            s값 = cls작업환경.format_internal_qty(nQty)
                                        End If
                                    Case 9  '"매출"
                                        nQty = CDbl(cls공통.checknull(.Item("매출"), "D"))
                                        If nQty <> 0 Then
                                            s값 = cls작업환경.format_internal_qty(nQty)
                                        End If
                                    Case 10  '"선출고"
                                        nQty = CDbl(cls공통.checknull(.Item("선출고"), "D"))
                                        If nQty <> 0 Then
                                            s값 = cls작업환경.format_internal_qty(nQty)
                                        End If
                                    Case 11  '"선출고환입"
                                        nQty = CDbl(cls공통.checknull(.Item("선출고환입"), "D"))
                                        If nQty <> 0 Then
                                            s값 = cls작업환경.format_internal_qty(nQty)
                                        End If
                                    Case Else
                                        ' An empty field name leaves this column blank instead of
                                        ' reading from the reader.
                                        If strFieldsArray(this) <> "" Then
                                            s값 = cls공통.checknull(.GetValue(.GetOrdinal(strFieldsArray(this))), "S")
                                        End If
                                End Select
                                spread상품별입출고현황.ActiveSheet.Cells(record_index, this).Text = s값
                            Next this

                            record_index = record_index + 1
                        End With
                    Loop
                End With
            End If
            ' The reader is closed and the parameters cleared so the next query on the shared
            ' command starts with no bindings.
            odbcRd.Close()
            Me.odbcCmd.Parameters.Clear()

        Catch ex As Exception
            ' bReturn is never returned from this path. After the parameters are cleared and the
            ' command pair is reset, the error is rethrown as a new Exception whose message is the
            ' full text of the original.
            bReturn = False
            If Me.odbcCmd IsNot Nothing Then Me.odbcCmd.Parameters.Clear()
            Call DbManager.resetodbcCmd(Me.odbcCmd, Me.odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        ' This is reached only on success, and it releases the shared command and reader for the
        ' class's other methods.
        Call DbManager.resetodbcCmd(Me.odbcCmd, Me.odbcRd)

        Return bReturn
    End Function

End Class
