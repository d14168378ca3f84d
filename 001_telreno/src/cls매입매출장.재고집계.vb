' Inventory bookkeeping over the 매입매출장 ledger table through ODBC. restore매입단가 puts product
' purchase prices back from one voucher's rows, and get이월재고 sums one product's year-to-date
' quantities and purchase prices per 전표종류. 기초재고집계 rebuilds the opening-stock account entries, then
' the daily account totals built from them. 일마감 and 월마감 replace the 자료종류 '2' and '3' summary rows
' with grouped totals of the 자료종류 '0' rows. Each method gets its command and reader from
' DbManager.setodbcCmd and releases them with DbManager.resetodbcCmd; 일마감 uses the odbcCmd and
' odbcRd fields rather than locals.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Public Class cls매입매출장

    '------------------------------
    ' form
    '------------------------------

#Region " 매입단가 복원 "
    ''' <summary>
    ''' Returns True without touching the database when the voucher is not a 매입 or 재고조정, or when the
    ''' database is MDB. Otherwise it runs two passes. The first resets each product on this voucher
    ''' to the 이전단가 stored on its ledger row. The second overwrites that with the 단가 of a later
    ''' purchase or adjustment, if one exists. Errors are rethrown as a new Exception carrying the
    ''' original text.
    ''' </summary>
    Public Function restore매입단가() As Boolean
        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim n최근단가 As Double
        Dim n최근부가세 As Double
        Dim rd As System.Data.Odbc.OdbcDataReader
        Dim n이전단가 As Double
        Dim str거래일자 As String
        Dim adapter As System.Data.Odbc.OdbcDataAdapter

        restore매입단가 = False
        adapter = New System.Data.Odbc.OdbcDataAdapter
        Dim exist_flag As Boolean
        Dim dt As New DataTable
        Dim cmd As String
        Dim arrLst_상품코드 As New ArrayList

        exist_flag = False
        Try
            ' The date goes into the SQL as quoted literal text, while 자료종류 and 상품코드 are bound
            ' through ? placeholders.
            str거래일자 = DbManager.DATE_QT & Me.거래일자.ToShortDateString & DbManager.DATE_QT
            Call DbManager.setodbcCmd(oCmd, rd)

            Select Case 전표종류
                Case cls전표종류.매입, cls전표종류.재고조정
                    'OK pass

                Case Else
                    restore매입단가 = True
                    GoTo Exit_Function

            End Select

            ' MDB falls straight through to the True result, so on that database no price is
            ' restored.
            Select Case g_작업환경.DB종류
                Case "MDB"

                Case Else
                    ' MySQL takes its joined tables directly after UPDATE; the other engines get
                    ' an UPDATE … SET … FROM form with the same aliases, added a few lines below.
                    Select Case g_작업환경.DB종류
                        Case "MYSQL"
                            cmd = "update " & cls상품매입가격.TBLNAME_상품매입가격 & "  매가" & "," & TBLNAME_매입매출장 & " as 입출"
                        Case Else
                            cmd = "update " & cls상품매입가격.TBLNAME_상품매입가격
                    End Select

                    cmd = cmd & " set 매입가격 = 입출.이전단가"

                    Select Case g_작업환경.DB종류
                        Case "MYSQL"

                        Case Else
                            cmd = cmd & " from " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매가" & " ," & TBLNAME_매입매출장 & " as 입출"
                    End Select

                    cmd = cmd & " where "
                    cmd = cmd & "     입출.자료종류=?"
                    cmd = cmd & " and 입출.거래일자 = " & str거래일자
                    cmd = cmd & " and 입출.전표번호=" & Me.전표번호
                    cmd = cmd & " and 입출.폐기여부='N'"
                    cmd = cmd & " and 입출.상품코드=매가.상품코드"

                    oCmd.CommandText = cmd
                    oCmd.Parameters.Clear()
                    ' ODBC binds ? placeholders by position, so the order of AddWithValue calls
                    ' must match the order of the ? marks; a Nothing 자료종류 is sent as an empty
                    ' string.
                    oCmd.Parameters.AddWithValue("@자료종류", If(Me.자료종류, ""))
                    Call oCmd.ExecuteNonQuery()


                    ' 2. 전표에 포함된 상품들의 매가를 복원하기
                    cmd = "select distinct 상품코드 from " & TBLNAME_매입매출장 & " 입출"
                    cmd = cmd & " where "
                    cmd = cmd & "     입출.자료종류=?"
                    cmd = cmd & " and 입출.거래일자=" & str거래일자
                    cmd = cmd & " and 입출.전표번호=" & Me.전표번호
                    cmd = cmd & " and 입출.폐기여부='N'"

                    oCmd.CommandText = cmd
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@자료종류", If(Me.자료종류, ""))
                    rd = oCmd.ExecuteReader()
                    ' The list is filled from DISTINCT codes, so each product is processed once
                    ' however many lines it has on the voucher.
                    arrLst_상품코드.Clear()
                    Do Until rd.Read = False
                        arrLst_상품코드.Add(cls공통.checknull(rd("상품코드"), "S"))
                    Loop
                    rd.Close()

                    Dim nIdxRow As Integer = 0

                    ' For each product, look for the newest other 매입 or 재고조정 row on or after this
                    ' voucher's date. If there is one, its 단가 becomes the current purchase price.
                    For nIdxRow = 0 To arrLst_상품코드.Count - 1

                        exist_flag = False
                        cmd = "select a.거래일자, a.전표번호, a.이전단가, a.단가, a.부가세 from " & TBLNAME_매입매출장 & " a"
                        cmd = cmd & " inner join "
                        ' "Newest" means the highest id. When nothing matches, max(id) is null and
                        ' is turned into 0.
                        cmd = cmd & " (select (case when max(id) is null then 0 else max(id) end) as max_id from " & TBLNAME_매입매출장
                        cmd = cmd & " where "
                        cmd = cmd & "     자료종류=?"
                        cmd = cmd & " and 거래일자 >=" & str거래일자
                        cmd = cmd & " and 전표번호 <> " & Me.전표번호
                        cmd = cmd & " and 상품코드=?"
                        cmd = cmd & " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.재고조정 & "')"
                        cmd = cmd & " and 폐기여부='N') b on a.id=b.max_id"
                        ' Excluding max_id 0 makes the join return no row when no later voucher
                        ' exists, so rd.Read is False and exist_flag stays False.
                        cmd = cmd & " and b.max_id <> 0"

                        oCmd.CommandText = cmd
                        oCmd.Parameters.Clear()
                        ' Two placeholders in this query, 자료종류 then 상품코드, added in that order.
                        oCmd.Parameters.AddWithValue("@자료종류", If(Me.자료종류, ""))
                        oCmd.Parameters.AddWithValue("@상품코드", If(CType(arrLst_상품코드.Item(nIdxRow), String), ""))
                        rd = oCmd.ExecuteReader()
                        ' The found row counts only if it is on a different (text-compared) date,
                        ' or on the same date with a higher voucher number. Without that match the
                        ' product keeps the 이전단가 written by the first pass.
                        If rd.Read() Then
                            ' 이전단가 복원
                            If (CType(cls공통.checknull(rd("거래일자"), "S"), String) <> Me.거래일자.ToShortDateString) Or (CType(cls공통.checknull(rd("전표번호"), "N"), Integer) > Me.전표번호) Then
                                n이전단가 = CType(cls공통.checknull(rd("이전단가"), "D"), Double)
                                n최근단가 = CType(cls공통.checknull(rd("단가"), "D"), Double)
                                n최근부가세 = CType(cls공통.checknull(rd("부가세"), "D"), Double)
                                exist_flag = True
                            End If
                        End If
                        rd.Close()

                        If exist_flag = True Then
                            ' When prices are kept VAT-inclusive and the newer row carries no VAT,
                            ' the VAT is added on. For example, 단가 1000 at a 10 rate becomes 1000
                            ' × 110 / 100 = 1100, rounded to the configured 단가 decimals.
                            If ((n최근부가세 = 0) And (g_작업환경.b부가세포함매입단가 = True)) Then
                                n최근단가 = cls작업환경.round_internal(n최근단가 * (g_작업환경.d부가세율 + 100) / 100, g_작업환경.n소수점자릿수_단가)
                            End If

                            ' The price is written into the SQL as a number literal; only the
                            ' product code is a parameter.
                            cmd = "update " & cls상품매입가격.TBLNAME_상품매입가격
                            cmd = cmd & " set 매입가격=" & n최근단가
                            cmd = cmd & " where 상품코드=?"

                            oCmd.CommandText = cmd
                            oCmd.Parameters.Clear()
                            oCmd.Parameters.AddWithValue("@상품코드", If(CType(arrLst_상품코드.Item(nIdxRow), String), ""))
                            Call oCmd.ExecuteNonQuery()
                        End If
                    Next
            End Select

            restore매입단가 = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(oCmd, rd)
            Throw New Exception(ex.ToString)
        End Try

' Reached by normal completion and by the early GoTo; an exception leaves through the rethrow in
' the Catch instead.
Exit_Function:

        Call DbManager.resetodbcCmd(oCmd, rd)
        Exit Function

    End Function

#End Region

    ''' <summary>
    ''' Fills the ByRef totals for one product. The range runs from 1 January of dt기준일자's year up to
    ''' the base date, which is excluded unless b기준일포함 is set or the base date is 1 January. Returns
    ''' False and shows a message box on error instead of throwing.
    ''' </summary>
    Public Function get이월재고( _
            ByVal str상품코드 As String _
          , ByVal dt기준일자 As Date _
          , ByRef d단가합계 As Double _
          , ByRef n매입수량합계 As Double _
          , ByRef n매출수량합계 As Double _
          , ByRef nAS선출고합계 As Double _
          , ByRef n재고조정합계 As Double _
          , ByRef n데모출입합계 As Double _
          , ByRef n위탁출입합계 As Double _
          , ByRef nAS입출합계 As Double _
          , ByRef n데모입출합계 As Double _
          , ByRef n수탁입출합계 As Double _
          , ByRef n재고 As Double _
          , ByRef d최저매입가 As Double _
          , ByRef d최고매입가 As Double _
          , Optional ByVal b기준일포함 As Boolean = False) As Boolean

        get이월재고 = True

        ' Marks the "opening only" case: a base date of 1 January without b기준일포함.
        Dim bStartYear As Boolean = False

        Dim d부가세율 As Double
        ' Turns the VAT rate into a multiplier, e.g. a rate of 10 gives 1.1. The fallback of 1.1
        ' covers the only case that yields 0, a rate of -100.
        d부가세율 = (g_작업환경.d부가세율 + 100) / 100
        If d부가세율 = 0 Then
            d부가세율 = 1.1
        End If

        Dim exp_cmd As String
        Dim rd As System.Data.Odbc.OdbcDataReader
        Dim oCmd As System.Data.Odbc.OdbcCommand

        ' The start bound is always 1 January of the base date's year, so earlier years never
        ' enter the totals.
        Dim str이월시작일자 As String = DbManager.DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DbManager.DATE_QT
        Dim n매입건수 As Long

        Dim str이월종료이호 As String
        Dim str기준 As String
        Try
            ' Normally the base day itself is left out. On 1 January the bound becomes <= so the
            ' range still covers that single day.
            str이월종료이호 = " < "
            If (b기준일포함 Or (dt기준일자.Month = 1 And dt기준일자.Day = 1)) Then
                str이월종료이호 = " <= "
            End If

            ' In the opening-only case the query later keeps only 자료종류 '1' rows, so ordinary
            ' entries made on 1 January are not counted.
            If ((b기준일포함 = False) And (dt기준일자.Month = 1 And dt기준일자.Day = 1)) Then
                bStartYear = True
            End If

            Call DbManager.setodbcCmd(oCmd, rd)

            ' Every total is a conditional sum over one row set, so one query returns all of them.
            ' Rows of other types contribute 0.
            Select Case g_작업환경.DB종류
                Case "MDB"
                    ' Jet SQL has no CASE expression, so IIf builds the same totals.
                    str기준 = "sum(iif(전표종류='" & cls전표종류.매입 & "', 단가*수량, 0)) AS 단가합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.매입 & "', 1, 0)) AS 매입건수"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.매입 & "', 수량, 0)) AS 매입수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.매출 & "', 수량, 0)) AS 매출수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.AS선출고 & "', 수량, 0)) as AS선출고수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.재고조정 & "', 수량, 0)) AS 재고조정수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.데모위탁 & "', 수량, 0)) as 데모출입수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.판매위탁 & "', 수량, 0)) as 위탁출입수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.AS입고 & "', 수량, 0)) as AS입고수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.AS출고 & "', 수량, 0)) as AS출고수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.데모수탁 & "', 수량, 0)) as 데모입출수량합계"
                    str기준 = str기준 & ", sum(iif(전표종류='" & cls전표종류.판매수탁 & "', 수량, 0)) as 수탁입출수량합계"
                    ' With VAT-inclusive pricing, purchase rows whose 부가세 is 0 are scaled by d부가세율
                    ' before the max and min, so both extremes compare VAT-inclusive prices.
                    If g_작업환경.b부가세포함매입단가 = True Then
                        str기준 = str기준 & ", max(iif(전표종류='" & cls전표종류.매입 & "', iif(부가세 = 0, 단가*" & d부가세율 & ", 단가), 0)) AS 최고매입가"
                        ' Non-purchase rows yield 1.0E+99 so they never become the minimum. If
                        ' there are no purchases at all, 최저매입가 comes back as that sentinel.
                        str기준 = str기준 & ", min(iif(전표종류='" & cls전표종류.매입 & "', iif(부가세 = 0, 단가*" & d부가세율 & ", 단가), 1.0E+99)) AS 최저매입가"
                    Else
                        str기준 = str기준 & ", max(iif(전표종류='" & cls전표종류.매입 & "', 단가, 0)) AS 최고매입가"
                        str기준 = str기준 & ", min(iif(전표종류='" & cls전표종류.매입 & "', 단가, 1.0E+99)) AS 최저매입가"
                    End If

                Case Else
                    str기준 = "sum(case when 전표종류='" & cls전표종류.매입 & "' then 단가*수량 else 0 end) AS 단가합계"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.매입 & "' then 1 else 0 end) AS 매입건수"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.매입 & "' then 수량 else 0 end) AS 매입수량합계"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.매출 & "' then 수량 else 0 end) AS 매출수량합계"
                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.AS선출고 & "' then 수량 else 0 end) as AS선출고수량합계"
                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.재고조정 & "' then 수량 else 0 end) AS 재고조정수량합계"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end) as 데모출입수량합계"
                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end) as 위탁출입수량합계"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.AS입고 & "' then 수량 else 0 end) as AS입고수량합계"
                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.AS출고 & "' then 수량 else 0 end) as AS출고수량합계"

                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end) as 데모입출수량합계"
                    str기준 = str기준 & ", sum(case when 전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end) as 수탁입출수량합계"

                    If g_작업환경.b부가세포함매입단가 = True Then
                        str기준 = str기준 & _
                                ", max(case when 전표종류='" & cls전표종류.매입 & "' then " & _
                                            "case when 부가세 = 0 then 단가*" & d부가세율 & " else 단가 end " & _
                                            "else 0 " & _
                                            "end) AS 최고매입가"

                        str기준 = str기준 & _
                                ", min(case when 전표종류='" & cls전표종류.매입 & "' then " & _
                                            "case when 부가세 = 0 then 단가*" & d부가세율 & " else 단가 end " & _
                                            "else 1.0E+99 end) AS 최저매입가"
                    Else
                        str기준 = str기준 & _
                        ", max(case when 전표종류='" & cls전표종류.매입 & "' then 단가 else 0 end) AS 최고매입가"
                        str기준 = str기준 & _
                        ", min(case when 전표종류='" & cls전표종류.매입 & "' then 단가 else " & 1.0E+99 & " end) AS 최저매입가"
                    End If
            End Select

            exp_cmd = "select " & str기준
            exp_cmd = exp_cmd & " from " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " where 상품코드=?"
            ' 자료종류 is compared as text: '= 1' gives opening rows only, and '<= 1' takes both '0'
            ' and '1' rows.
            If (bStartYear = True) Then
                exp_cmd = exp_cmd & " and 자료종류 = '1'"
            Else
                exp_cmd = exp_cmd & " and 자료종류 <= '1'"
            End If
            ' The date literals are built with DbManager.DATE_QT around the short date string, the
            ' same format the other queries in this class use.
            exp_cmd = exp_cmd & " and 거래일자 >= " & str이월시작일자
            exp_cmd = exp_cmd & " and 거래일자  " & str이월종료이호 & DbManager.DATE_QT & dt기준일자.ToShortDateString & DbManager.DATE_QT
            exp_cmd = exp_cmd & " and 폐기여부='N'"

            oCmd.CommandText = exp_cmd
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("@상품코드", If(str상품코드, ""))
            rd = oCmd.ExecuteReader()

            ' All outputs are zeroed first, so a query that yields no row still leaves defined
            ' values in the caller's variables.
            d단가합계 = 0.0
            n매입건수 = 0
            n매입수량합계 = 0.0
            n매출수량합계 = 0.0
            nAS선출고합계 = 0.0
            n재고조정합계 = 0.0
            n데모출입합계 = 0.0
            n위탁출입합계 = 0.0
            nAS입출합계 = 0.0
            n데모입출합계 = 0.0
            n수탁입출합계 = 0.0
            d최저매입가 = 0.0
            d최고매입가 = 0.0

            ' An aggregate query with no GROUP BY returns one row even when nothing matches; its
            ' columns are then null and go through checknull.
            If rd.HasRows = True Then

                rd.Read()
                d단가합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("단가합계")), "D"), Double)
                n매입건수 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("매입건수")), "N"), Long)
                n매입수량합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("매입수량합계")), "D"), Double)
                n매출수량합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("매출수량합계")), "D"), Double)
                nAS선출고합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("AS선출고수량합계")), "D"), Double)
                n재고조정합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("재고조정수량합계")), "D"), Double)

                n데모출입합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("데모출입수량합계")), "D"), Double)
                n위탁출입합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("위탁출입수량합계")), "D"), Double)

                ' AS is returned as a net figure, in minus out. For example, 5 in and 2 out give
                ' 3.
                nAS입출합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("AS입고수량합계")), "D"), Double) - CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("AS출고수량합계")), "D"), Double)

                n데모입출합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("데모입출수량합계")), "D"), Double)
                n수탁입출합계 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("수탁입출수량합계")), "D"), Double)

                d최저매입가 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("최저매입가")), "D"), Double)
                d최고매입가 = CType(cls공통.checknull(rd.GetValue(rd.GetOrdinal("최고매입가")), "D"), Double)
            End If

            rd.Close()
            oCmd.Dispose()

            ' Only purchases, sales, AS pre-release and stock adjustment make up n재고; the demo,
            ' consignment, AS and 수탁 totals are returned separately. For example, 10 bought, 4
            ' sold, 1 pre-released and an adjustment of -2 give 3.
            n재고 = n매입수량합계 - n매출수량합계 - nAS선출고합계 + n재고조정합계

        Catch ex As Exception
            get이월재고 = False
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End Try
Exit_Function:
        ' Runs after both normal completion and a caught error, so the command and reader are
        ' always handed back.
        Call DbManager.resetodbcCmd(oCmd, rd)
        Exit Function

    End Function

    ''' <summary>
    ''' Rebuilds the 상품 opening balance, optionally inside one transaction. First the 계정원장 entry is
    ''' replaced from the opening ledger rows, then the 계정일계 entry is replaced from 계정원장. The order
    ''' matters because the second insert reads what the first one wrote.
    ''' </summary>
    Public Function 기초재고집계(ByVal scrid As String, Optional ByVal bTrans실행 As Boolean = True) As Boolean
        기초재고집계 = True

        ' Declared above the retry label so the failure count survives each GoTo klabel_retry.
        Dim n오류번호 As Integer = 0
        Dim bTrans As Boolean = False
        Dim exp_cmd As String
        Dim ocmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        ' The opening balance uses DbManager's 기초 marker as its 거래일자 rather than a calendar date.
        Dim str기준일자 As String = DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT

klabel_retry:
        Try
            ' With bTrans실행 False the caller owns the transaction, and this method neither commits
            ' nor rolls back.
            If (bTrans실행 = True) Then
                Call DbManager.beginTrans()
                bTrans = True
            End If

            Call DbManager.setodbcCmd(ocmd, rd)

            ' Deleting before inserting lets the method be rerun without duplicating the opening
            ' entry.
            exp_cmd = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            exp_cmd = exp_cmd & " WHERE 거래일자=" & str기준일자
            exp_cmd = exp_cmd & " AND 자료종류='1'"
            exp_cmd = exp_cmd & " AND 계정코드='" & cls계정코드.상품 & "'"

            ocmd.CommandText = exp_cmd
            ocmd.ExecuteNonQuery()


            Dim mit As cls상품마스터_필드정보 = g_작업환경.m_cls상품마스터_필드정보

            ' Debit = SUM(수량 × 단가) over the opening 매입, 데모위탁 and 판매위탁 rows. With a fixed date and
            ' 자료종류 the GROUP BY yields at most one row, and none when no row qualifies.
            exp_cmd = "INSERT INTO " & cls계정원장.TBLNAME_계정원장
            exp_cmd = exp_cmd & " (거래일자,자료종류,계정코드,차변금액,대변금액,폐기여부)"
            exp_cmd = exp_cmd & " SELECT 거래일자,자료종류,'" & cls계정코드.상품 & "' as 계정코드,SUM(수량*단가) as 차변금액,0 as 대변금액,'N' as 폐기여부"

            exp_cmd = exp_cmd & " FROM "
            exp_cmd = exp_cmd & " (SELECT * FROM " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " WHERE "
            exp_cmd = exp_cmd & "     자료종류='1'"
            exp_cmd = exp_cmd & " AND 거래일자=" & str기준일자
            exp_cmd = exp_cmd & " AND (전표종류='" & cls전표종류.매입 & "'"
            exp_cmd = exp_cmd & "    OR 전표종류='" & cls전표종류.데모위탁 & "'"
            exp_cmd = exp_cmd & "    OR 전표종류='" & cls전표종류.판매위탁 & "'"
            exp_cmd = exp_cmd & "    )"
            ' Zero-quantity rows add nothing to the sum and are filtered out up front.
            exp_cmd = exp_cmd & " AND 수량<>0"
            exp_cmd = exp_cmd & " AND 폐기여부='N'"
            exp_cmd = exp_cmd & " ) A"
            ' Master column names come from the configured field info, so the join works against
            ' whatever product-master layout is set up.
            exp_cmd = exp_cmd & " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON A.상품코드=B." & mit.상품코드
            ' The discarded-product filter applies only when a discard column is configured; an
            ' empty name means every joined product counts.
            If Not mit.상품폐기여부 = "" Then
                exp_cmd = exp_cmd & " AND B." & mit.상품폐기여부 & "='N'"
            End If
            exp_cmd = exp_cmd & " GROUP BY 거래일자, 자료종류"

            mit = Nothing
            ocmd.CommandText = exp_cmd
            ocmd.ExecuteNonQuery()

            ' 계정일계
            exp_cmd = "DELETE FROM " & cls계정일계.TBLNAME_계정일계
            ' 계정일계 is cleared for the same date, 자료종류 and account before it is rebuilt from 계정원장.
            exp_cmd = exp_cmd & " WHERE 거래일자=" & str기준일자
            exp_cmd = exp_cmd & " AND 자료종류='1'"
            exp_cmd = exp_cmd & " AND 계정코드='" & cls계정코드.상품 & "'"

            ocmd.CommandText = exp_cmd
            ocmd.ExecuteNonQuery()


            exp_cmd = "INSERT INTO " & cls계정일계.TBLNAME_계정일계
            exp_cmd = exp_cmd & " (거래일자, 자료종류, 계정코드, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            exp_cmd = exp_cmd & " SELECT 거래일자,자료종류,계정코드, SUM(case when 차변금액 is null then 0 else 차변금액 end)"
            exp_cmd = exp_cmd & ", SUM(case when 대변금액 is null then 0 else 대변금액 end)"
            ' Balance is debit minus credit per row, with nulls counted as 0. For example, 5000
            ' debit and no credit give 5000.
            exp_cmd = exp_cmd & ", SUM(case when 차변금액 is null then 0 else 차변금액 end - case when 대변금액 is null then 0 else 대변금액 end)"
            exp_cmd = exp_cmd & ", 'N', 'N'"
            exp_cmd = exp_cmd & " FROM " & cls계정원장.TBLNAME_계정원장
            exp_cmd = exp_cmd & " WHERE 거래일자=" & str기준일자
            exp_cmd = exp_cmd & " AND 자료종류='1'"
            exp_cmd = exp_cmd & " AND 계정코드='" & cls계정코드.상품 & "'"
            exp_cmd = exp_cmd & " AND 폐기여부='N'"
            exp_cmd = exp_cmd & " GROUP BY 거래일자,자료종류,계정코드"


            ocmd.CommandText = exp_cmd
            ocmd.ExecuteNonQuery()

            ' Commit only a transaction this method opened; bTrans goes False so the exit code
            ' does not roll it back.
            If (bTrans = True) Then
                Call DbManager.commitTrans()
                bTrans = False
            End If

            기초재고집계 = True
            'trans종료

        Catch Odbcex As System.Data.Odbc.OdbcException
            ' ODBC failures roll back and retry from the top, which begins a fresh transaction
            ' because bTrans is reset.
            Call DbManager.resetodbcCmd(ocmd, rd)

            기초재고집계 = False
            If bTrans = True Then
                Call DbManager.rollbackTrans()
            End If
            bTrans = False

            n오류번호 += 1
            ' Retries happen while the count is 3 or less, so the fourth failure in a row shows
            ' the connection message and returns False.
            If n오류번호 > 3 Then

                If (bTrans = True) Then
                    Call DbManager.rollbackTrans()
                End If
                bTrans = False

                disErrMsg(scrid, "DB 서버에 연결을 시도하였으나 실패하였습니다." & vbCrLf & "네트웍에 문제가 발생되었거나 DB서버가 응답이 없을 수 있습니다." & vbCrLf & "네트웍에 문제가 없는지 점검하신 후 다시 시도하여 주십시오.", Odbcex, 0)
            Else
                ' Before retrying, the database check must pass; if it fails, Exit Try leaves with
                ' the False result.
                If DbManager.checkDB도소매관리(scrid) = False Then
                    Exit Try
                End If

                기초재고집계 = True

                ' The result is set back to True before jumping, so a later successful attempt is
                ' not reported as failed.
                GoTo klabel_retry
            End If

        Catch ex As Exception
            기초재고집계 = False

            ' Any other error rolls back, shows a message and returns False without retrying.
            If bTrans = True Then
                Call DbManager.rollbackTrans()
            End If
            bTrans = False

            Call DbManager.resetodbcCmd(ocmd, rd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

Exit_Function:

        Call DbManager.resetodbcCmd(ocmd, rd)

        ' Rolls back a still-open transaction if the result is False.
        If (bTrans = True And 기초재고집계 = False) Then
            Call DbManager.rollbackTrans()
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Replaces the 자료종류 '2' rows for the given date range with one row per date, 전표종류 and product.
    ''' Each row sums 수량 and amounts from the non-discarded 자료종류 '0' rows. Errors are rethrown as a
    ''' new Exception.
    ''' </summary>
    Public Function 일마감(ByVal scrid As String, ByVal dt시작일자 As Date, ByVal dt종료일자 As Date) As Boolean
        일마감 = False

        Dim exp_cmd As String
        Dim str시작일자 As String
        Dim str종료일자 As String
        Dim str거래일자 As String

        Try
            str거래일자 = DbManager.DATE_QT

            ' The class-level odbcCmd and odbcRd fields are used here instead of locals, and are
            ' released at the exit label.
            Call DbManager.setodbcCmd(odbcCmd, odbcRd)
            ' 10 × 60 × 3 = 1800 seconds, i.e. 30 minutes for the large delete and grouped insert.
            odbcCmd.CommandTimeout = 10 * 60 * 3


            ' Deleting the range first makes the close repeatable; rerunning for the same dates
            ' replaces the summary rows instead of doubling them.
            exp_cmd = "delete from " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " where "
            exp_cmd = exp_cmd & "    자료종류='2'"
            ' When the start and end dates are equal, an equality test is used instead of an
            ' inclusive range.
            If dt시작일자 = dt종료일자 Then
                exp_cmd = exp_cmd & " and 거래일자 = " & DbManager.DATE_QT & dt시작일자.ToShortDateString & DbManager.DATE_QT
            Else
                exp_cmd = exp_cmd & " and 거래일자 >= " & DbManager.DATE_QT & dt시작일자.ToShortDateString & DbManager.DATE_QT
                exp_cmd = exp_cmd & " and 거래일자 <= " & DbManager.DATE_QT & dt종료일자.ToShortDateString & DbManager.DATE_QT
            End If

            odbcCmd.CommandText = exp_cmd
            Call odbcCmd.ExecuteNonQuery()



            exp_cmd = "insert into " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " (거래일자, 자료종류, 거래구분, 전표번호, 전표종류, 거래처코드, 상품코드, 수량, 단가"
            exp_cmd = exp_cmd & "    , 공급가, 부가세, 합계금액, 현재고, 비고, 폐기여부, 고객담당자 )"

            ' 단가 is a plain average of row prices, not weighted by quantity. For example, rows of
            ' 1 at 100 and 3 at 200 give 150.
            exp_cmd = exp_cmd & " select 거래일자, '2', '', 0, 전표종류, '', 상품코드, sum(수량), avg(단가) "
            exp_cmd = exp_cmd & "    , sum(공급가), sum(부가세), sum(합계금액), 0, '" & "일계" & "', 'N', ''"


            exp_cmd = exp_cmd & " from " & TBLNAME_매입매출장 & " 입출"
            exp_cmd = exp_cmd & " where "
            exp_cmd = exp_cmd & "    입출.자료종류 ='" & "0" & "'"
            If dt시작일자 = dt종료일자 Then
                exp_cmd = exp_cmd & " and 입출.거래일자 =" & DbManager.DATE_QT & dt시작일자.ToShortDateString & DbManager.DATE_QT
            Else
                exp_cmd = exp_cmd & " and 입출.거래일자 >=" & DbManager.DATE_QT & dt시작일자.ToShortDateString & DbManager.DATE_QT
                exp_cmd = exp_cmd & " and 입출.거래일자 <=" & DbManager.DATE_QT & dt종료일자.ToShortDateString & DbManager.DATE_QT
            End If
            exp_cmd = exp_cmd & " and 입출.폐기여부='N'"
            ' Grouping includes 거래일자, so a multi-day range yields one summary row per day rather
            ' than one for the whole range.
            exp_cmd = exp_cmd & " group by 입출.거래일자, 입출.전표종류, 입출.상품코드"

            odbcCmd.CommandText = exp_cmd
            Call odbcCmd.ExecuteNonQuery()

            일마감 = True

        Catch ex As Exception
            Call DbManager.resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

