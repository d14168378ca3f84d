''' <summary>
''' Carries one year's closing balances into the next year as opening rows dated January 1 of 차기연도's
''' year with 자료종류 '1', covering account ledgers, product stock, customer credit, bank accounts and
''' card receivables. The constructor fixes the database prefixes the queries use; 차기이월 opens a
''' transaction, prepares the shared command, runs the steps whose boxes are ticked and commits,
''' rolling back if any step throws. Most steps delete their own opening rows before inserting, so
''' reruns replace them. Order matters: account steps run first, the stock and card steps then
''' replace the 상품 and 외상매출금 rows, and do기초잔액집계 rebuilds 계정일계 last.
''' </summary>
Public Class cls차기이월
    ''' <summary>
    ''' Only the year of each date sets the period boundaries, except that 당기연도's full date also
    ''' sets the stock cutoff when b기준일자사용 is True.
    ''' </summary>
    Public 당기연도, 차기연도 As Date
    ''' <summary>
    ''' Database names for the closing year and the next year; the constructor trims them and falls
    ''' back to g_작업환경.DB명, so by default both name the same database.
    ''' </summary>
    Public 당기DB명, 차기DB명 As String
    ''' <summary>
    ''' When True, stock and customer openings are recomputed from the closing year's ledger rows;
    ''' when False, they are copied from the snapshot rows (재고구분 '4' or 자료종류 '4') dated December 31
    ''' of the closing year.
    ''' </summary>
    Public b기준일자사용 As Boolean = False

    ''' <summary>
    ''' Schema owner placed between database and table name; stays empty unless the database is
    ''' MSSQL.
    ''' </summary>
    Private DB소유자 As String
    ''' <summary>
    ''' Name prefixes ending in a dot, built once in the constructor and put before table names:
    ''' m_원본DB mostly for reading closing-year data, m_대상DB for the next year's tables, which are
    ''' both written and re-read.
    ''' </summary>
    Private m_원본DB, m_대상DB As String

    ''' <summary>
    ''' Shared by every step method and prepared only by setcmd inside 차기이월. rd must be closed
    ''' before cmd runs its next statement, which is why each existence check closes it at once.
    ''' </summary>
    Private cmd As Odbc.OdbcCommand
    Private rd As Odbc.OdbcDataReader
    ''' <summary>
    ''' adt and dtb are reused across the queries of do상품재고; Fill appends to dtb, so the method
    ''' clears it between loads.
    ''' </summary>
    Private adt As New Odbc.OdbcDataAdapter
    Private dtb As New DataTable
    '

    Public Sub New(Optional ByVal str당기DB명 As String = "", Optional ByVal str차기DB명 As String = "")
        ' Blank names fall back to the working database, then the owner is chosen and both
        ' prefixes are built; apart from the table-existence probe, no data is touched here.
        Me.당기DB명 = Trim(str당기DB명)
        Me.차기DB명 = Trim(str차기DB명)
        If Me.당기DB명 = "" Then Me.당기DB명 = g_작업환경.DB명
        If Me.차기DB명 = "" Then Me.차기DB명 = g_작업환경.DB명
        Me.DB소유자 = ""
        ' On MSSQL the owner starts as dbo and switches to the login name g_작업환경.DB_UID when the
        ' 전표 table is not found under dbo in the next-year database; the owner found there is used
        ' for both prefixes.
        If g_작업환경.DB종류 = "MSSQL" Then
            Me.DB소유자 = "dbo"
            If Not cls자료관리.existTable(Me.차기DB명 & "." & Me.DB소유자 & "." & cls전표.TBLNAME_전표) Then Me.DB소유자 = g_작업환경.DB_UID
        End If
        ' Example: 당기DB명 db1, 차기DB명 db2 and owner dbo give db1.dbo. and db2.dbo.; with no owner
        ' they give db1. and db2., so a table name can follow directly.
        If Not Me.DB소유자 = "" Then
            m_원본DB = Me.당기DB명 & "." & Me.DB소유자 & "."
            m_대상DB = Me.차기DB명 & "." & Me.DB소유자 & "."
        Else
            m_원본DB = Me.당기DB명 & "."
            m_대상DB = Me.차기DB명 & "."
        End If
    End Sub

    ''' <summary>
    ''' Lets DbManager prepare cmd and rd for this instance; 차기이월 calls it right after beginTrans,
    ''' before any step runs.
    ''' </summary>
    Private Sub setcmd()
        DbManager.setodbcCmd(cmd, rd)
    End Sub

    ''' <summary>
    ''' Hands cmd and rd back to DbManager; 차기이월 calls it on both the success path and the failure
    ''' path.
    ''' </summary>
    Private Sub resetcmd()
        DbManager.resetodbcCmd(cmd, rd)
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, e.g. A'B becomes
    ''' A''B; applied to codes read from result rows.
    ''' </summary>
    Private Function sqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Writes the next year's opening stock: opening 매입매출장 rows per product, the 상품 account opening
    ''' in 계정원장 and 계정일계, and the next year's 상품현재고 snapshot. Each target is cleared for the opening
    ''' date or snapshot date before it is filled, and a failure is rethrown with the last SQL
    ''' attached.
    ''' </summary>
    Private Sub do상품재고(Optional ByRef sb1 As StatusBar = Nothing)
        Dim q_기초기간From, q_기초기간To, q_기말, q_기초기간_기준일 As String
        Dim 기초기준일자 As String
        Dim dv부가세율 As Double
        ' If 당기연도 lies in year Y and 차기연도 in Y+1, the literals are Y-01-01, Y-12-31, Y+1-01-01
        ' (q_기말, the opening date) and Y+1-12-31 (기초기준일자, the snapshot date). Only q_기초기간_기준일 uses
        ' the culture's short date pattern, applied to the full 당기연도 date.
        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기초기간_기준일 = DbManager.DATE_QT & 당기연도.ToShortDateString & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        기초기준일자 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT

        ' Factor for removing VAT from tax-included purchase prices: a rate of 10 gives 1.1, so a
        ' stored price of 11000 becomes 10000 after ROUND to n소수점자릿수 places.
        dv부가세율 = (g_작업환경.d부가세율 + 100) / 100

        Dim sqlQuery As String
        Dim agg기초, agg입고, agg출고 As String
        Dim agg데모수탁, agg판매수탁, agg데모출고, agg판매출고 As String
        Dim colInsert As String
        Try
            ' Status text appears only when a bar is passed; Refresh and DoEvents repaint it while
            ' the long, blocking queries run.
            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "상품재고 이월 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If
            '

            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & "     자료종류='1'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
            ' Removes earlier opening stock rows for the opening date so that a rerun does not
            ' double the carried quantities.
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '

            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
            ' Each opening row is a 매입 slip numbered 0 with the carried quantity as 수량 and the net
            ' purchase price as 단가; the four trailing amounts are 0 and 폐기여부 is 'N'.
            sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 전표종류,"
            sqlQuery = sqlQuery & "상품코드, 수량, 단가, 이전단가, 공급가, 합계금액, 현재고, 폐기여부)"
            colInsert = "(SELECT "
            colInsert = colInsert & q_기말
            colInsert = colInsert & ",'1', 0,'" & cls전표종류.매입 & "'"
            colInsert = colInsert & ", A.상품코드, A.상품현재고"
            ' The price comes from 상품매입가격: divided by dv부가세율 when flagged tax-included, otherwise
            ' taken as stored. A product without a price row gets NULL in both columns, falls into
            ' the ELSE branch and ends up as 0.
            colInsert = colInsert & ", (CASE WHEN B.매입가격세액포함='Y' THEN ROUND(B.매입가격/" & dv부가세율 & "," & g_작업환경.n소수점자릿수 & ")"
            colInsert = colInsert & "         ELSE (CASE WHEN B.매입가격 IS NULL THEN 0 ELSE B.매입가격 END) END)"
            colInsert = colInsert & ", 0, 0, 0, 0"
            colInsert = colInsert & ", 'N'"
            colInsert = colInsert & " FROM ("

            ' Recomputed path: nets each product's quantities from the closing year's ledger; a
            ' product whose net is 0 still gets a row, unlike in the snapshot path.
            If Me.b기준일자사용 Then
                colInsert = colInsert & "SELECT 상품코드"
                ' 매입 and 재고조정 add their 수량 as stored, 매출 and AS선출고 subtract it, and other slip
                ' types count 0. Example: 매입 10, 매출 3 and 재고조정 -1 give 6.
                colInsert = colInsert & ", SUM(CASE WHEN 전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "' THEN 수량 ELSE"
                colInsert = colInsert & "    CASE WHEN 전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "' THEN -수량 ELSE"
                colInsert = colInsert & "    0 END"
                colInsert = colInsert & "  END ) AS 상품현재고"
                colInsert = colInsert & " FROM " & Me.m_원본DB & cls매입매출장.TBLNAME_매입매출장
                colInsert = colInsert & " WHERE "
                colInsert = colInsert & "     (자료종류 ='1' OR 자료종류='3')"
                colInsert = colInsert & " AND 거래일자 >= " & q_기초기간From
                ' The cutoff is exclusive, so movements dated on 당기연도 itself are left out; only
                ' 자료종류 '1' and '3' rows count.
                colInsert = colInsert & " AND 거래일자 < " & q_기초기간_기준일
                colInsert = colInsert & " AND 폐기여부='N'"
                colInsert = colInsert & " GROUP BY 상품코드"
            Else
                ' Snapshot path: takes the closing year's December 31 재고구분 '4' row, using the
                ' highest ID when a product has several, and only products whose 상품현재고 is not 0.
                colInsert = colInsert & " SELECT C.* FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고 & " C"
                colInsert = colInsert & " INNER JOIN (SELECT 상품코드, MAX(ID) AS MAX_ID FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고
                colInsert = colInsert & "                WHERE 재고기준일자=" & q_기초기간To
                colInsert = colInsert & "                AND 재고구분='4'"
                colInsert = colInsert & "                AND 상품현재고 <> 0"
                colInsert = colInsert & "                GROUP BY 상품코드"
                colInsert = colInsert & "            ) AS M ON C.ID=M.MAX_ID"
            End If

            colInsert = colInsert & ") AS A"
            colInsert = colInsert & " LEFT JOIN " & Me.m_원본DB & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            ' The outer WHERE repeats the snapshot filters on A. It is added only in the snapshot
            ' path because the recomputed subquery has no 재고기준일자 or 재고구분 column.
            If Me.b기준일자사용 = False Then
                colInsert = colInsert & " WHERE A.재고기준일자=" & q_기초기간To
                colInsert = colInsert & " AND A.재고구분='4'"
                colInsert = colInsert & " AND A.상품현재고 <> 0"
            End If
            colInsert = colInsert & ")"
            '

            sqlQuery = sqlQuery & colInsert
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            '************************************************ 2009.06.08. 추가
            '상품기타재고(AS재고, 데모, 수탁) 이월금액 계산 삽입
            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "상품기타재고(AS재고 등) 이월 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If

            ' Second pass for AS, demo and consignment stock: loads one row per product with five
            ' quantities and the net purchase price, then writes them one statement at a time.
            sqlQuery = ""
            sqlQuery = sqlQuery & " SELECT A.*"
            sqlQuery = sqlQuery & ", (CASE WHEN B.매입가격세액포함='Y' THEN ROUND(B.매입가격/" & dv부가세율 & "," & g_작업환경.n소수점자릿수 & ")"
            sqlQuery = sqlQuery & "         ELSE (CASE WHEN B.매입가격 IS NULL THEN 0 ELSE B.매입가격 END) END) AS 매입가격"
            sqlQuery = sqlQuery & " FROM ("

            ' Recomputed path: AS입고 minus AS출고 gives the AS stock; the other four columns are
            ' plain sums of 수량 for their slip type.
            If Me.b기준일자사용 Then
                sqlQuery = sqlQuery & "SELECT 상품코드"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.AS입고 & "' THEN 수량 ELSE"
                sqlQuery = sqlQuery & "        CASE WHEN 전표종류='" & cls전표종류.AS출고 & "' THEN -수량 ELSE"
                sqlQuery = sqlQuery & "           0 END"
                sqlQuery = sqlQuery & "  END ) AS 상품AS현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모수탁 & "' THEN 수량 ELSE 0 END) AS 상품데모현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매수탁 & "' THEN 수량 ELSE 0 END) AS 상품수탁현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모위탁 & "' THEN 수량 ELSE 0 END) AS 상품데모출고수량"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매위탁 & "' THEN 수량 ELSE 0 END) AS 상품위탁출고수량"

                sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & " WHERE "
                ' 자료종류 <= '1' is a string comparison, so it takes '0' and '1' rows but not '3' or
                ' '4'.
                sqlQuery = sqlQuery & "     자료종류 <='1'"
                sqlQuery = sqlQuery & " AND 거래일자 >= " & q_기초기간From
                sqlQuery = sqlQuery & " AND 거래일자 < " & q_기초기간_기준일
                sqlQuery = sqlQuery & " AND 폐기여부='N'"
                sqlQuery = sqlQuery & " GROUP BY 상품코드"
            Else
                ' The snapshot path keeps only products with at least one of the five quantities
                ' non-zero, again taking the highest ID per product.
                sqlQuery = sqlQuery & " SELECT C.* FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고 & " C"
                sqlQuery = sqlQuery & " INNER JOIN (SELECT 상품코드, MAX(ID) AS MAX_ID FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고
                sqlQuery = sqlQuery & "                WHERE 재고기준일자=" & q_기초기간To
                sqlQuery = sqlQuery & "                AND 재고구분='4'"
                sqlQuery = sqlQuery & "                AND (상품AS현재고 <> 0 OR 상품데모현재고 <> 0 OR 상품수탁현재고 <> 0"
                sqlQuery = sqlQuery & "                        OR 상품데모출고수량 <> 0 OR 상품위탁출고수량 <> 0)"
                sqlQuery = sqlQuery & "                GROUP BY 상품코드"
                sqlQuery = sqlQuery & "            ) AS M ON C.ID=M.MAX_ID"
            End If
            sqlQuery = sqlQuery & ") AS A"
            sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            If Me.b기준일자사용 = False Then
                sqlQuery = sqlQuery & " WHERE A.재고기준일자=" & q_기초기간To
                sqlQuery = sqlQuery & " AND A.재고구분='4'"
            End If
            cmd.CommandText = sqlQuery
            ' The shared cmd doubles as the adapter's select command, and Fill loads the result
            ' into the shared dtb.
            adt.SelectCommand = cmd
            adt.Fill(dtb)
            ' For each product five rows are written, one per slip type (AS입고, 데모수탁, 판매수탁, 데모위탁,
            ' 판매위탁), each with the matching quantity and the same unit price, even when that
            ' quantity is 0.
            For r As Integer = 0 To dtb.Rows.Count - 1
                Dim row As DataRow = dtb.Rows(r)
                '
                sqlQuery = "INSERT INTO " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 전표종류,"
                sqlQuery = sqlQuery & " 상품코드, 수량, 단가, 이전단가, 공급가, 합계금액, 현재고, 폐기여부"
                sqlQuery = sqlQuery & ")"
                sqlQuery = sqlQuery & " VALUES ("
                sqlQuery = sqlQuery & " " & q_기말
                sqlQuery = sqlQuery & ", '1'"
                sqlQuery = sqlQuery & ", 0"
                ' agg기초 is the shared tail: 이전단가, 공급가, 합계금액 and 현재고 as 0, 폐기여부 'N', and the
                ' closing bracket. sqlQuery holds the shared head up to slip number 0.
                agg기초 = ", 0, 0, 0, 0, 'N'"
                agg기초 = agg기초 & ")"
                '
                agg입고 = ", '" & cls전표종류.AS입고 & "'"
                agg입고 = agg입고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg입고 = agg입고 & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                agg입고 = agg입고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg입고 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg데모수탁 = ", '" & cls전표종류.데모수탁 & "'"
                agg데모수탁 = agg데모수탁 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg데모수탁 = agg데모수탁 & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                agg데모수탁 = agg데모수탁 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg데모수탁 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg판매수탁 = ", '" & cls전표종류.판매수탁 & "'"
                agg판매수탁 = agg판매수탁 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg판매수탁 = agg판매수탁 & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                agg판매수탁 = agg판매수탁 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg판매수탁 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg데모출고 = ", '" & cls전표종류.데모위탁 & "'"
                agg데모출고 = agg데모출고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg데모출고 = agg데모출고 & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                agg데모출고 = agg데모출고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg데모출고 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg판매출고 = ", '" & cls전표종류.판매위탁 & "'"
                agg판매출고 = agg판매출고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg판매출고 = agg판매출고 & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                agg판매출고 = agg판매출고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg판매출고 & agg기초
                cmd.ExecuteNonQuery()
            Next
            ' Empties dtb so the later snapshot load does not append to these rows.
            dtb.Clear()
            '************************************************ 추가 끝

            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "차기 기초재고(상품 계정) 집계 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If

            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            ' Removes the next-year 상품 account opening rows in 계정원장, whichever step wrote them, so
            ' the value computed below replaces them.
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            With Common.g_작업환경.m_cls상품마스터_필드정보
                sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                sqlQuery = sqlQuery & " (거래일자,자료종류,계정코드,차변금액,대변금액,폐기여부)"
                ' The opening value is the sum of 수량×단가 over the opening 매입, 데모위탁 and 판매위탁 rows of
                ' products found in the master. Example: 매입 6 at 10000 plus 판매위탁 2 at 10000 give
                ' 차변 80000. AS입고, 데모수탁 and 판매수탁 rows add nothing.
                sqlQuery = sqlQuery & " SELECT 거래일자,자료종류,'" & cls계정코드.상품 & "' as 계정코드,SUM(수량*단가) as 차변금액,0 as 대변금액,'N' as 폐기여부"
                sqlQuery = sqlQuery & " FROM "
                sqlQuery = sqlQuery & " (SELECT * FROM " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & " WHERE "
                sqlQuery = sqlQuery & "     자료종류='1'"
                sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
                sqlQuery = sqlQuery & " AND (전표종류='" & cls전표종류.매입 & "'"
                sqlQuery = sqlQuery & "    OR 전표종류='" & cls전표종류.데모위탁 & "'"
                sqlQuery = sqlQuery & "    OR 전표종류='" & cls전표종류.판매위탁 & "'"
                sqlQuery = sqlQuery & "    )"
                sqlQuery = sqlQuery & " AND 수량<>0"
                sqlQuery = sqlQuery & " AND 폐기여부='N'"
                sqlQuery = sqlQuery & " ) A"
                sqlQuery = sqlQuery & " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON A." & "상품코드" & "=B." & .상품코드
                If Not .상품폐기여부 = "" Then sqlQuery = sqlQuery & " AND B." & .상품폐기여부 & "='N'"
                ' All rows share one date and one 자료종류, so the grouping yields at most one 상품 row,
                ' with no 거래처코드.
                sqlQuery = sqlQuery & " GROUP BY 거래일자, 자료종류"
            End With
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계 & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
            sqlQuery = sqlQuery & " (거래일자, 자료종류, 계정코드, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            ' Copies the 상품 opening into 계정일계 with 잔액 = 차변 - 대변; inside 차기이월 this row is later
            ' rebuilt by do기초잔액집계.
            sqlQuery = sqlQuery & " SELECT 거래일자,자료종류,계정코드, SUM(차변금액), SUM(대변금액), SUM(차변금액-대변금액), 'N', 'N'"
            sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
            sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 거래일자,자료종류,계정코드"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "차기 현재고 갱신 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If

            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
            ' Drops the next year's December 31 snapshot so it can be recounted from the next
            ' year's ledger, which now holds the new opening rows.
            sqlQuery = sqlQuery & " WHERE 재고기준일자=" & 기초기준일자
            sqlQuery = sqlQuery & " AND 재고구분='4'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '

            Select Case g_작업환경.DB종류
                Case "MDB"
                    agg입고 = ""
                Case Else
                    agg입고 = ""
                    ' The same signed rule as the opening query, applied to the next-year ledger
                    ' aliased 입출.
                    agg입고 = agg입고 & "case when 입출.전표종류='" & cls전표종류.매입 & "'"
                    agg입고 = agg입고 & "     or 입출.전표종류='" & cls전표종류.재고조정 & "' then 수량 else "
                    agg입고 = agg입고 & " (case when 입출.전표종류='" & cls전표종류.매출 & "'"
                    agg입고 = agg입고 & "           or 입출.전표종류='" & cls전표종류.AS선출고 & "' then -수량 else 0 end) end"

                    agg기초 = ""
                    agg기초 = agg기초 & "case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else "
                    agg기초 = agg기초 & " (case when 입출.전표종류='" & cls전표종류.AS출고 & "' then -수량 else 0 end) end"
                    '

                    agg데모수탁 = "case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                    agg판매수탁 = "case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                    agg데모출고 = "case when 입출.전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                    agg판매출고 = "case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"
            End Select

            ' Builds the snapshot for 기초기준일자. 상품현재고 is the signed sum of all next-year rows with
            ' 자료종류 '0' or '1' from the opening date to December 31, so transactions already
            ' entered for the next year are included; the other five columns start at 0. Example:
            ' an opening of 6 and a next-year 매출 of 2 give 4.
            sqlQuery = "insert into " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
            sqlQuery = sqlQuery & " (상품코드, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"
            sqlQuery = sqlQuery & " select 상품코드, "
            sqlQuery = sqlQuery & 기초기준일자 & " AS 재고기준일자, '4' AS 재고구분"
            sqlQuery = sqlQuery & " ,sum(" & agg입고 & ")"
            sqlQuery = sqlQuery & ", 0, 0, 0, 0, 0"
            sqlQuery = sqlQuery & " from " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            sqlQuery = sqlQuery & " where "
            sqlQuery = sqlQuery & "     자료종류 <='1'"
            sqlQuery = sqlQuery & " and 거래일자 >=" & q_기말
            sqlQuery = sqlQuery & " and 거래일자 <=" & 기초기준일자
            sqlQuery = sqlQuery & " and 폐기여부='N'"
            sqlQuery = sqlQuery & " group by 입출.상품코드"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            '************************************************ 2009.06.09. 추가
            '상품기타재고(AS재고, 데모, 수탁) 현재고 집계 및 삽입
            sqlQuery = "SELECT 상품코드"
            sqlQuery = sqlQuery & ", 상품as현재고, 상품데모현재고"
            sqlQuery = sqlQuery & ", 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
            ' Reads the closing year's December 31 snapshot rows with non-zero AS, demo or
            ' consignment quantities, whatever b기준일자사용 is.
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고
            sqlQuery = sqlQuery & " WHERE 재고기준일자=" & q_기초기간To
            sqlQuery = sqlQuery & " AND 재고구분='4'"
            sqlQuery = sqlQuery & " AND (상품AS현재고 <> 0 OR 상품데모현재고 <> 0 OR 상품수탁현재고 <> 0"
            sqlQuery = sqlQuery & "       OR 상품데모출고수량 <> 0 OR 상품위탁출고수량 <> 0)"
            cmd.CommandText = sqlQuery
            adt.SelectCommand = cmd
            ' Cleared again because Fill appends.
            dtb.Clear()
            adt.Fill(dtb)

            Dim bExistRecord As Boolean = False

            For r As Integer = 0 To dtb.Rows.Count - 1
                Dim row As DataRow = dtb.Rows(r)
                ' Per product: look for the snapshot row just written, then update it or insert a
                ' new one.
                bExistRecord = False

                '해당 상품기타재고가 이미 입력되었는지 확인
                sqlQuery = "SELECT * FROM " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                sqlQuery = sqlQuery & " WHERE 상품코드='" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                sqlQuery = sqlQuery & " AND 재고기준일자=" & 기초기준일자
                sqlQuery = sqlQuery & " AND 재고구분='4'"
                cmd.CommandText = sqlQuery
                ' The reader is closed before cmd runs the next statement, since both use the same
                ' command.
                rd = cmd.ExecuteReader
                If rd.HasRows Then bExistRecord = True
                rd.Close()

                '해당 상품기타재고가 아직 입력되지 않았다면 입력
                If Not bExistRecord Then
                    ' A product with no movement in the next year has no snapshot row, so one is
                    ' added with 상품현재고 0 and the carried quantities.
                    sqlQuery = "INSERT INTO " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    sqlQuery = sqlQuery & "(상품코드, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고"
                    sqlQuery = sqlQuery & " ,상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"
                    sqlQuery = sqlQuery & " VALUES ("
                    sqlQuery = sqlQuery & " '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                    sqlQuery = sqlQuery & ", " & 기초기준일자
                    sqlQuery = sqlQuery & ", 4"
                    sqlQuery = sqlQuery & ", 0"
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                    sqlQuery = sqlQuery & ")"
                Else
                    '해당 상품기타재고가 이미 입력되었다면 갱신
                    sqlQuery = "UPDATE " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    ' An existing row keeps its recounted 상품현재고; only the five other quantities
                    ' are overwritten with the closing-year values.
                    sqlQuery = sqlQuery & " SET "
                    sqlQuery = sqlQuery & "  상품AS현재고=" & cls공통.checknull(row("상품AS현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품데모현재고=" & cls공통.checknull(row("상품데모현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품수탁현재고=" & cls공통.checknull(row("상품수탁현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품데모출고수량=" & cls공통.checknull(row("상품데모출고수량"), "D")
                    sqlQuery = sqlQuery & ", 상품위탁출고수량=" & cls공통.checknull(row("상품위탁출고수량"), "D")
                    sqlQuery = sqlQuery & " WHERE 상품코드='" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                    sqlQuery = sqlQuery & " AND 재고기준일자=" & 기초기준일자
                    sqlQuery = sqlQuery & " AND 재고구분='4'"
                End If
                cmd.CommandText = sqlQuery
                cmd.ExecuteNonQuery()
            Next
            '************************************************ 추가 끝
        Catch ex As Exception
            ' Wraps the error with the last SQL set on cmd, which is the statement that failed
            ' when a database call threw.
            Throw New Exception(ex.ToString & vbCrLf & cmd.CommandText)
        End Try
    End Sub

    ''' <summary>
    ''' Carries stock forward through the same stages as do상품재고, but one query returns all six
    ''' quantities per product and the loop writes six opening rows for each product, 매입 included.
    ''' Its snapshot path takes every product that has a December 31 snapshot row, whether its
    ''' quantities are zero or not.
    ''' </summary>
    Private Sub do상품재고_old(Optional ByRef sb1 As StatusBar = Nothing)   '07.03.18.
        Dim q_기초기간From, q_기초기간To, q_기말, q_기초기간_기준일 As String
        Dim 기초기준일자 As String
        Dim dv부가세율 As Double
        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기초기간_기준일 = DbManager.DATE_QT & 당기연도.ToShortDateString & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        기초기준일자 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT

        dv부가세율 = (g_작업환경.d부가세율 + 100) / 100

        Dim sqlQuery As String
        Dim agg기초, agg입고, agg출고 As String
        Dim agg데모수탁, agg판매수탁, agg데모출고, agg판매출고 As String
        Try
            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "상품재고 이월 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If
            '

            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & "     자료종류='1'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = ""
            sqlQuery = sqlQuery & " SELECT A.*"
            sqlQuery = sqlQuery & ", (CASE WHEN B.매입가격세액포함='Y' THEN ROUND(B.매입가격/" & dv부가세율 & "," & g_작업환경.n소수점자릿수 & ")"
            sqlQuery = sqlQuery & "         ELSE (CASE WHEN B.매입가격 IS NULL THEN 0 ELSE B.매입가격 END) END) AS 매입가격"
            sqlQuery = sqlQuery & " FROM ("

            If Me.b기준일자사용 Then
                sqlQuery = sqlQuery & "SELECT 상품코드"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.매입 & "' OR 전표종류='" & cls전표종류.재고조정 & "' THEN 수량 ELSE"
                sqlQuery = sqlQuery & "    CASE WHEN 전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "' THEN -수량 ELSE"
                sqlQuery = sqlQuery & "    0 END"
                sqlQuery = sqlQuery & "  END ) AS 상품현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.AS입고 & "' THEN 수량 ELSE"
                sqlQuery = sqlQuery & "        CASE WHEN 전표종류='" & cls전표종류.AS출고 & "' THEN -수량 ELSE"
                sqlQuery = sqlQuery & "           0 END"
                sqlQuery = sqlQuery & "  END ) AS 상품AS현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모수탁 & "' THEN 수량 ELSE 0 END) AS 상품데모현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매수탁 & "' THEN 수량 ELSE 0 END) AS 상품수탁현재고"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.데모위탁 & "' THEN 수량 ELSE 0 END) AS 상품데모출고수량"
                sqlQuery = sqlQuery & ", SUM(CASE WHEN 전표종류='" & cls전표종류.판매위탁 & "' THEN 수량 ELSE 0 END) AS 상품위탁출고수량"
                sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & " WHERE "
                sqlQuery = sqlQuery & "     자료종류 <='1'"
                sqlQuery = sqlQuery & " AND 거래일자 >= " & q_기초기간From
                sqlQuery = sqlQuery & " AND 거래일자 < " & q_기초기간_기준일
                sqlQuery = sqlQuery & " AND 폐기여부='N'"
                sqlQuery = sqlQuery & " GROUP BY 상품코드"
            Else
                sqlQuery = sqlQuery & " SELECT C.* FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고 & " C"
                sqlQuery = sqlQuery & " INNER JOIN (SELECT 상품코드, MAX(ID) AS MAX_ID FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고
                sqlQuery = sqlQuery & "                WHERE 재고기준일자=" & q_기초기간To
                sqlQuery = sqlQuery & "                AND 재고구분='4'"
                sqlQuery = sqlQuery & "                GROUP BY 상품코드"
                sqlQuery = sqlQuery & "            ) AS M ON C.ID=M.MAX_ID"
            End If
            sqlQuery = sqlQuery & ") AS A"
            sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls상품매입가격.TBLNAME_상품매입가격 & " B ON A.상품코드=B.상품코드"
            If Me.b기준일자사용 = False Then
                sqlQuery = sqlQuery & " WHERE A.재고기준일자=" & q_기초기간To
                sqlQuery = sqlQuery & " AND A.재고구분='4'"
            End If
            cmd.CommandText = sqlQuery
            adt.SelectCommand = cmd
            adt.Fill(dtb)
            ' Six inserts per product: the 매입 row for ordinary stock, then the five other types,
            ' all with the same net price.
            For r As Integer = 0 To dtb.Rows.Count - 1
                Dim row As DataRow = dtb.Rows(r)
                '
                sqlQuery = "INSERT INTO " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 전표종류,"
                sqlQuery = sqlQuery & " 상품코드, 수량, 단가, 이전단가, 공급가, 합계금액, 현재고, 폐기여부"
                sqlQuery = sqlQuery & ")"
                sqlQuery = sqlQuery & " VALUES ("
                sqlQuery = sqlQuery & " " & q_기말
                sqlQuery = sqlQuery & ", '1'"
                sqlQuery = sqlQuery & ", 0"
                agg입고 = ", '" & cls전표종류.매입 & "'"
                agg입고 = agg입고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg입고 = agg입고 & ", " & cls공통.checknull(row("상품현재고"), "D")
                agg입고 = agg입고 & ", " & cls공통.checknull(row("매입가격"), "D")
                agg기초 = ", 0, 0, 0, 0, 'N'"
                agg기초 = agg기초 & ")"
                cmd.CommandText = sqlQuery & agg입고 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg입고 = ", '" & cls전표종류.AS입고 & "'"
                agg입고 = agg입고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg입고 = agg입고 & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                agg입고 = agg입고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg입고 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg데모수탁 = ", '" & cls전표종류.데모수탁 & "'"
                agg데모수탁 = agg데모수탁 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg데모수탁 = agg데모수탁 & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                agg데모수탁 = agg데모수탁 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg데모수탁 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg판매수탁 = ", '" & cls전표종류.판매수탁 & "'"
                agg판매수탁 = agg판매수탁 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg판매수탁 = agg판매수탁 & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                agg판매수탁 = agg판매수탁 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg판매수탁 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg데모출고 = ", '" & cls전표종류.데모위탁 & "'"
                agg데모출고 = agg데모출고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg데모출고 = agg데모출고 & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                agg데모출고 = agg데모출고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg데모출고 & agg기초
                cmd.ExecuteNonQuery()
                '
                agg판매출고 = ", '" & cls전표종류.판매위탁 & "'"
                agg판매출고 = agg판매출고 & ", '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                agg판매출고 = agg판매출고 & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                agg판매출고 = agg판매출고 & ", " & cls공통.checknull(row("매입가격"), "D")
                cmd.CommandText = sqlQuery & agg판매출고 & agg기초
                cmd.ExecuteNonQuery()
            Next
            dtb.Clear()

            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "차기 기초재고(상품 계정) 집계 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If

            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장 & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            With Common.g_작업환경.m_cls상품마스터_필드정보
                sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                sqlQuery = sqlQuery & " (거래일자,자료종류,계정코드,차변금액,대변금액,폐기여부)"
                sqlQuery = sqlQuery & " SELECT 거래일자,자료종류,'" & cls계정코드.상품 & "' as 계정코드,SUM(수량*단가) as 차변금액,0 as 대변금액,'N' as 폐기여부"
                sqlQuery = sqlQuery & " FROM "
                sqlQuery = sqlQuery & " (SELECT * FROM " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장
                sqlQuery = sqlQuery & " WHERE "
                sqlQuery = sqlQuery & "     자료종류='1'"
                sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
                sqlQuery = sqlQuery & " AND (전표종류='" & cls전표종류.매입 & "'"
                sqlQuery = sqlQuery & "    OR 전표종류='" & cls전표종류.데모위탁 & "'"
                sqlQuery = sqlQuery & "    OR 전표종류='" & cls전표종류.판매위탁 & "'"
                sqlQuery = sqlQuery & "    )"
                sqlQuery = sqlQuery & " AND 수량<>0"
                sqlQuery = sqlQuery & " AND 폐기여부='N'"
                sqlQuery = sqlQuery & " ) A"
                sqlQuery = sqlQuery & " INNER JOIN " & cls상품마스터.TBLNAME_상품마스터 & " B ON A." & "상품코드" & "=B." & .상품코드
                If Not .상품폐기여부 = "" Then sqlQuery = sqlQuery & " AND B." & .상품폐기여부 & "='N'"
                sqlQuery = sqlQuery & " GROUP BY 거래일자, 자료종류"
            End With
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계 & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
            sqlQuery = sqlQuery & " (거래일자, 자료종류, 계정코드, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
            sqlQuery = sqlQuery & " SELECT 거래일자,자료종류,계정코드, SUM(차변금액), SUM(대변금액), SUM(차변금액-대변금액), 'N', 'N'"
            sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
            sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.상품 & "'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 거래일자,자료종류,계정코드"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            If Not sb1 Is Nothing Then
                sb1.Panels(0).Text = "차기 현재고 갱신 중..."
                sb1.Refresh()
                Application.DoEvents()
            End If


            '
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
            sqlQuery = sqlQuery & " WHERE 재고기준일자=" & 기초기준일자
            sqlQuery = sqlQuery & " AND 재고구분='4'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            Select Case g_작업환경.DB종류
                Case "MDB"
                    agg입고 = ""
                Case Else
                    agg입고 = ""
                    agg입고 = agg입고 & "case when 입출.전표종류='" & cls전표종류.매입 & "'"
                    agg입고 = agg입고 & "     or 입출.전표종류='" & cls전표종류.재고조정 & "' then 수량 else "
                    agg입고 = agg입고 & " (case when 입출.전표종류='" & cls전표종류.매출 & "'"
                    agg입고 = agg입고 & "           or 입출.전표종류='" & cls전표종류.AS선출고 & "' then -수량 else 0 end) end"

                    agg기초 = ""
                    agg기초 = agg기초 & "case when 입출.전표종류='" & cls전표종류.AS입고 & "' then 수량 else "
                    agg기초 = agg기초 & " (case when 입출.전표종류='" & cls전표종류.AS출고 & "' then -수량 else 0 end) end"
                    '

                    agg데모수탁 = "case when 입출.전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
                    agg판매수탁 = "case when 입출.전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
                    agg데모출고 = "case when 입출.전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
                    agg판매출고 = "case when 입출.전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"
            End Select

            sqlQuery = "insert into " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
            sqlQuery = sqlQuery & " (상품코드, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"
            sqlQuery = sqlQuery & " select 상품코드, "
            sqlQuery = sqlQuery & 기초기준일자 & " AS 재고기준일자, '4' AS 재고구분"
            sqlQuery = sqlQuery & " ,sum(" & agg입고 & ")"
            sqlQuery = sqlQuery & ", 0, 0, 0, 0, 0"
            sqlQuery = sqlQuery & " from " & Me.m_대상DB & cls매입매출장.TBLNAME_매입매출장 & " 입출"
            sqlQuery = sqlQuery & " where "
            sqlQuery = sqlQuery & "     자료종류 <='1'"
            sqlQuery = sqlQuery & " and 거래일자 >=" & q_기말
            sqlQuery = sqlQuery & " and 거래일자 <=" & 기초기준일자
            sqlQuery = sqlQuery & " and 폐기여부='N'"
            sqlQuery = sqlQuery & " group by 입출.상품코드"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            '상품기타재고(AS재고, 데모, 수탁) 현재고 집계 및 삽입
            sqlQuery = "SELECT 상품코드"
            sqlQuery = sqlQuery & ", 상품as현재고, 상품데모현재고"
            sqlQuery = sqlQuery & ", 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls상품현재고.TBLNAME_상품현재고
            sqlQuery = sqlQuery & " WHERE 재고기준일자=" & q_기초기간To
            sqlQuery = sqlQuery & " AND 재고구분='4'"
            sqlQuery = sqlQuery & " AND (상품AS현재고 <> 0 OR 상품데모현재고 <> 0 OR 상품수탁현재고 <> 0"
            sqlQuery = sqlQuery & "       OR 상품데모출고수량 <> 0 OR 상품위탁출고수량 <> 0)"
            cmd.CommandText = sqlQuery
            adt.SelectCommand = cmd
            dtb.Clear()
            adt.Fill(dtb)

            Dim bExistRecord As Boolean = False

            For r As Integer = 0 To dtb.Rows.Count - 1
                Dim row As DataRow = dtb.Rows(r)
                bExistRecord = False

                sqlQuery = "SELECT * FROM " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                sqlQuery = sqlQuery & " WHERE 상품코드='" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                sqlQuery = sqlQuery & " AND 재고기준일자=" & 기초기준일자
                sqlQuery = sqlQuery & " AND 재고구분='4'"
                cmd.CommandText = sqlQuery
                rd = cmd.ExecuteReader
                If rd.HasRows Then bExistRecord = True
                rd.Close()

                If Not bExistRecord Then
                    sqlQuery = "INSERT INTO " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    sqlQuery = sqlQuery & "(상품코드, 재고기준일자, 재고구분, 상품현재고, 상품AS현재고, 상품데모현재고"
                    sqlQuery = sqlQuery & " ,상품수탁현재고, 상품데모출고수량, 상품위탁출고수량)"
                    sqlQuery = sqlQuery & " VALUES ("
                    sqlQuery = sqlQuery & " '" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                    sqlQuery = sqlQuery & ", " & 기초기준일자
                    sqlQuery = sqlQuery & ", 4"
                    sqlQuery = sqlQuery & ", 0"
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품AS현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품데모현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품수탁현재고"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품데모출고수량"), "D")
                    sqlQuery = sqlQuery & ", " & cls공통.checknull(row("상품위탁출고수량"), "D")
                    sqlQuery = sqlQuery & ")"
                Else
                    sqlQuery = "UPDATE " & Me.m_대상DB & cls상품현재고.TBLNAME_상품현재고
                    sqlQuery = sqlQuery & " SET "
                    sqlQuery = sqlQuery & "  상품AS현재고=" & cls공통.checknull(row("상품AS현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품데모현재고=" & cls공통.checknull(row("상품데모현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품수탁현재고=" & cls공통.checknull(row("상품수탁현재고"), "D")
                    sqlQuery = sqlQuery & ", 상품데모출고수량=" & cls공통.checknull(row("상품데모출고수량"), "D")
                    sqlQuery = sqlQuery & ", 상품위탁출고수량=" & cls공통.checknull(row("상품위탁출고수량"), "D")
                    sqlQuery = sqlQuery & " WHERE 상품코드='" & sqlStr(cls공통.checknull(row("상품코드"), "S")) & "'"
                    sqlQuery = sqlQuery & " AND 재고기준일자=" & 기초기준일자
                    sqlQuery = sqlQuery & " AND 재고구분='4'"
                End If
                cmd.CommandText = sqlQuery
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception
            ' Rethrows with the original error text only.
            Throw New Exception(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the next year's opening credit balances per customer in 거래처원장, then rebuilds the next
    ''' year's December 31 자료종류 '4' snapshot from them. It has no Try block, so errors go to 차기이월,
    ''' which rolls back.
    ''' </summary>
    Private Sub do거래처외상잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim q_기초기간From, q_기초기간To, q_기말, q_기초기간_기준일 As String   'q_기초기간_기준일 은 기초재고 계산을 위한 용도로만 사용..
        Dim 기초기준일자 As String

        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기초기간_기준일 = DbManager.DATE_QT & 당기연도.ToShortDateString & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        기초기준일자 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT

        Dim sqlQuery As String
        If Not sb1 Is Nothing Then
            sb1.Panels(0).Text = "외상잔액 이월 중..."
            sb1.Refresh()
            Application.DoEvents()
        End If
        '거래처원장 이월-----------------
        sqlQuery = "DELETE "
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & "     자료종류='1'"
        sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        ' Opening rows use 자료종류 '1', slip 0 and no 매입금액 or 매출금액, and each balance is netted onto
        ' one side.
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 거래처코드"
        sqlQuery = sqlQuery & ",매입금액, 매출금액"
        sqlQuery = sqlQuery & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        sqlQuery = sqlQuery & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT " & q_기말
        sqlQuery = sqlQuery & ",'1', 0, 거래처코드"
        sqlQuery = sqlQuery & ",0 , 0"
        ' Payables go to 외상매입대변 as 대변 - 차변, while receivables and card receivables go to their 차변
        ' column as 차변 - 대변. Example: 외상매출차변 500 and 외상매출대변 300 give an opening 외상매출차변 of 200; an
        ' overpayment gives a negative value.
        sqlQuery = sqlQuery & ",0 , 외상매입대변-외상매입차변, 외상매출차변-외상매출대변, 0"
        sqlQuery = sqlQuery & ",카드외상매출차변-카드외상매출대변, 0, 'N'"
        ' Recomputed path: the closing year's own opening row plus its 자료종류 '3' rows, summed per
        ' customer; customers whose balances net to 0 still get a row.
        If Me.b기준일자사용 Then
            '사용자지정기준일자로 계산
            sqlQuery = sqlQuery & " FROM ("
            sqlQuery = sqlQuery & " SELECT 거래처코드, SUM(외상매입차변) AS 외상매입차변, SUM(외상매입대변) AS 외상매입대변"
            sqlQuery = sqlQuery & "    , SUM(외상매출차변) AS 외상매출차변, SUM(외상매출대변) AS 외상매출대변"
            sqlQuery = sqlQuery & "    , SUM(카드외상매출차변) AS 카드외상매출차변, SUM(카드외상매출대변) AS 카드외상매출대변"
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls거래처원장.TBLNAME_거래처원장
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & " (자료종류='1'"
            sqlQuery = sqlQuery & "    AND 거래일자=" & q_기초기간From
            sqlQuery = sqlQuery & " )"
            sqlQuery = sqlQuery & " OR (자료종류='3'"
            sqlQuery = sqlQuery & "        AND 거래일자 >=" & q_기초기간From
            sqlQuery = sqlQuery & "        AND 거래일자 <=" & q_기초기간To
            sqlQuery = sqlQuery & " )"
            sqlQuery = sqlQuery & " GROUP BY 거래처코드"
            sqlQuery = sqlQuery & " ) A"
        Else
            ' Snapshot path: copies the closing year's December 31 자료종류 '4' rows that hold any
            ' non-zero credit column.
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls거래처원장.TBLNAME_거래처원장
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & "     자료종류='4'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기초기간To
            sqlQuery = sqlQuery & " AND (외상매입차변 <> 0 OR 외상매입대변 <> 0 OR 외상매출차변 <> 0 OR 외상매출대변 <> 0"
            sqlQuery = sqlQuery & "        OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
        End If
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        '
        sqlQuery = "DELETE "
        ' Replaces the next-year snapshot, which would otherwise still reflect the balances from
        ' before this carry-over.
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & "     자료종류='4'"
        sqlQuery = sqlQuery & " AND 거래일자=" & 기초기준일자
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 거래처코드"
        sqlQuery = sqlQuery & ",매입금액, 매출금액"
        sqlQuery = sqlQuery & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        sqlQuery = sqlQuery & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT " & 기초기준일자
        sqlQuery = sqlQuery & ",'4', 0, 거래처코드"
        sqlQuery = sqlQuery & ", 0, 0"
        ' Re-nets per customer over the opening row and the next-year rows with 자료종류 '0' or '1'.
        ' The opening row already has 0 on its other side, so summing again keeps the result
        ' correct. Example: an opening 외상매출차변 of 200, a later sale with 차변 100 and a receipt with
        ' 대변 50 give 250.
        sqlQuery = sqlQuery & ", 0, SUM(외상매입대변-외상매입차변), SUM(외상매출차변-외상매출대변), 0"
        sqlQuery = sqlQuery & ", SUM(카드외상매출차변-카드외상매출대변), 0, 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & "     자료종류<='1'"
        sqlQuery = sqlQuery & " AND 거래일자>=" & q_기말
        sqlQuery = sqlQuery & " AND 거래일자<=" & 기초기준일자
        sqlQuery = sqlQuery & " AND (외상매입차변 <> 0 OR 외상매입대변 <> 0 OR 외상매출차변 <> 0 OR 외상매출대변 <> 0"
        sqlQuery = sqlQuery & "        OR 카드외상매출차변 <> 0 OR 카드외상매출대변 <> 0)"
        sqlQuery = sqlQuery & " AND 폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 거래처코드"
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Rebuilds the same next-year December 31 snapshot as the end of do거래처외상잔액, but without its
    ''' non-zero filter. do카드잔액 calls it after merging card balances into the opening rows, so the
    ''' snapshot includes them.
    ''' </summary>
    Private Sub do거래처차기현외상잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim q_기초기간From, q_기초기간To, q_기말, q_기초기간_기준일 As String   'q_기초기간_기준일 은 기초재고 계산을 위한 용도로만 사용..
        Dim 기초기준일자 As String

        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기초기간_기준일 = DbManager.DATE_QT & 당기연도.ToShortDateString & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        기초기준일자 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT

        Dim sqlQuery As String
        If Not sb1 Is Nothing Then
            sb1.Panels(0).Text = "차기 현외상잔액 갱신 중..."
            sb1.Refresh()
            Application.DoEvents()
        End If

        '
        sqlQuery = "DELETE "
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & "     자료종류='4'"
        sqlQuery = sqlQuery & " AND 거래일자=" & 기초기준일자
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 거래처코드"
        sqlQuery = sqlQuery & ",매입금액, 매출금액"
        sqlQuery = sqlQuery & ",외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변"
        sqlQuery = sqlQuery & ",카드외상매출차변, 카드외상매출대변, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT " & 기초기준일자
        sqlQuery = sqlQuery & ",'4', 0, 거래처코드"
        sqlQuery = sqlQuery & ", 0, 0"
        sqlQuery = sqlQuery & ", 0, SUM(외상매입대변-외상매입차변), SUM(외상매출차변-외상매출대변), 0"
        sqlQuery = sqlQuery & ", SUM(카드외상매출차변-카드외상매출대변), 0, 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & "     자료종류<='1'"
        sqlQuery = sqlQuery & " AND 거래일자>=" & q_기말
        sqlQuery = sqlQuery & " AND 거래일자<=" & 기초기준일자
        sqlQuery = sqlQuery & " AND 폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 거래처코드"
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
    End Sub



    ''' <summary>
    ''' Carries each bank account's net balance into the next year's 계좌내역, then writes the matching
    ''' opening amounts to 계정일계 per account code and to 계정원장 per account code and customer.
    ''' </summary>
    Private Sub do계좌잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim q_기초기간From, q_기초기간To, q_기말 As String

        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT

        Dim sqlQuery As String
        Dim dta As Odbc.OdbcDataAdapter
        Dim dtb차변 As DataSet

        '
        '계좌잔액 이월
        If Not sb1 Is Nothing Then
            sb1.Panels(0).Text = "은행계좌 잔액 이월 중..."
            sb1.Refresh()
            Application.DoEvents()
        End If
        ' Clears earlier opening rows for the opening date before the new ones are inserted.
        sqlQuery = "DELETE "
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls은행계좌내역.TBLNAME_계좌내역
        sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 자료종류='1'"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls은행계좌내역.TBLNAME_계좌내역
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 계좌번호,"
        sqlQuery = sqlQuery & "적요, 입금액, 출금액, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT "
        sqlQuery = sqlQuery & q_기말
        sqlQuery = sqlQuery & ",'1', 0, 계좌번호,"
        ' The year's net is stored as one 입금 with 출금 0 and 적요 '전기이월'. Example: 입금 1000000 and 출금
        ' 400000 give 입금 600000.
        sqlQuery = sqlQuery & "'전기이월', SUM(입금액-출금액), 0, 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls은행계좌내역.TBLNAME_계좌내역
        sqlQuery = sqlQuery & " WHERE 거래일자 >=" & q_기초기간From
        sqlQuery = sqlQuery & " AND 거래일자 <=" & q_기초기간To
        ' Taking 자료종류 '0' and '1' includes the closing year's own opening row, so balances
        ' accumulate from year to year.
        sqlQuery = sqlQuery & " AND 자료종류 <='1'"
        sqlQuery = sqlQuery & " AND 폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 계좌번호"
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        '
        '거래처가 없는 계정별 차대변 금액 집계 데이터 생성
        dta = New Odbc.OdbcDataAdapter
        dtb차변 = New DataSet
        Dim b계정원장존재 As Boolean = False
        ' Totals the new opening rows per ledger account, found through the bank account's 예금종류 in
        ' the closing-year tables, together with the account's 차대변구분.
        sqlQuery = "SELECT"
        sqlQuery = sqlQuery & " 종류.계정코드"
        sqlQuery = sqlQuery & ", SUM(내역.입금액) AS 입금액합계, SUM(내역.출금액) AS 출금액합계"
        sqlQuery = sqlQuery & ", 계정.차대변구분"
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls은행계좌내역.TBLNAME_계좌내역 & " 내역"
        ' The INNER JOIN drops opening rows whose 계좌번호 has no 은행계좌 record; a missing 예금종류 or 계정과목
        ' leaves 계정코드 NULL.
        sqlQuery = sqlQuery & " INNER JOIN " & Me.m_원본DB & cls은행계좌.TBLNAME_은행계좌 & " 계좌 ON 내역.계좌번호=계좌.계좌번호"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 종류.계정코드=계정.계정코드"
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & " 내역.거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 내역.자료종류='1'"
        sqlQuery = sqlQuery & " AND 내역.폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 종류.계정코드, 계정.차대변구분"
        cmd.CommandText = sqlQuery
        dta.SelectCommand = cmd
        ' Cleared before filling table "1" because Fill appends.
        dtb차변.Clear()
        dta.Fill(dtb차변, "1")

        '계정별 차대변 금액 집계 데이터로
        '계정일계 테이블 갱신
        Dim 입금, 출금, 잔액 As Double
        Dim 차대변구분 As String
        Dim 계정코드 As String
        Dim rw차변 As DataRow
        입금 = 0
        출금 = 0
        잔액 = 0
        For rr As Integer = 0 To dtb차변.Tables("1").Rows.Count - 1
            rw차변 = dtb차변.Tables("1").Rows(rr)
            계정코드 = Trim(cls공통.checknull(rw차변("계정코드"), "S"))
            ' Rows without an account code cannot be posted, so they are skipped.
            If 계정코드 = "" Then Continue For
            입금 = cls공통.checknull(rw차변("입금액합계"), "D")
            출금 = cls공통.checknull(rw차변("출금액합계"), "D")
            차대변구분 = Trim(cls공통.checknull(rw차변("차대변구분"), "S"))
            ' 차 accounts keep 입금 - 출금 and all others 출금 - 입금. Example: 입금 600000 and 출금 0 on a 차
            ' account give 잔액 600000.
            If 차대변구분 = "차" Then
                잔액 = 입금 - 출금
            Else '대변
                잔액 = 출금 - 입금
            End If
            '
            cmd.CommandText = "select * from " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계 & " where 계정코드='" & sqlStr(계정코드) & "'" & " and 거래일자=" & q_기말 & " and 자료종류='1'"
            ' Upserts the 계정일계 opening row for this account, closing the reader in both branches
            ' before cmd is reused. do기초잔액집계 later deletes and rebuilds every opening 계정일계 row
            ' from 계정원장.
            rd = cmd.ExecuteReader
            If rd.HasRows Then
                rd.Close()
                cmd.CommandText = "update " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계 & " set 차변금액=" & 입금 & ", 대변금액=" & 출금 & ",잔액=" & 잔액 _
                & " where 계정코드='" & sqlStr(계정코드) & "'" & " and 거래일자=" & q_기말 & " and 자료종류='1'"
            Else
                rd.Close()
                cmd.CommandText = "insert into " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계 & "(계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)" _
                & " values (" & "'" & sqlStr(계정코드) & "'" & ", " & q_기말 & ", '1'" & ", " & 입금 & ", " & 출금 & ", " & 잔액 & ")"
            End If
            cmd.ExecuteNonQuery()
        Next

        '기초잔액 대입
        '거래처가 있는 경우 계정별 차대변 금액 계산 데이터 생성
        sqlQuery = "SELECT"
        ' The second pass totals the same opening rows per account code and per 거래처코드 of 계좌내역, for
        ' 계정원장.
        sqlQuery = sqlQuery & " 종류.계정코드"
        sqlQuery = sqlQuery & ", 내역.거래처코드"
        sqlQuery = sqlQuery & ", SUM(내역.입금액) AS 입금액합계, SUM(내역.출금액) AS 출금액합계"
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls은행계좌내역.TBLNAME_계좌내역 & " 내역"
        ' Both joins are LEFT here, so rows without an 은행계좌 match still appear, with a NULL 계정코드,
        ' and the loop skips them.
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls은행계좌.TBLNAME_은행계좌 & " 계좌 ON 내역.계좌번호=계좌.계좌번호"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류"
        sqlQuery = sqlQuery & " WHERE "
        sqlQuery = sqlQuery & " 내역.거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 내역.자료종류='1'"
        sqlQuery = sqlQuery & " AND 내역.폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 종류.계정코드, 내역.거래처코드"
        cmd.CommandText = sqlQuery

        dta.SelectCommand = cmd
        dtb차변.Clear()
        dta.Fill(dtb차변, "1")

        '계정원장 테이블에
        '기초잔액 대입
        Dim 거래처코드 As String
        Dim sql_AS_대변 As String
        입금 = 0
        출금 = 0
        잔액 = 0
        For rr As Integer = 0 To dtb차변.Tables("1").Rows.Count - 1
            rw차변 = dtb차변.Tables("1").Rows(rr)
            계정코드 = Trim(cls공통.checknull(rw차변("계정코드"), "S"))
            거래처코드 = Trim(cls공통.checknull(rw차변("거래처코드"), "S"))
            If 계정코드 = "" Then Continue For
            입금 = cls공통.checknull(rw차변("입금액합계"), "D")
            출금 = cls공통.checknull(rw차변("출금액합계"), "D")
            '
            sql_AS_대변 = "SELECT 계정코드 FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장 & " 원장"
            sql_AS_대변 = sql_AS_대변 & " WHERE 원장.거래일자=" & q_기말
            sql_AS_대변 = sql_AS_대변 & " AND 원장.자료종류='1'"
            sql_AS_대변 = sql_AS_대변 & " AND 원장.거래처코드='" & sqlStr(거래처코드) & "'"
            sql_AS_대변 = sql_AS_대변 & " AND 원장.계정코드='" & sqlStr(계정코드) & "'"
            sql_AS_대변 = sql_AS_대변 & " AND 원장.폐기여부='N'"
            '
            cmd.CommandText = sql_AS_대변

            rd = cmd.ExecuteReader
            ' b계정원장존재 is True when no matching row was found, so True leads to an insert and False
            ' to an update.
            b계정원장존재 = True
            If rd.HasRows Then b계정원장존재 = False
            rd.Close()
            If b계정원장존재 Then '새로 입력
                ' A new row for the opening date, slip 0, with the 입금 total as 차변 and the 출금 total
                ' as 대변, not netted by side.
                sql_AS_대변 = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                sql_AS_대변 = sql_AS_대변 & " (거래일자, 자료종류, 전표번호, 거래처코드, 계정코드, 적요, 차변금액, 대변금액, 폐기여부)"
                sql_AS_대변 = sql_AS_대변 & " VALUES ("
                sql_AS_대변 = sql_AS_대변 & q_기말
                sql_AS_대변 = sql_AS_대변 & ",'1'"
                sql_AS_대변 = sql_AS_대변 & ",0"
                sql_AS_대변 = sql_AS_대변 & ",'" & sqlStr(거래처코드) & "'"
                sql_AS_대변 = sql_AS_대변 & ",'" & sqlStr(계정코드) & "'"
                sql_AS_대변 = sql_AS_대변 & ",'기초잔액: 계좌 기초잔액에서 집계 대입'"
                sql_AS_대변 = sql_AS_대변 & "," & 입금
                sql_AS_대변 = sql_AS_대변 & "," & 출금
                sql_AS_대변 = sql_AS_대변 & ",'N'"
                sql_AS_대변 = sql_AS_대변 & ")"
            Else '수정
                ' An existing opening row for the same customer and account is overwritten with
                ' the bank totals, not added to.
                sql_AS_대변 = "UPDATE " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                sql_AS_대변 = sql_AS_대변 & " SET "
                sql_AS_대변 = sql_AS_대변 & " 적요='기초잔액: 계좌 기초잔액에서 집계 대입'"
                sql_AS_대변 = sql_AS_대변 & ", 차변금액=" & 입금
                sql_AS_대변 = sql_AS_대변 & ", 대변금액=" & 출금
                sql_AS_대변 = sql_AS_대변 & " WHERE 거래일자=" & q_기말
                sql_AS_대변 = sql_AS_대변 & " AND 자료종류='1'"
                sql_AS_대변 = sql_AS_대변 & " AND 거래처코드='" & sqlStr(거래처코드) & "'"
                sql_AS_대변 = sql_AS_대변 & " AND 계정코드='" & sqlStr(계정코드) & "'"
                sql_AS_대변 = sql_AS_대변 & " AND 폐기여부='N'"
            End If
            cmd.CommandText = sql_AS_대변
            cmd.ExecuteNonQuery()
        Next
    End Sub


    ''' <summary>
    ''' Carries card balances into the next year's 카드내역 and moves the card sale totals into the
    ''' 거래처원장 opening rows. It then rebuilds the customer snapshot and rewrites the 외상매출금 opening in
    ''' 계정원장 and 계정일계 from the customer openings. All statements share one Try that rethrows with
    ''' sqlQuery attached.
    ''' </summary>
    Private Sub do카드잔액(Optional ByRef sb1 As StatusBar = Nothing)
        Dim q_기초기간From, q_기초기간To, q_기말 As String
        Dim 기초기준일자 As String
        '
        Dim sqlQuery As String
        '


        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        기초기준일자 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT

        '
        '카드매출금 잔액 이월
        '
        If Not sb1 Is Nothing Then
            sb1.Panels(0).Text = "카드매출잔액 이월 중..."
            sb1.Refresh()
            Application.DoEvents()
        End If
        Try
            '차기 카드내역에 입력. ---------------------------
            sqlQuery = "DELETE "
            sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls카드내역.TBLNAME_카드내역
            sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            ' Clears earlier opening card rows for the opening date.
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            ' Sale-card rows are copied one by one with their original slip numbers when they are
            ' unsettled, or when they were settled on or after next January 1. For example, a
            ' December 28 sale settled on January 3 is carried over with 입출금여부 'N'.
            ' Only the year's own rows ('0') are read: the card dialog settles only those, so an
            ' opening row keeps 입출금여부 'N' and would come back every year.
            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls카드내역.TBLNAME_카드내역
            sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            sqlQuery = sqlQuery & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            sqlQuery = sqlQuery & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"
            sqlQuery = sqlQuery & "(SELECT "
            sqlQuery = sqlQuery & q_기말
            sqlQuery = sqlQuery & ",'1', 전표번호, 전표종류, 거래처코드,"
            sqlQuery = sqlQuery & "카드구분,카드번호,카드거래종류,'전기이월', 거래금액,"
            sqlQuery = sqlQuery & "입출금액, 카드수수료율, 0, 'N', 'N'"
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls카드내역.TBLNAME_카드내역
            sqlQuery = sqlQuery & " WHERE 거래일자 >=" & q_기초기간From
            sqlQuery = sqlQuery & " AND 거래일자 <=" & q_기초기간To
            sqlQuery = sqlQuery & " AND 자료종류 ='0'"
            sqlQuery = sqlQuery & " AND 카드구분 ='" & cls카드구분.판매 & "'"
            sqlQuery = sqlQuery & " AND (입출금여부='N'"
            sqlQuery = sqlQuery & "       OR (입출금여부='Y' AND 관련일자 >= " & q_기말 & " AND 관련전표번호 <> 0 )"
            sqlQuery = sqlQuery & " )"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            sqlQuery = sqlQuery & ")"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            ' Purchase-card rows are totalled per card, customer, slip type and fee rate; the
            ' outstanding amount 거래금액 - 입출금액 is stored as 거래금액, with 입출금액 0.
            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls카드내역.TBLNAME_카드내역
            sqlQuery = sqlQuery & "(거래일자, 자료종류, 전표번호, 전표종류, 거래처코드,"
            sqlQuery = sqlQuery & "카드구분, 카드번호, 카드거래종류, 적요, 거래금액,"
            sqlQuery = sqlQuery & "입출금액, 카드수수료율, 카드수수료, 입출금여부, 폐기여부)"
            sqlQuery = sqlQuery & "(SELECT "
            sqlQuery = sqlQuery & q_기말
            ' MAX(전표번호) keeps one slip number for the group. Example: purchases of 300 and 200
            ' with 입출금액 300 and 0 give one row with 거래금액 200.
            sqlQuery = sqlQuery & ",'1', MAX(전표번호), 전표종류, 거래처코드,"
            sqlQuery = sqlQuery & "카드구분,카드번호,카드거래종류,'전기이월', SUM(거래금액-입출금액), 0"
            sqlQuery = sqlQuery & ", 카드수수료율, 0, 'N', 'N'"
            sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls카드내역.TBLNAME_카드내역
            ' There is no 자료종류 filter here, so the closing year's own opening rows dated January 1
            ' are part of the sum.
            sqlQuery = sqlQuery & " WHERE 거래일자 >=" & q_기초기간From
            sqlQuery = sqlQuery & " AND 거래일자 <=" & q_기초기간To
            sqlQuery = sqlQuery & " AND 카드구분='" & cls카드구분.구매 & "'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 카드수수료율"
            sqlQuery = sqlQuery & ")"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()

            Dim dta As New Odbc.OdbcDataAdapter
            Dim dst As New DataSet
            Dim rw As DataRow
            Dim i As Integer
            Dim sql_as카드, sql_as외상 As String

            '카드외상매출차변, 카드외상매출대변 초기화
            sqlQuery = "UPDATE " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
            ' Resets the card columns on every next-year opening customer row, so only the card
            ' totals below remain and any card values from do거래처외상잔액 are replaced.
            sqlQuery = sqlQuery & " SET 카드외상매출차변=0,카드외상매출대변=0"
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & "     자료종류='1'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = " SELECT 거래처코드, SUM(거래금액) AS 거래금액합계"
            ' Sums, per customer, the full 거래금액 of the sale-card rows just carried over.
            sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls카드내역.TBLNAME_카드내역
            sqlQuery = sqlQuery & " WHERE 거래일자 =" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류 = '1'"
            sqlQuery = sqlQuery & " AND 카드구분 ='" & cls카드구분.판매 & "'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            sqlQuery = sqlQuery & " GROUP BY 거래처코드"
            cmd.CommandText = sqlQuery
            dta.SelectCommand = cmd
            dst.Clear()
            dta.Fill(dst, "1")
            '기존 거래처원장에 존재하면 기존테이블에 업데이트, 아니면 새로 입력
            For i = 0 To dst.Tables("1").Rows.Count - 1
                ' Per customer: update the opening row's 카드외상매출차변 if that row exists, otherwise
                ' insert a row with every other amount 0.
                rw = dst.Tables("1").Rows(i)
                sql_as카드 = "SELECT 카드외상매출차변 FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
                sql_as카드 = sql_as카드 & " WHERE "
                sql_as카드 = sql_as카드 & "     거래처코드='" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                sql_as카드 = sql_as카드 & " AND 자료종류='1'"
                sql_as카드 = sql_as카드 & " AND 거래일자=" & q_기말
                cmd.CommandText = sql_as카드
                dta.SelectCommand = cmd
                ' Table "2" does not exist on the first pass, so the name lookup yields Nothing;
                ' on later passes it is cleared so the count reflects only this customer.
                If Not dst.Tables("2") Is Nothing Then dst.Tables("2").Clear()
                dta.Fill(dst, "2")
                If dst.Tables("2").Rows.Count > 0 Then
                    sql_as카드 = "UPDATE " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    sql_as카드 = sql_as카드 & " SET 카드외상매출차변=" & cls공통.checknull(rw("거래금액합계"), "D")
                    sql_as카드 = sql_as카드 & " WHERE "
                    sql_as카드 = sql_as카드 & "     거래처코드='" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                    sql_as카드 = sql_as카드 & " AND 자료종류='1'"
                    sql_as카드 = sql_as카드 & " AND 거래일자=" & q_기말
                Else
                    sql_as카드 = "INSERT INTO " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
                    sql_as카드 = sql_as카드 & "(거래일자,자료종류,거래처코드,카드외상매출차변, 카드외상매출대변"
                    sql_as카드 = sql_as카드 & "   , 매입금액, 매출금액, 외상매입차변, 외상매입대변"
                    sql_as카드 = sql_as카드 & "   , 외상매출차변, 외상매출대변"
                    sql_as카드 = sql_as카드 & ")"
                    sql_as카드 = sql_as카드 & "VALUES("
                    sql_as카드 = sql_as카드 & q_기말
                    sql_as카드 = sql_as카드 & ",'1'"
                    sql_as카드 = sql_as카드 & ",'" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                    sql_as카드 = sql_as카드 & "," & cls공통.checknull(rw("거래금액합계"), "D")
                    sql_as카드 = sql_as카드 & ", 0"
                    sql_as카드 = sql_as카드 & ", 0, 0, 0, 0"
                    sql_as카드 = sql_as카드 & ", 0, 0"
                    sql_as카드 = sql_as카드 & ")"
                End If
                cmd.CommandText = sql_as카드
                cmd.ExecuteNonQuery()
            Next
            '
            '현외상잔액 이월
            do거래처차기현외상잔액(sb1)
            '
            '외상매출금 계정원장에 이월금액 반영
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
            ' Every 외상매출금 opening row is deleted, including any written by the account steps, so
            ' the customer openings become its only source.
            sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = "SELECT 거래처코드, SUM(외상매출차변+카드외상매출차변) AS 외상매출차변합계, SUM(외상매출대변+카드외상매출대변) AS 외상매출대변합계 FROM " & Me.m_대상DB & cls거래처원장.TBLNAME_거래처원장
            ' Per customer, 차변 is 외상매출차변 + 카드외상매출차변 and 대변 is the sum of the two 대변 columns.
            ' Example: 200 in credit sales plus 150 in card sales give 차변 350.
            sqlQuery = sqlQuery & " WHERE "
            sqlQuery = sqlQuery & "     자료종류='1'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
            sqlQuery = sqlQuery & " GROUP BY 거래처코드"
            ' Customers with both totals 0 produce no account row.
            sqlQuery = sqlQuery & " HAVING SUM(외상매출차변+카드외상매출차변) <> 0 OR SUM(외상매출대변+카드외상매출대변) <> 0"
            cmd.CommandText = sqlQuery
            dta.SelectCommand = cmd
            dst.Clear()
            dta.Fill(dst, "1")
            For i = 0 To dst.Tables("1").Rows.Count - 1
                rw = dst.Tables("1").Rows(i)
                sql_as외상 = "SELECT 차변금액 FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                sql_as외상 = sql_as외상 & " WHERE 거래일자=" & q_기말
                sql_as외상 = sql_as외상 & " AND 자료종류='1'"
                sql_as외상 = sql_as외상 & " AND 거래처코드='" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                sql_as외상 = sql_as외상 & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
                sql_as외상 = sql_as외상 & " AND 폐기여부='N'"
                cmd.CommandText = sql_as외상
                dta.SelectCommand = cmd
                If Not dst.Tables("2") Is Nothing Then dst.Tables("2").Clear()
                dta.Fill(dst, "2")
                ' Update when an active 외상매출금 opening row exists for the customer, otherwise
                ' insert one.
                If dst.Tables("2").Rows.Count > 0 Then
                    sql_as외상 = "UPDATE " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                    sql_as외상 = sql_as외상 & " SET 차변금액=" & cls공통.checknull(rw("외상매출차변합계"), "D")
                    sql_as외상 = sql_as외상 & " , 대변금액=" & cls공통.checknull(rw("외상매출대변합계"), "D")
                    sql_as외상 = sql_as외상 & " WHERE 거래일자=" & q_기말
                    sql_as외상 = sql_as외상 & " AND 자료종류='1'"
                    sql_as외상 = sql_as외상 & " AND 거래처코드='" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                    sql_as외상 = sql_as외상 & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
                    sql_as외상 = sql_as외상 & " AND 폐기여부='N'"
                Else
                    sql_as외상 = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
                    sql_as외상 = sql_as외상 & "(거래일자,자료종류,거래처코드,계정코드, 차변금액, 대변금액, 폐기여부)"
                    sql_as외상 = sql_as외상 & "VALUES("
                    sql_as외상 = sql_as외상 & q_기말
                    sql_as외상 = sql_as외상 & ",'1'"
                    sql_as외상 = sql_as외상 & ",'" & sqlStr(cls공통.checknull(rw("거래처코드"), "S")) & "'"
                    sql_as외상 = sql_as외상 & ",'" & cls계정코드.외상매출금 & "'"
                    sql_as외상 = sql_as외상 & "," & cls공통.checknull(rw("외상매출차변합계"), "D")
                    sql_as외상 = sql_as외상 & "," & cls공통.checknull(rw("외상매출대변합계"), "D")
                    sql_as외상 = sql_as외상 & ",'N')"
                End If
                cmd.CommandText = sql_as외상
                cmd.ExecuteNonQuery()
            Next


            '
            '외상매출금 계정일계에 반영
            sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
            ' Replaces the 외상매출금 total in 계정일계, where 잔액 is 차변 - 대변.
            sqlQuery = sqlQuery & " WHERE 계정코드='" & cls계정코드.외상매출금 & "'"
            sqlQuery = sqlQuery & " AND 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
            '
            sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
            sqlQuery = sqlQuery & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액)"
            sqlQuery = sqlQuery & " SELECT '" & cls계정코드.외상매출금 & "' as 계정코드, " & q_기말 & " as 거래일자,'1' as 자료종류"
            sqlQuery = sqlQuery & ", SUM(차변금액) AS 차변금액, SUM(대변금액) AS 대변금액, SUM(차변금액-대변금액) AS 잔액"
            sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
            sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
            sqlQuery = sqlQuery & " AND 자료종류='1'"
            sqlQuery = sqlQuery & " AND 계정코드='" & cls계정코드.외상매출금 & "'"
            sqlQuery = sqlQuery & " AND 폐기여부='N'"
            ' Outside MySQL the aggregate runs without GROUP BY, which yields one row with NULL
            ' sums even when no 외상매출금 row exists; with the GROUP BY, no row is produced in that
            ' case.
            If g_작업환경.isDB_MYSQL() Then
                sqlQuery = sqlQuery & " GROUP BY 계정코드,거래일자,자료종류"
            End If
            cmd.CommandText = sqlQuery
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The attached text is whatever sqlQuery held last.
            Throw New Exception(ex.ToString & vbCrLf & sqlQuery)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every next-year opening row in 계정원장, whatever the account, so the account steps that
    ''' follow insert into an empty opening date.
    ''' </summary>
    Private Sub delete기초계정잔액()
        Dim q_기초기간From, q_기초기간To, q_기말 As String
        Dim sqlQuery As String

        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT

        sqlQuery = "DELETE "
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
        sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 자료종류='1'"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Carries the accounts whose 대분류 has 상위식별자 str식별자 into the next year's 계정원장, then posts their
    ''' totals to 계정일계. It only inserts, so it relies on delete기초계정잔액 having emptied the opening
    ''' date first.
    ''' </summary>
    Private Sub do계정잔액(ByVal str식별자 As String, Optional ByRef sb1 As System.Windows.Forms.StatusBar = Nothing)
        '1.자산, 2. 부채, 3. 자본, 4. 손익계산서 발생계정
        Dim q_기초기간From, q_기초기간To, q_기말 As String
        Dim sqlQuery As String
        q_기초기간From = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        q_기초기간To = DbManager.DATE_QT & Format(당기연도.Year, "0000") & "-12-31" & DbManager.DATE_QT
        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT

        '
        If Not sb1 Is Nothing Then
            sb1.Panels(0).Text = str식별자 & " 계정 이월 중..."
            Application.DoEvents()
        End If
        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 계정코드, 거래처코드"
        sqlQuery = sqlQuery & ",차변금액, 대변금액, 적요, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT "
        sqlQuery = sqlQuery & q_기말
        sqlQuery = sqlQuery & ",'1', 원장.계정코드, 원장.거래처코드"
        ' Each balance is netted onto the account's own side. Example: a 차 account with 차변 900 and
        ' 대변 400 gets 차변 500 and 대변 0, while a 대 account with the same figures gets 대변 -500.
        ' Accounts with neither side marker get 0 on both sides.
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
        sqlQuery = sqlQuery & ",'전기이월', 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
        ' Uses 자료종류 '0' and '1' rows over the whole closing year, so the closing year's own
        ' opening is included and balances accumulate.
        sqlQuery = sqlQuery & " WHERE 원장.거래일자 >=" & q_기초기간From
        sqlQuery = sqlQuery & " AND 원장.거래일자 <=" & q_기초기간To
        sqlQuery = sqlQuery & " AND 원장.자료종류 <='1'"
        sqlQuery = sqlQuery & " AND 원장.폐기여부='N'"
        ' A WHERE condition on the left-joined 분류 drops ledger rows whose account has no 대분류
        ' match.
        sqlQuery = sqlQuery & " AND 분류.상위식별자='" & str식별자 & "'"
        Select Case str식별자
            Case "자산"
                '현금및가등가물 그룹의 경우 개별 대분류에 백분율이 할당되어 있지 않아 별도 백분율 적용 불필요. 이후 벌도로 집계.
                sqlQuery = sqlQuery & " AND 계정.그룹식별자 <> '현금및등가물'"
                ' For 자산, the 현금및등가물 group, the 재고자산 class and 계정대분류 '17' and '18' are left out of
                ' this per-customer insert; the second insert writes them per account.
                sqlQuery = sqlQuery & " AND 분류.식별자 <> '재고자산'"
                sqlQuery = sqlQuery & " AND 계정.계정대분류 <> '17'"
                sqlQuery = sqlQuery & " AND 계정.계정대분류 <> '18'"
            Case "부채"
                ' For 부채, the 예수금 group is likewise left to the second insert.
                sqlQuery = sqlQuery & " AND 계정.그룹식별자 <> '예수금'"
        End Select

        ' One row per account and customer code, so openings are kept at customer level.
        sqlQuery = sqlQuery & " GROUP BY 원장.계정코드, 원장.거래처코드"
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()


        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장
        ' For 자산 and 부채, the filters below select exactly the accounts the first insert excluded.
        ' These are totalled per account without a customer code. For 자본 the filter matches no
        ' row, because the first insert already wrote those accounts.
        sqlQuery = sqlQuery & "(거래일자, 자료종류, 계정코드"
        sqlQuery = sqlQuery & ",차변금액, 대변금액, 적요, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT "
        sqlQuery = sqlQuery & q_기말
        sqlQuery = sqlQuery & ",'1', 원장.계정코드"
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
        sqlQuery = sqlQuery & ",'전기이월', 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
        sqlQuery = sqlQuery & " WHERE 원장.거래일자 >=" & q_기초기간From
        sqlQuery = sqlQuery & " AND 원장.거래일자 <=" & q_기초기간To
        sqlQuery = sqlQuery & " AND 원장.자료종류 <='1'"
        sqlQuery = sqlQuery & " AND 원장.폐기여부='N'"
        sqlQuery = sqlQuery & " AND 분류.상위식별자='" & str식별자 & "'"
        Select Case str식별자
            Case "자산"
                '현금및가등가물 그룹의 경우 개별 대분류에 백분율이 할당되어 있지 않아 별도 백분율 적용 불필요. 이후 벌도로 집계.
                sqlQuery = sqlQuery & " AND (계정.그룹식별자 = '현금및등가물'"
                sqlQuery = sqlQuery & "    OR 분류.식별자 = '재고자산'"
                sqlQuery = sqlQuery & "    OR 계정.계정대분류 = '17'"
                sqlQuery = sqlQuery & "    OR 계정.계정대분류 = '18'"
                sqlQuery = sqlQuery & ")"
            Case "부채"
                sqlQuery = sqlQuery & " AND 계정.그룹식별자 = '예수금'"
            Case "자본"
                sqlQuery = sqlQuery & " AND 1=0"
        End Select

        sqlQuery = sqlQuery & " GROUP BY 원장.계정코드"
        sqlQuery = sqlQuery & ")"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
        ' Posts per-account totals to 계정일계 from the rows dated q_기말, read through m_원본DB; with the
        ' constructor defaults both prefixes name the same database, and these are the rows just
        ' inserted.
        sqlQuery = sqlQuery & "(계정코드, 거래일자, 자료종류"
        sqlQuery = sqlQuery & ",차변금액, 대변금액, 잔액, 폐기여부)"
        sqlQuery = sqlQuery & "(SELECT 원장.계정코드, " & q_기말
        sqlQuery = sqlQuery & ",'1'"
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 0 END)"
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='대' THEN 원장.대변금액-원장.차변금액 ELSE 0 END)"
        ' 잔액 is the signed balance: 차변 - 대변 for 차 accounts and 대변 - 차변 for the rest.
        sqlQuery = sqlQuery & ",SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액 ELSE 원장.대변금액-원장.차변금액 END)"
        sqlQuery = sqlQuery & ",'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_원본DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정대분류.TBLNAME_계정대분류 & " 분류 ON 계정.계정대분류=분류.계정대분류"
        sqlQuery = sqlQuery & " WHERE 원장.거래일자 =" & q_기말
        sqlQuery = sqlQuery & " AND 원장.자료종류 ='1'"
        sqlQuery = sqlQuery & " AND 원장.폐기여부='N'"
        sqlQuery = sqlQuery & " AND 분류.상위식별자='" & str식별자 & "'"
        sqlQuery = sqlQuery & " GROUP BY 원장.계정코드"
        sqlQuery = sqlQuery & ")"

        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Each of the three wrappers passes a fixed str식별자 (자산, 부채 or 자본) to do계정잔액.
    ''' </summary>
    Private Sub do자산계정(Optional ByRef sb1 As StatusBar = Nothing)
        '1.자산, 2. 부채, 3. 자본, 4. 손익계산서 발생계정
        do계정잔액("자산", sb1)
    End Sub

    Private Sub do부채계정(Optional ByRef sb1 As StatusBar = Nothing)
        '1.자산, 2. 부채, 3. 자본, 4. 손익계산서 발생계정
        do계정잔액("부채", sb1)
    End Sub

    Private Sub do자본계정(Optional ByRef sb1 As StatusBar = Nothing)
        '1.자산, 2. 부채, 3. 자본, 4. 손익계산서 발생계정
        do계정잔액("자본", sb1)
    End Sub

    ''' <summary>
    ''' Rebuilds every next-year opening 계정일계 row from the opening rows in 계정원장, replacing what
    ''' earlier steps wrote there; 차기이월 always calls it last.
    ''' </summary>
    Private Sub do기초잔액집계(Optional ByRef sb1 As StatusBar = Nothing)
        Dim 작업성공 As Boolean = True
        Dim q_기말 As String
        Dim sqlQuery As String

        q_기말 = DbManager.DATE_QT & Format(차기연도.Year, "0000") & "-01-01" & DbManager.DATE_QT
        If sb1 IsNot Nothing Then
            sb1.Panels(0).Text = "차기 기초잔액 집계 중..."
            sb1.Refresh()
            Application.DoEvents()
        End If

        '
        '이전에 입력된 01월01일 이월 기초잔액인 경우 삭제
        sqlQuery = "DELETE FROM " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
        ' Deletes all opening 계정일계 rows, whatever the account, so that after the insert the table
        ' matches 계정원장.
        sqlQuery = sqlQuery & " WHERE 거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 자료종류='1'"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
        '
        sqlQuery = "INSERT INTO " & Me.m_대상DB & cls계정일계.TBLNAME_계정일계
        sqlQuery = sqlQuery & " (계정코드, 거래일자, 자료종류, 차변금액, 대변금액, 잔액, 일마감여부, 폐기여부)"
        sqlQuery = sqlQuery & " SELECT 원장.계정코드, 원장.거래일자, 원장.자료종류"
        ' 차변 and 대변 are raw sums, while 잔액 is signed by 차대변구분. Example: a 대 account with 대변 500
        ' and 차변 100 gets 잔액 400.
        sqlQuery = sqlQuery & "   , SUM(원장.차변금액), SUM(원장.대변금액), SUM(CASE WHEN 계정.차대변구분='차' THEN 원장.차변금액-원장.대변금액"
        sqlQuery = sqlQuery & "   ELSE 원장.대변금액 - 원장.차변금액 END), 'N', 'N'"
        sqlQuery = sqlQuery & " FROM " & Me.m_대상DB & cls계정원장.TBLNAME_계정원장 & " 원장"
        sqlQuery = sqlQuery & " LEFT JOIN " & Me.m_원본DB & cls계정과목.TBLNAME_계정과목 & " 계정 ON 원장.계정코드=계정.계정코드"
        sqlQuery = sqlQuery & " WHERE 원장.거래일자=" & q_기말
        sqlQuery = sqlQuery & " AND 원장.자료종류='1'"
        sqlQuery = sqlQuery & " AND 원장.폐기여부='N'"
        sqlQuery = sqlQuery & " GROUP BY 원장.계정코드, 원장.거래일자, 원장.자료종류"
        cmd.CommandText = sqlQuery
        cmd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Runs the whole carry-over as one transaction: checks the screen permission, prepares the
    ''' shared command, runs the ticked steps, rebuilds 계정일계 and commits. Returns False when
    ''' permission is denied or the commit reports False; any exception rolls back and is rethrown.
    ''' </summary>
    Public Function 차기이월(ByVal scrid As String, ByRef chk상품 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk거래처 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk계좌 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk카드 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk자산 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk부채 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, ByRef chk자본 As Infragistics.Win.UltraWinEditors.UltraCheckEditor, Optional ByRef sb1 As StatusBar = Nothing) As Boolean
        '
        Dim result As Boolean = True
        Dim bTrans As Boolean = False
        '
        Try
            ' Without permission it returns False before any transaction or command is opened.
            If Not DbManager.g_canDoQuery(scrid) Then
                차기이월 = False
                Exit Function
            End If
            ' bTrans records that a transaction is open, so the catch path knows to roll it back.
            DbManager.beginTrans()
            bTrans = True
            Me.setcmd()
            ' Allows each statement up to 3600 seconds.
            cmd.CommandTimeout = 3600
            '
            If chk자산.Checked And chk부채.Checked And chk자본.Checked Then
                ' The account steps run only when all three boxes are ticked, because delete기초계정잔액
                ' wipes every opening account row. They run before the other steps, which then
                ' replace the 상품 and 외상매출금 openings with their own figures.
                Me.delete기초계정잔액()
                Me.do자산계정(sb1)
                Application.DoEvents()
                '
                Me.do부채계정(sb1)
                Application.DoEvents()
                '
                Me.do자본계정(sb1)
                Application.DoEvents()
            End If

            '
            If chk상품.Checked Then Me.do상품재고(sb1)
            ' The remaining steps run independently on their boxes in this order. do카드잔액 has to
            ' follow do거래처외상잔액, since the latter deletes and reinserts the opening customer rows
            ' whose card columns the card step rewrites.
            Application.DoEvents()
            '
            If chk거래처.Checked Then Me.do거래처외상잔액(sb1)
            Application.DoEvents()
            '
            If chk계좌.Checked Then Me.do계좌잔액(sb1)
            Application.DoEvents()
            '
            If chk카드.Checked Then Me.do카드잔액(sb1)
            Application.DoEvents()
            '
            Dim clsCls계정일계 As cls계정일계
            ' Runs whichever boxes were ticked and rebuilds 계정일계 from 계정원장; no status bar is
            ' passed to it.
            Me.do기초잔액집계()
            ' cls계정일계 is created with the same screen id, and its 기초잔액집계여부_설정 is called while the
            ' transaction is still open.
            clsCls계정일계 = New cls계정일계(scrid)
            clsCls계정일계.기초잔액집계여부_설정()
            '
            If bTrans Then
                ' The commit's result becomes the return value, and bTrans is cleared so the final
                ' check does not roll back a committed transaction.
                result = DbManager.commitTrans()
                bTrans = False
            End If
        Catch ex As Exception
            '
            result = False
            '
            Me.resetcmd()

            '
            If bTrans Then DbManager.rollbackTrans()
            ' The command is reset before the rollback, and the error is rethrown with its full
            ' text.
            bTrans = False
            Throw New Exception(ex.ToString)
        End Try
        '
        If bTrans And Not result Then DbManager.rollbackTrans()
        ' Releases the command on the normal path.
        Me.resetcmd()
        Return result
    End Function

End Class
