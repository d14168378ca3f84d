' Rebuilds each product's current-stock snapshot from the purchase/sales ledger. It first deletes
' the existing snapshot rows from the stock table, then inserts one aggregated row per 상품코드 with a
' single INSERT ... SELECT. The signed quantity expressions are built per database type: MDB needs
' iif, and other databases use CASE. Both statements run on the shared odbcCmd, which is reset on
' both the success and failure paths.
Imports System.Data.Odbc

Partial Public Class cls매입매출장

    Public Function update현재고() As Boolean
        Dim ret As Boolean = True

        Try
            Call DbManager.setodbcCmd(odbcCmd, odbcRd)
            ' The timeout is in seconds (30 minutes), since aggregating the whole ledger can run
            ' long.
            odbcCmd.CommandTimeout = 1800

            Dim sql, sql수량, sqlAS수량, sql데모0, sql판매0, sql데모3, sql판매3 As String

            ' Only rows with 재고구분 '4' at the 현재고 base date are removed, so other stock kinds and
            ' dates are kept.
            sql = "delete from " & cls상품현재고.TBLNAME_상품현재고
            sql = sql & " where "
            sql = sql & "     재고구분='4'"
            sql = sql & " and 재고기준일자=" & DbManager.DATE_QT & DbManager.cls기준일자종류.현재고 & DbManager.DATE_QT
            odbcCmd.CommandText = sql
            odbcCmd.ExecuteNonQuery()


            ' Each expression maps one ledger row to a signed contribution, which the insert below
            ' sums per product.
            Select Case Common.g_작업환경.DB종류
                Case "MDB"
                    ' In MDB, 매출 and AS선출고 rows subtract their 수량, and every other row adds it.
                    sql수량 = "iif(입출.전표종류='" & telreno.cls전표종류.매출 & "'"
                    sql수량 = sql수량 & " or 입출.전표종류='" & telreno.cls전표종류.AS선출고 & "',"
                    sql수량 = sql수량 & "-수량,수량)"

                    sqlAS수량 = "iif(입출.전표종류='" & telreno.cls전표종류.AS입고 & "',수량,"
                    sqlAS수량 = sqlAS수량 & "iif(입출.전표종류='" & telreno.cls전표종류.AS출고 & "',-수량,0))"

                    sql데모0 = "iif(입출.전표종류='" & telreno.cls전표종류.데모수탁 & "',수량,0)"
                    sql판매0 = "iif(입출.전표종류='" & telreno.cls전표종류.판매수탁 & "',수량,0)"
                    sql데모3 = "iif(입출.전표종류='" & telreno.cls전표종류.데모위탁 & "',수량,0)"
                    sql판매3 = "iif(입출.전표종류='" & telreno.cls전표종류.판매위탁 & "',수량,0)"
                Case Else
                    ' Only 매입 and 재고조정 add here, 매출 and AS선출고 subtract, and any other type
                    ' contributes 0. For example, 매입 10 and 매출 3 give 상품현재고 7.
                    sql수량 = "case when 입출.전표종류='" & telreno.cls전표종류.매입
                    sql수량 = sql수량 & "'"
                    sql수량 = sql수량 & "     or 입출.전표종류='" & telreno.cls전표종류.재고조정
                    sql수량 = sql수량 & "' then 수량 else "
                    sql수량 = sql수량 & " (case when 입출.전표종류='" & telreno.cls전표종류.매출
                    sql수량 = sql수량 & "'"
                    sql수량 = sql수량 & "           or 입출.전표종류='" & telreno.cls전표종류.AS선출고
                    sql수량 = sql수량 & "' then -수량 else 0 end) end"

                    ' AS stock adds AS입고, subtracts AS출고 and ignores every other type.
                    sqlAS수량 = "case when 입출.전표종류='" & telreno.cls전표종류.AS입고
                    sqlAS수량 = sqlAS수량 & "' then 수량 else "
                    sqlAS수량 = sqlAS수량 & " (case when 입출.전표종류='" & telreno.cls전표종류.AS출고
                    sqlAS수량 = sqlAS수량 & "' then -수량 else 0 end) end"

                    ' Each of the four 수탁/위탁 columns counts one voucher type as a positive
                    ' quantity and contributes 0 for all others.
                    sql데모0 = "case when 입출.전표종류='" & telreno.cls전표종류.데모수탁 & "' then 수량 else 0 end"
                    sql판매0 = "case when 입출.전표종류='" & telreno.cls전표종류.판매수탁 & "' then 수량 else 0 end"
                    sql데모3 = "case when 입출.전표종류='" & telreno.cls전표종류.데모위탁 & "' then 수량 else 0 end"
                    sql판매3 = "case when 입출.전표종류='" & telreno.cls전표종류.판매위탁 & "' then 수량 else 0 end"
            End Select

            sql = "insert into " & cls상품현재고.TBLNAME_상품현재고
            sql = sql & " (상품코드, 재고기준일자, 재고구분, 상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고,상품데모출고수량,상품위탁출고수량)"

            ' The fixed base date and 재고구분 '4' tag the new rows as the snapshot that the delete
            ' above clears.
            sql = sql & " select 상품코드, '" & DbManager.cls기준일자종류.현재고
            sql = sql & "' AS 재고기준일자, '" & "4" & "' AS 재고구분"

            sql = sql & " ,sum(" & sql수량 & ") as 상품현재고"
            sql = sql & " ,sum(" & sqlAS수량 & ") as 상품AS현재고"
            sql = sql & " ,sum(" & sql데모0 & ") as 상품데모현재고"
            sql = sql & " ,sum(" & sql판매0 & ") as 상품수탁현재고"
            sql = sql & " ,sum(" & sql데모3 & ") as 상품데모출고수량"
            sql = sql & " ,sum(" & sql판매3 & ") as 상품위탁출고수량"

            sql = sql & " from " & TBLNAME_매입매출장 & " 입출"
            sql = sql & " where "
            ' Only non-discarded rows with 자료종류 1 or 3, dated from 기초 through 현재 inclusive, are
            ' counted. A product with no such rows gets no snapshot row.
            sql = sql & "  (입출.자료종류 ='1' or 입출.자료종류='3')"
            sql = sql & " and 입출.거래일자 >=" & DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT
            sql = sql & " and 입출.거래일자 <=" & DbManager.DATE_QT & DbManager.cls기준일자종류.현재 & DbManager.DATE_QT
            sql = sql & " and 입출.폐기여부='N'"
            sql = sql & " group by 입출.상품코드"

            odbcCmd.CommandText = sql
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ' The shared command is reset before rethrowing, and the new exception carries the
            ' original's full text, including its stack trace.
            Call DbManager.resetodbcCmd(odbcCmd, odbcRd)
            ret = False
            Throw New Exception(ex.ToString)
        End Try

        Call DbManager.resetodbcCmd(odbcCmd, odbcRd)
        Return ret
    End Function
End Class