Exit_Function:
        Call DbManager.resetodbcCmd(odbcCmd, odbcRd)
        Exit Function
    End Function

    ''' <summary>
    ''' Replaces the 자료종류 '3' rows for the month containing dt일자 with one row per product and 전표종류.
    ''' Each row totals the month's non-discarded 자료종류 '0' rows and is dated on the month's last
    ''' day.
    ''' </summary>
    Public Function 월마감(ByVal scrid As String, ByVal dt일자 As Date) As Boolean
        월마감 = False

        Dim exp_cmd As String
        Dim str시작일자 As String
        Dim str종료일자 As String
        Dim dt이전월시작 As Date
        Dim dt이전월종료 As Date
        Dim str거래일자 As String
        Dim strDateQT As String
        Dim oCmd As System.Data.Odbc.OdbcCommand
        Dim rd As System.Data.Odbc.OdbcDataReader

        ' The first and last day of dt일자's own month. DaysInMonth handles month lengths, e.g.
        ' February in a leap year ends on day 29.
        dt이전월시작 = Date.Parse(Format(dt일자.Year, "0000") & "-" & Format(dt일자.Month, "00") & "-" & "01")
        dt이전월종료 = Date.Parse(Format(dt일자.Year, "0000") & "-" & Format(dt일자.Month, "00") & "-" & Format(Date.DaysInMonth(dt일자.Year, dt일자.Month), "00"))
        ' Every inserted monthly row carries the month-end date, which is why the delete covers
        ' the whole month.
        str거래일자 = DbManager.DATE_QT & dt이전월종료.ToShortDateString & DbManager.DATE_QT

        Try
            strDateQT = DbManager.DATE_QT

            Call DbManager.setodbcCmd(oCmd, rd)
            oCmd.CommandTimeout = 10 * 60 * 3


            ' The delete formats its bounds with cls공통.getStrDate, while the insert below uses
            ' DATE_QT around the short date string.
            exp_cmd = "delete from " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " where "
            exp_cmd = exp_cmd & "     자료종류='3'"
            exp_cmd = exp_cmd & " and 거래일자 >= " & cls공통.getStrDate(dt이전월시작)
            exp_cmd = exp_cmd & " and 거래일자 <= " & cls공통.getStrDate(dt이전월종료)

            oCmd.CommandText = exp_cmd
            Call oCmd.ExecuteNonQuery()



            exp_cmd = "insert into " & TBLNAME_매입매출장
            exp_cmd = exp_cmd & " (거래일자, 자료종류, 거래구분, 전표번호, 전표종류, 거래처코드, 상품코드, 수량, 단가"
            exp_cmd = exp_cmd & "    , 공급가, 부가세, 합계금액, 현재고, 비고, 폐기여부, 고객담당자 )"
            ' The month-end date is written as a constant, so 거래일자 is not in the GROUP BY and each
            ' product and type collapses to one row for the month.
            exp_cmd = exp_cmd & " select " & str거래일자 & ", '3', '', 0, 전표종류, '', 상품코드, sum(수량), avg(단가) "
            exp_cmd = exp_cmd & "    , sum(공급가), sum(부가세), sum(합계금액), 0, '" & "월계" & "', 'N', ''"

            exp_cmd = exp_cmd & " from " & TBLNAME_매입매출장 & " 입출"
            exp_cmd = exp_cmd & " where "
            exp_cmd = exp_cmd & "     입출.자료종류 ='" & "0" & "'"
            exp_cmd = exp_cmd & " and 입출.거래일자 >=" & DbManager.DATE_QT & dt이전월시작.ToShortDateString & DbManager.DATE_QT
            exp_cmd = exp_cmd & " and 입출.거래일자 <=" & DbManager.DATE_QT & dt이전월종료.ToShortDateString & DbManager.DATE_QT
            exp_cmd = exp_cmd & " and 입출.폐기여부='N'"
            exp_cmd = exp_cmd & " group by 입출.상품코드, 입출.전표종류"

            oCmd.CommandText = exp_cmd
            Call oCmd.ExecuteNonQuery()

            월마감 = True

        Catch ex As Exception
            ' Releases the command before rethrowing; the normal path releases it at
            ' Exit_Function.
            Call DbManager.resetodbcCmd(oCmd, rd)
            Throw New Exception(ex.ToString)
        End Try

Exit_Function:
        Call DbManager.resetodbcCmd(oCmd, rd)

        Exit Function
    End Function

End Class
