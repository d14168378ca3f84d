' Reads and updates rows of the 상품현재고 table and lists stock in a FarPoint spread sheet. Instance
' fields hold one row: the two get methods load a stored row into them, and the two write methods
' add their values to a stored row, inserting the row when it is missing. The 조건_ fields are the
' input to loadSpread상품재고장, which builds one SELECT, writes one sheet row per record with category
' subtotals, and leaves its totals in the 결과_ fields. loadSpread상품재고장2 takes its conditions as
' arguments instead. Most methods open a command with setodbcCmd and release it with resetodbcCmd,
' and product codes and search words pass through toSqlText before they are placed between quotes.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc

''' <summary>
''' One instance can act as a single stock record, as a set of search conditions for the first sheet
''' loader, or as both at once, because these groups of fields share the same object.
''' </summary>
Public Class cls상품현재고
	'-------------------------------------------------------------------
	'   테이블 '상품현재고' 처리
	'--------------------------------------------------------------------------------
    Public Shared TBLNAME_상품현재고 As String = "상품현재고"

	''' <summary>
	''' These fields match the table columns of one row. get레코드 and get현재고 fill them, while write현재고
	''' and write기초재고 add them to the stored row as increments rather than store them as absolute
	''' values.
	''' </summary>
	Public ID As Long
	Public 상품코드 As String
	Public 재고기준일자 As Date
	Public 재고구분 As String
	Public 상품현재고 As Double
	Public 상품AS현재고 As Double
	Public 상품데모현재고 As Double
	Public 상품수탁현재고 As Double

	''' <summary>
	''' Stored next to the on-hand columns. When 조건_b위탁출고수량차감 is set, the sheet loader subtracts
	''' both of them from 상품현재고 for stored rows, and for recomputed rows it also counts the matching
	''' 전표종류 as outgoing.
	''' </summary>
	Public 상품데모출고수량 As Double
	Public 상품위탁출고수량 As Double

    ''' <summary>
    ''' Only loadSpread상품재고장 reads these fields, so they must be set before it is called. When
    ''' 조건_b기준일자 is False, stored 현재고 rows are listed. When it is True, quantities are recomputed
    ''' from 매입매출장 up to 조건_기준일자.
    ''' </summary>
    Public 조건_b기준일자 As Boolean
    Public 조건_기준일자 As Date
    Public 조건_상품분류코드 As String
    Public 조건_str검색어 As String
    ''' <summary>
    ''' These three flags choose which signs of quantity are kept (positive, zero, negative). When
    ''' all three are True, or all three are False, no quantity filter is added. Any other mix maps
    ''' to one comparison, for example True/True/False gives &gt;= 0 and False/False/True gives &lt;
    ''' 0.
    ''' </summary>
    Public 조건_b양수수량 As Boolean
    Public 조건_b수량0포함 As Boolean
    Public 조건_b음수수량 As Boolean
    Public 조건_b세액포함 As Boolean
    ''' <summary>
    ''' When set, the quantity filter is skipped, the 상품실사재고 table is joined as 실재, and sheet
    ''' columns 14 to 16 show its counted and adjusted figures.
    ''' </summary>
    Public 조건_b재고일괄조정 As Boolean
    Public 조건_b단종포함 As Boolean
    Public 조건_b폐기여부 As Boolean
    Public 조건_b위탁출고수량차감 As Boolean
    Public 조건_기타재고포함 As Boolean
    ''' <summary>
    ''' Each sort slot is compared with fixed words. 정렬1 accepts 분류코드 or 분류명, 정렬2 accepts 제조사 or
    ''' 모델명, and 정렬3 accepts 품명, 코드, 규격 or 단위. Any other text adds nothing to ORDER BY.
    ''' </summary>
    Public 조건_정렬1 As String
    Public 조건_정렬2 As String
    Public 조건_정렬3 As String

    ''' <summary>
    ''' The loader zeroes these before it queries and adds to them for each record it writes.
    ''' Subtotal rows are not counted in 결과_n자료개수.
    ''' </summary>
    Public 결과_n자료개수 As Integer
    Public 결과_n합계수량 As Double
    ''' <summary>
    ''' These stock values are summed in column case 17 from the unit prices that column case 9
    ''' computed for the same record. They therefore grow only when COL_COUNT reaches past index 17.
    ''' </summary>
    Public 결과_d재고금액세액미포함 As Double
    Public 결과_d재고금액세액포함 As Double
	
	''' <summary>
	''' Zeroes the six quantity fields and leaves ID, 상품코드, 재고기준일자 and 재고구분 untouched. The write
	''' methods add every quantity field, so a caller that means to change one quantity clears the
	''' others here first.
	''' </summary>
	Public Sub initData()
		상품현재고 = 0
		상품AS현재고 = 0
		상품데모현재고 = 0
		상품수탁현재고 = 0

		상품데모출고수량 = 0
		상품위탁출고수량 = 0
	End Sub
    '--------------------------------------------------------------------------------
    ' SQL 문자열 값의 따옴표 처리
    Private Shared Function toSqlText(ByVal strValue As String) As String
        ' Doubles each single quote so the value can sit inside '...' in a SQL literal. For MYSQL
        ' it also doubles backslashes, because MySQL treats the backslash as an escape in string
        ' literals. For example, a\b'c becomes a\\b''c on MYSQL and a\b''c elsewhere.
        Dim strResult As String
        strResult = strValue
        If g_작업환경.DB종류 = "MYSQL" Then
            strResult = Replace(strResult, "\", "\\")
        End If
        strResult = Replace(strResult, "'", "''")
        Return strResult
    End Function
	'--------------------------------------------------------------------------------
	'-------------------------------------------------------------------------------
	Public Shared Function create상품현재고(ByVal scrid As String) As Boolean
		' Returns True unless the busy check fails or any statement throws. Errors are swallowed
		' in the Catch below, so the caller only sees False, with no message.
		create상품현재고 = True
		Dim odbccmd As System.Data.Odbc.OdbcCommand
		Dim rs As System.Data.Odbc.OdbcDataReader
		Try
			' When g_canDoQuery refuses, a message box is shown and the function leaves before
			' setodbcCmd runs, so no command has been opened that would need releasing.
			If g_canDoQuery(scrid) = False Then
				MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
				create상품현재고 = False
				Exit Function
			End If
			setodbcCmd(odbccmd, rs)

			Dim strSQL As String
			strSQL = "CREATE TABLE " & TBLNAME_상품현재고
			strSQL = strSQL & "("
            ' The auto-numbered ID column is written with AUTO_INCREMENT for MYSQL and with
            ' IDENTITY(1,1) for every other database kind.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            '--------------------------------------------------------------------------------
            strSQL = strSQL & "사업장코드         VARCHAR (10)    NOT NULL DEFAULT '',"
            '--------------------------------------------------------------------------------
            strSQL = strSQL & "상품코드           VARCHAR (128)  NOT NULL DEFAULT '',"
			strSQL = strSQL & "재고기준일자       datetime NOT NULL ,"
			' The default 재고구분 is the cls재고구분.현재고 value, placed as a literal inside the DDL, so
			' rows inserted without a 재고구분 count as current-stock rows.
			strSQL = strSQL & "재고구분           CHAR (1) NOT NULL DEFAULT '" & cls재고구분.현재고 & "',"
			' No comma is written between these column definitions, so the text in g_strFloatQty
			' has to carry the column type and the separating comma. Each following definition,
			' and the constraint after the last one, is appended directly after it.
			strSQL = strSQL & "상품현재고         " & g_strFloatQty
			strSQL = strSQL & "상품AS현재고       " & g_strFloatQty
			strSQL = strSQL & "상품데모현재고     " & g_strFloatQty
			strSQL = strSQL & "상품수탁현재고     " & g_strFloatQty

			strSQL = strSQL & "상품데모출고수량   " & g_strFloatQty
			strSQL = strSQL & "상품위탁출고수량   " & g_strFloatQty
			
			' The key allows one row for each 재고구분, 재고기준일자 and 상품코드. The write methods depend on
			' this when they look for that row and then update it or insert it. ID is only made
			' unique and is not part of the key.
			strSQL = strSQL & "CONSTRAINT PK_상품현재고 PRIMARY KEY (재고구분, 재고기준일자, 상품코드)," 
			strSQL = strSQL & "CONSTRAINT U1_상품현재고 UNIQUE (ID)" 
			strSQL = strSQL & ") " & g_strCHARSET

			odbccmd.CommandText = strSQL
			odbccmd.ExecuteNonQuery()

			' The index leads with 상품코드, which matches the three-column equality filters used by
			' the get and write methods. If CREATE TABLE throws, for example when the table
			' already exists, this statement is never reached.
			strSQL = "CREATE INDEX I1_상품현재고 ON " & TBLNAME_상품현재고 & "(상품코드, 재고구분, 재고기준일자)"
			odbccmd.CommandText = strSQL
			odbccmd.ExecuteNonQuery()
            
        Catch e As Exception
            ' Any failure in either statement ends up here. The exception is dropped and only the
            ' False result reports it.
            create상품현재고 = False
		End Try
		' Runs after both success and failure, because the Catch does not rethrow.
		resetodbcCmd(odbccmd, rs)
	End Function


    ''' <summary>
    ''' Uses the instance's 상품코드 with the fixed 현재고 date and 재고구분. get레코드 then sets 재고기준일자 to that
    ''' fixed date.
    ''' </summary>
    Public Function get현재고레코드() As Boolean
        Return get레코드(상품코드, cls기준일자종류.현재고, cls재고구분.현재고)
    End Function

    Public Function get기초재고레코드() As Boolean
        Return get레코드(상품코드, cls기준일자종류.기초재고, cls재고구분.기초재고)
    End Function

    ''' <summary>
    ''' Looks up one row by code, date and 재고구분 and copies it into the fields. When no row matches,
    ''' every quantity becomes 0, ID becomes 0 and 재고구분 takes the argument. Either way 재고기준일자 is set
    ''' to dt기준일자. The date goes into the SQL through ToShortDateString wrapped in DATE_QT, so its
    ''' text follows the current culture's short date pattern. A failure is raised again as a new
    ''' Exception whose message is the full text of the original.
    ''' </summary>
    Public Function get레코드(ByVal str상품코드 As String, ByVal dt기준일자 As Date, ByVal str재고구분 As String) As Boolean
        get레코드 = True
        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader
        Try
            setodbcCmd(odbccmd, rs)

            '-------------------------------------------------------------------------------
            Dim strSQL As String
            '-------------------------------------------------------------------------------
            odbccmd.CommandText = "select * from " & TBLNAME_상품현재고 _
                                & " where 상품코드='" & toSqlText(str상품코드) & "'" _
                                & " and 재고기준일자=" & DATE_QT & dt기준일자.ToShortDateString & DATE_QT _
                                & " and 재고구분='" & str재고구분 & "'"
            '-------------------------------------------------------------------------------
            rs = odbccmd.ExecuteReader
            ' The primary key allows at most one row for this code, date and 재고구분, so a single
            ' Read is enough.
            If rs.HasRows Then
                rs.Read()

                ' ID is converted with CInt although the field is a Long.
                ID = CInt(checknull(rs.GetValue(rs.GetOrdinal("ID")), "N"))

                재고구분 = Trim(checknull(rs.GetValue(rs.GetOrdinal("재고구분")), "S"))

                상품현재고 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품현재고")), "D"))

                상품AS현재고 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품AS현재고")), "D"))
                상품데모현재고 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품데모현재고")), "D"))
                상품수탁현재고 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품수탁현재고")), "D"))

                상품데모출고수량 = CDbl(checknull(rs.Item("상품데모출고수량"), "D"))
                상품위탁출고수량 = CDbl(checknull(rs.Item("상품위탁출고수량"), "D"))
            Else
                ' ID = 0 marks that no stored row exists. 재고구분 still takes the requested value so
                ' that the fields describe the record that was asked for.
                ID = 0
                재고구분 = str재고구분
                상품현재고 = 0
                상품AS현재고 = 0
                상품데모현재고 = 0
                상품수탁현재고 = 0

                상품데모출고수량 = 0
                상품위탁출고수량 = 0
            End If
            재고기준일자 = dt기준일자
            rs.Close()
        Catch e As Exception
            get레코드 = False
            resetodbcCmd(odbccmd, rs)
            ' The handler releases the command before it throws, and the throw skips the release
            ' after End Try, so resetodbcCmd runs once on each path.
            Throw New Exception(e.ToString)
        Finally
        End Try

        resetodbcCmd(odbccmd, rs)
    End Function

    '-------------------------------------------------------------------
    Public Function get현재고() As Boolean
        ' Like get레코드, but it reads only the six quantity columns of the fixed 현재고 row for the
        ' instance's 상품코드, and it leaves ID, 재고구분 and 재고기준일자 unchanged. Missing rows give zeros.
        ' Here the date constant is concatenated as it is, with no ToShortDateString.
        get현재고 = True
        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader
        Try
            setodbcCmd(odbccmd, rs)
            '-------------------------------------------------------------------------------
            Dim strSQL As String
            '-------------------------------------------------------------------------------
            odbccmd.CommandText = "select 상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고,상품데모출고수량,상품위탁출고수량 from " & TBLNAME_상품현재고 _
                                & " where 상품코드='" & toSqlText(상품코드) & "'" _
                                & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT _
                                & " and 재고구분='" & cls재고구분.현재고 & "'"
            '-------------------------------------------------------------------------------
            rs = odbccmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                상품현재고 = CDbl(checknull(rs.Item("상품현재고"), "D"))

                상품AS현재고 = CDbl(checknull(rs.Item("상품AS현재고"), "D"))
                상품데모현재고 = CDbl(checknull(rs.Item("상품데모현재고"), "D"))
                상품수탁현재고 = CDbl(checknull(rs.Item("상품수탁현재고"), "D"))


                상품데모출고수량 = CDbl(checknull(rs.Item("상품데모출고수량"), "D"))
                상품위탁출고수량 = CDbl(checknull(rs.Item("상품위탁출고수량"), "D"))
            Else
                상품현재고 = 0
                상품AS현재고 = 0
                상품데모현재고 = 0
                상품수탁현재고 = 0
                상품데모출고수량 = 0
                상품위탁출고수량 = 0
            End If
            rs.Close()
        Catch e As Exception
            get현재고 = False
            resetodbcCmd(odbccmd, rs)
            Throw New Exception(e.ToString)
        Finally
        End Try

        resetodbcCmd(odbccmd, rs)
    End Function

    ''' <summary>
    ''' Adds the six quantity fields to the 현재고 row of 상품코드, or inserts that row with the fields as
    ''' starting values. For example, a stored 상품현재고 of 10 and a field of -3 give 7, and with no
    ''' stored row the new row holds -3. Callers should clear the fields with initData and set only
    ''' the increments they mean to apply.
    ''' </summary>
    Public Function write현재고() As Boolean
        write현재고 = True
        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader
        Try
            setodbcCmd(odbccmd, rs)

            Dim bExist As Boolean
            Dim strSQL As String
            '-------------------------------------------------------------------------------
            odbccmd.CommandText = "select 상품현재고 from " & TBLNAME_상품현재고 _
                                & " where 상품코드='" & toSqlText(상품코드) & "'" _
                                & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT _
                                & " and 재고구분='" & cls재고구분.현재고 & "'"
            '-------------------------------------------------------------------------------
            rs = odbccmd.ExecuteReader
            ' HasRows is copied before Close because the same command object is reused for the
            ' update or insert, and the reader has to be closed before that command runs again.
            bExist = rs.HasRows
            rs.Close()

            ' The update adds the fields to the stored columns in SQL (column = column + value),
            ' so each call applies a change and does not overwrite the row.
            If bExist = True Then
                '-------------------------------------------------------------------------------
                odbccmd.CommandText = "update " & TBLNAME_상품현재고 _
                                    & " set 상품현재고=상품현재고+" & CStr(상품현재고) _
                                    & ", 상품AS현재고=상품AS현재고+" & CStr(상품AS현재고) _
                                    & ", 상품데모현재고=상품데모현재고+" & CStr(상품데모현재고) _
                                    & ", 상품수탁현재고=상품수탁현재고+" & CStr(상품수탁현재고) _
                                    & ", 상품데모출고수량=상품데모출고수량+" & CStr(상품데모출고수량) _
                                    & ", 상품위탁출고수량=상품위탁출고수량+" & CStr(상품위탁출고수량) _
                                    & " where 상품코드='" & toSqlText(상품코드) & "'" _
                                    & " and 재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT _
                                    & " and 재고구분='" & cls재고구분.현재고 & "'"
            Else
                '-------------------------------------------------------------------------------
                odbccmd.CommandText = "insert into " & TBLNAME_상품현재고 _
                                    & " (상품코드,재고기준일자,상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고" _
                                    & "   ,상품데모출고수량,상품위탁출고수량,재고구분)" _
                                    & " values('" & toSqlText(상품코드) & "'," _
                                    & "" & DATE_QT & cls기준일자종류.현재고 & DATE_QT & "," _
                                    & "" & CStr(상품현재고) & "," _
                                    & "" & CStr(상품AS현재고) & "," _
                                    & "" & CStr(상품데모현재고) & "," _
                                    & "" & CStr(상품수탁현재고) & "," _
                                    & "" & CStr(상품데모출고수량) & "," _
                                    & "" & CStr(상품위탁출고수량) & "," _
                                    & "'" & cls재고구분.현재고 & "')"
            End If
            '-------------------------------------------------------------------------------
            odbccmd.ExecuteNonQuery()
        Catch e As Exception
            write현재고 = False
            resetodbcCmd(odbccmd, rs)
            Throw New Exception(e.ToString)
        Finally
        End Try
        resetodbcCmd(odbccmd, rs)
    End Function
    '-------------------------------------------------------------------
    Public Function write기초재고(Optional ByVal str전표종류 As String = "") As Boolean
        ' Works like write현재고 on the 기초재고 row. With an empty str전표종류 it adds or inserts all six
        ' quantities. Otherwise one column is chosen: 매입 to 상품현재고, AS입고 to 상품AS현재고, 데모수탁 to
        ' 상품데모현재고, 판매수탁 to 상품수탁현재고, 데모위탁 to 상품데모출고수량 and 판매위탁 to 상품위탁출고수량. Any other value raises
        ' an exception naming it.
        write기초재고 = True
        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader
        Try
            setodbcCmd(odbccmd, rs)

            Dim bExist As Boolean
            Dim strSQL As String
            '-------------------------------------------------------------------------------
            odbccmd.CommandText = "select 상품현재고 from " & TBLNAME_상품현재고 _
                                & " where 상품코드='" & toSqlText(상품코드) & "'" _
                                & " and 재고기준일자=" & DATE_QT & cls기준일자종류.기초재고 & DATE_QT _
                                & " and 재고구분='" & cls재고구분.기초재고 & "'"
            '-------------------------------------------------------------------------------
            rs = odbccmd.ExecuteReader
            bExist = rs.HasRows
            rs.Close()

            If bExist = True Then
                '-------------------------------------------------------------------------------
                strSQL = "update " & TBLNAME_상품현재고
                If Trim(str전표종류) = "" Then
                    strSQL = strSQL & " set 상품현재고=상품현재고+" & CStr(상품현재고)
                    strSQL = strSQL & ", 상품AS현재고=상품AS현재고+" & CStr(상품AS현재고)
                    strSQL = strSQL & ", 상품데모현재고=상품데모현재고+" & CStr(상품데모현재고)
                    strSQL = strSQL & ", 상품수탁현재고=상품수탁현재고+" & CStr(상품수탁현재고)
                    strSQL = strSQL & ", 상품데모출고수량=상품데모출고수량+" & CStr(상품데모출고수량)
                    strSQL = strSQL & ", 상품위탁출고수량=상품위탁출고수량+" & CStr(상품위탁출고수량)
                Else
                    Select Case str전표종류
                        Case cls전표종류.매입
                            strSQL = strSQL & " set 상품현재고=상품현재고+" & CStr(상품현재고)
                        Case cls전표종류.AS입고
                            strSQL = strSQL & " set 상품AS현재고=상품AS현재고+" & CStr(상품AS현재고)
                        Case cls전표종류.데모수탁
                            strSQL = strSQL & " set 상품데모현재고=상품데모현재고+" & CStr(상품데모현재고)
                        Case cls전표종류.판매수탁
                            strSQL = strSQL & " set 상품수탁현재고=상품수탁현재고+" & CStr(상품수탁현재고)

                        Case cls전표종류.데모위탁
                            strSQL = strSQL & " set 상품데모출고수량=상품데모출고수량+" & CStr(상품데모출고수량)
                        Case cls전표종류.판매위탁
                            strSQL = strSQL & " set 상품위탁출고수량=상품위탁출고수량+" & CStr(상품위탁출고수량)

                        Case Else
                            resetodbcCmd(odbccmd, rs)
                            ' This throw happens inside the Try, so the method's own Catch takes
                            ' it, releases the command, and raises it again wrapped in a new
                            ' Exception.
                            Throw New Exception("전표종류 [" & str전표종류 & "]는 알수 없는 값입니다")
                    End Select
                End If
                
                strSQL = strSQL & " where 상품코드='" & toSqlText(상품코드) & "'"
                strSQL = strSQL & " and 재고기준일자=" & DATE_QT & cls기준일자종류.기초재고 & DATE_QT
                strSQL = strSQL & " and 재고구분='" & cls재고구분.기초재고 & "'"
                '-------------------------------------------------------------------------------
                odbccmd.CommandText = strSQL
            Else
                '-------------------------------------------------------------------------------
                strSQL = "insert into " & TBLNAME_상품현재고
                ' The insert names 상품코드, 재고기준일자 and 재고구분 first, and the values list below is built
                ' in the same order. The quantity columns that are not named get the table
                ' defaults.
                strSQL = strSQL & " (상품코드,재고기준일자,재고구분"
                If Trim(str전표종류) = "" Then
                    strSQL = strSQL & "   ,상품현재고,상품AS현재고,상품데모현재고,상품수탁현재고"
                    strSQL = strSQL & "   ,상품데모출고수량,상품위탁출고수량"
                Else
                    Select Case Trim(str전표종류)
                        Case cls전표종류.매입
                            strSQL = strSQL & ", 상품현재고"
                        Case cls전표종류.AS입고
                            strSQL = strSQL & ", 상품AS현재고"
                        Case cls전표종류.데모수탁
                            strSQL = strSQL & ", 상품데모현재고"
                        Case cls전표종류.판매수탁
                            strSQL = strSQL & ", 상품수탁현재고"

                        Case cls전표종류.데모위탁
                            strSQL = strSQL & ", 상품데모출고수량"
                        Case cls전표종류.판매위탁
                            strSQL = strSQL & ", 상품위탁출고수량"

                        Case Else
                            resetodbcCmd(odbccmd, rs)
                            Throw New Exception("전표종류 [" & str전표종류 & "]는 알수 없는 값입니다")
                    End Select
                End If
                ' Closes the column list. Each branch chosen above must add exactly one value
                ' below, in the same order, or the insert's column count and value count will
                ' differ.
                strSQL = strSQL & ")"
                strSQL = strSQL & " values("
                strSQL = strSQL & "'" & toSqlText(상품코드) & "'"
                strSQL = strSQL & "," & DATE_QT & cls기준일자종류.기초재고 & DATE_QT
                strSQL = strSQL & ",'" & cls재고구분.기초재고 & "'"
                If Trim(str전표종류) = "" Then
                    strSQL = strSQL & "," & CStr(상품현재고)
                    strSQL = strSQL & "," & CStr(상품AS현재고)
                    strSQL = strSQL & "," & CStr(상품데모현재고)
                    strSQL = strSQL & "," & CStr(상품수탁현재고)
                    strSQL = strSQL & "," & CStr(상품데모출고수량)
                    strSQL = strSQL & "," & CStr(상품위탁출고수량)
                Else
                    Select Case Trim(str전표종류)
                        Case cls전표종류.매입
                            strSQL = strSQL & "," & CStr(상품현재고)
                        Case cls전표종류.AS입고
                            strSQL = strSQL & "," & CStr(상품AS현재고)
                        Case cls전표종류.데모수탁
                            strSQL = strSQL & "," & CStr(상품데모현재고)
                        Case cls전표종류.판매수탁
                            strSQL = strSQL & "," & CStr(상품수탁현재고)

                        Case cls전표종류.데모위탁
                            strSQL = strSQL & "," & CStr(상품데모출고수량)
                        Case cls전표종류.판매위탁
                            strSQL = strSQL & "," & CStr(상품위탁출고수량)

                        Case Else
                            resetodbcCmd(odbccmd, rs)
                            Throw New Exception("전표종류 [" & str전표종류 & "]는 알수 없는 값입니다")
                    End Select
                End If
                strSQL = strSQL & ")"
                odbccmd.CommandText = strSQL
            End If

            '-------------------------------------------------------------------------------
            odbccmd.ExecuteNonQuery()

        Catch e As Exception
            write기초재고 = False
            resetodbcCmd(odbccmd, rs)
            Throw New Exception(e.ToString)
        Finally
        End Try
        resetodbcCmd(odbccmd, rs)
    End Function
    '-------------------------------------------------------------------------------
    Private Sub drawHeader상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread _
    , ByRef row As Integer, ByVal pageRows As Integer)
        ' Writes a three-row page header starting at row and moves row (ByRef) past it, so the
        ' caller's next data row sits below. The rows are a title in column 2, a row with the work
        ' date and page number, and a bordered row of column captions.
        Dim col As Integer
        Dim headerFont As Font
        Dim borderfactory As New FarPoint.Win.LineBorderFactory

        Dim txtCellType As New FarPoint.Win.Spread.CellType.TextCellType
        txtCellType.CanOverflow()

        Dim intCellType As New FarPoint.Win.Spread.CellType.NumberCellType
        intCellType.DecimalPlaces = 0

        With spread상품재고장.ActiveSheet
            col = 2
            .Rows(row).Height = 37
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(row, col).CellType = txtCellType
            .Cells(row, col).Text = "상품재고장"

            headerFont = New Font("굴림체", 18, FontStyle.Regular)
            .Cells(row, col).Font = headerFont


            row = row + 1
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Rows(row).CellType = txtCellType

            .Cells(row, 0).Text = "작업일자:"
            .Cells(row, 1).Text = Date.Now.ToShortDateString
            .Cells(row, 9).Text = "Page:"
            .Cells(row, 10).CellType = intCellType
            ' The page number comes from the date row. Pages start at multiples of pageRows, so
            ' the date row is 53k+1 for the usual 53, and CInt(53k+1)/53) rounds down to k, giving
            ' page k+1. Row 1 gives page 1 and row 54 gives page 2.
            .Cells(row, 10).Text = CInt(row / pageRows) + 1


            row = row + 1
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            ' The caption row gets a black 2-pixel line border to set it off from the data below.
            .Rows(row).Border = borderfactory.CreateLineBorder(Color.Black, 2, False, True, False, True)
            .Rows(row).CellType = txtCellType
            .Cells(row, 0).Text = "분류코드"

            .Cells(row, 1).Text = "분류명"
            .Cells(row, 2).Text = "제조사"

            .Cells(row, 3).Text = "상품명"
            .Cells(row, 4).Text = "규격"
            .Cells(row, 5).Text = "단위"
            .Cells(row, 6).Text = "매입가"
            ' Alignment is set on whole columns 6 to 11, so it also applies to the data cells
            ' later written in those columns, not only to the captions.
            .Columns(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 7).Text = "현재고"
            .Columns(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 8).Text = "재고금액"
            .Columns(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 9).Text = "AS"
            .Columns(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 10).Text = "데모"
            .Columns(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
            .Cells(row, 11).Text = "수탁"
            .Columns(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right

            row = row + 1
        End With
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub drawFooter상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread, ByRef row As Integer)
        ' Writes the company name from g_작업환경.회사정보 in column 0 of row under a border and moves row
        ' on by one. The report loop calls it on the last row of each 53-row page.
        Dim borderfactory As New FarPoint.Win.LineBorderFactory

        With spread상품재고장.ActiveSheet
            .Rows(row).Border = borderfactory.CreateLineBorder(Color.Black, 2, False, True, False, False)
            .Rows(row).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
            .Cells(row, 0).Text = g_작업환경.회사정보.상호
            row = row + 1
        End With
    End Sub
	'-------------------------------------------------------------------------------
    Public Function loadSpread상품재고장(ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread _
    , ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, Optional ByVal b보고서출력 As Boolean = False _
    ) As Boolean

		' Builds one SELECT around a derived table 재고 that holds either stored 현재고 rows or
		' quantities recomputed from 매입매출장. It joins purchase price, product master, category,
		' opening balance and physical count as the 조건_ fields require, then filters and sorts.
		' Each record becomes one sheet row whose columns are chosen by index x, and a subtotal
		' row is added whenever 상품분류코드 changes. The sheet is hidden during the load and shown
		' again on both success and failure.
		loadSpread상품재고장 = True

		'-------------------------------------------------------------------------------
		Dim rs As System.Data.Odbc.OdbcDataReader
        Dim odbccmd As System.Data.Odbc.OdbcCommand

		'-------------------------------------------------------------------------------
		Dim strCOL_기초재고 As String
        Dim strCOL_입고수량 As String
        Dim strCOL_출고수량 As String
		' These are the default date literals for the opening row and the current row. When
		' 조건_b기준일자 is set they are replaced by values derived from 조건_기준일자. They are concatenated
		' into the SQL unchanged, so each helper must return a complete date literal.
		strCOL_기초재고 = cls기준일자종류.get기초일자()
		strCOL_입고수량 = strCOL_기초재고
		strCOL_출고수량 = strCOL_기초재고
		Dim strCOL_현재고 As String
		strCOL_현재고 = cls기준일자종류.get현재일자()

        Dim strSQL매입, strSQLAS, strSQL데모수탁, strSQL판매수탁, strSQL데모위탁, strSQL판매위탁 As String

        Dim str현재고 As String

        str현재고 = getStrDate(조건_기준일자)
        If 조건_b기준일자 Then
            strCOL_기초재고 = getStr기초일자(조건_기준일자)
            strCOL_입고수량 = strCOL_기초재고
            strCOL_출고수량 = strCOL_기초재고
            strCOL_현재고 = getStr기말일자(조건_기준일자)
        End If

        Try
        ' The flag is compared with the master's 상품폐기여부 column. With 조건_b폐기여부 set, only products
        ' marked Y are listed, and otherwise only those marked N.
        Dim strPoilFlag As String
        strPoilFlag = "N"
        If 조건_b폐기여부 = True Then
            strPoilFlag = "Y"
        End If

		' Clearing RowCount drops the previous result before the query runs. Enabled and Visible
		' are switched back on after End Try, or in the Catch when the load fails.
		With spread상품재고장
			.Enabled = False
			.Visible = False
            .ActiveSheet.RowCount = 0
		End With

		Dim strSQL As String
		Dim strSQL3 As String
		Dim strSQL_GroupBy As String
		Dim strSQL_Where As String
		Dim strSQL_Order As String
		Dim strSQLtop As String

        Dim strSQL_상품분류코드 As String
        Dim n As Integer
        Dim strSQL기타Where As String
        Dim strField1 As String
        Dim str검색어SQL As String
        strSQLtop = ""


        strSQL3 = ""
        strSQL_GroupBy = ""
        strSQL_Where = ""

        ' The search word is escaped once here, and the same text is reused in each LIKE pattern
        ' below.
        str검색어SQL = toSqlText(조건_str검색어)

        결과_n자료개수 = 0
        결과_n합계수량 = 0
        결과_d재고금액세액미포함 = 0
        결과_d재고금액세액포함 = 0

        '-------------------------------------------------------------------------------
        setodbcCmd(odbccmd, rs)
        '-------------------------------------------------------------------------------
        odbccmd.CommandTimeout = 900

        If Trim(조건_str검색어) = "" And 조건_b수량0포함 = True Then
        End If

        '-------------------------------------------------------------------------------
        With g_작업환경.m_cls상품마스터_필드정보
            '-------------------------------------------------------------------------------
            strSQL = "SELECT " & strSQLtop & " 재고.상품코드, 재고.상품현재고"
            '-------------------------------------------------------------------------------
            If 조건_기타재고포함 = True Then
                ' With 조건_기타재고포함 off, the five other quantities are selected as constant 0 under
                ' the same names. The loop reads 상품AS현재고, 상품데모현재고 and 상품수탁현재고 by name in any case,
                ' and the inner query may not provide them.
                strSQL = strSQL & ", 재고.상품AS현재고, 재고.상품데모현재고, 재고.상품수탁현재고, 재고.상품데모출고수량, 재고.상품위탁출고수량"
            Else
                strSQL = strSQL & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 AS 상품수탁현재고, 0 AS 상품데모출고수량, 0 AS 상품위탁출고수량"
            End If
            '-------------------------------------------------------------------------------
            strSQL_상품분류코드 = .상품분류코드
            ' The master's column names come from m_cls상품마스터_필드정보, and an empty name means the
            ' master has no such column. In that case '' is selected under the same alias, so
            ' reading by name in the loop still finds a column.
            If strSQL_상품분류코드 <> "" Then
                strSQL = strSQL & ", 분류.상품분류명"
            Else
                strSQL = strSQL & ", '' as 상품분류명"
            End If

            '--------------------------------------------------------
            If .상품분류코드 <> "" Then
                strSQL = strSQL & ", 상품." & .상품분류코드 & " as 상품분류코드"
            Else : strSQL = strSQL & ", '' as 상품분류코드"
            End If
            '--------------------------------------------------------
            If .상품제조사 <> "" Then
                strSQL = strSQL & ", 상품." & .상품제조사 & " as 상품제조사"
            Else : strSQL = strSQL & ", '' as 상품제조사"
            End If

            '--------------------------------------------------------
            If .상품모델명 <> "" Then
                strSQL = strSQL & ", 상품." & .상품모델명 & " as 상품모델명"
            Else : strSQL = strSQL & ", '' as 상품모델명"
            End If
            '--------------------------------------------------------
            If .상품명 <> "" Then
                strSQL = strSQL & ", 상품." & .상품명 & " as 상품명"
            Else : strSQL = strSQL & ", '' as 상품명"
            End If
            '--------------------------------------------------------
            If .상품규격 <> "" Then
                strSQL = strSQL & ", 상품." & .상품규격 & " as 상품규격"
            Else : strSQL = strSQL & ", '' as 상품규격"
            End If
            '--------------------------------------------------------
            If .상품단위 <> "" Then
                strSQL = strSQL & ", 상품." & .상품단위 & " as 상품단위"
            Else : strSQL = strSQL & ", '' as 상품단위"
            End If
            '--------------------------------------------------------
            If .상품소매출가격 <> "" Then
                strSQL = strSQL & ", 상품." & .상품소매출가격 & " as 상품소매출가격"
            Else : strSQL = strSQL & ", '' as 상품소매출가격"
            End If

            '--------------------------------------------------------
            If .상품등록일자 <> "" Then
                strSQL = strSQL & ", 상품." & .상품등록일자 & " as 상품등록일자"
            Else : strSQL = strSQL & ", '' as 상품등록일자"
            End If
            '--------------------------------------------------------
            If .상품단종여부 <> "" Then
                strSQL = strSQL & ", 상품." & .상품단종여부 & " as 상품단종여부"
            Else : strSQL = strSQL & ", '' as 상품단종여부"
            End If
            ' 매입가 is LEFT JOINed, so products with no active price row give NULL here. The loop
            ' passes these values through checknull before it uses them.
            strSQL = strSQL & ", 매입가.매입가격, 매입가.매입가격세액포함"


            ' The opening quantity and price come from the 기초 join of 매입매출장, added below only when
            ' 조건_기타재고포함 is set. Otherwise constant zeros keep the column names available.
            If 조건_기타재고포함 = True Then
                strSQL = strSQL & ", 기초.수량 AS 기초재고"
                strSQL = strSQL & ", 기초.단가 AS 기초매입가격"
            Else
                strSQL = strSQL & ", 0 AS 기초재고, 0 AS 기초매입가격"
            End If

        ' These columns exist only when the 실재 join is added below. Loop cases 14 to 16 read them
        ' only under the same flag.
        If 조건_b재고일괄조정 = True Then
            strSQL = strSQL & ", 실재.실사재고, 실재.조정수량, 실재.조정여부"
        End If

        ' The parenthesized subquery that follows becomes the table alias 재고, which every outer
        ' join and filter refers to.
        strSQL = strSQL & " FROM ("

        '-------------------------------------------------------------------------------
        If 조건_b기준일자 = False Then
            ''-------------------------------------------------------------------------------
            If 조건_b위탁출고수량차감 = True Then
                ' This is the stored-row path with outflow subtraction. The on-hand figure is
                ' reduced by both outflow quantities, so 20 on hand with 3 out for demo and 2 out
                ' on consignment shows 15. This path selects the other quantity columns even when
                ' 조건_기타재고포함 is off.
                strSQL = strSQL & " SELECT 상품코드"
                strSQL = strSQL & "    , (상품현재고-상품데모출고수량-상품위탁출고수량) AS 상품현재고"
                strSQL = strSQL & "    , 상품AS현재고, 상품데모현재고, 상품수탁현재고, 상품데모출고수량, 상품위탁출고수량"
                strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
            Else
                strSQL = strSQL & " SELECT 상품코드,상품현재고"
                If 조건_기타재고포함 = True Then
                    strSQL = strSQL & "    , 상품AS현재고,상품데모현재고,상품수탁현재고"
                    strSQL = strSQL & "    , 상품데모출고수량, 상품위탁출고수량"
                End If
                strSQL = strSQL & " FROM " & cls상품현재고.TBLNAME_상품현재고
            End If
            '-------------------------------------------------------------------------------
            strSQL = strSQL & " WHERE "
            ' Only the 현재고 row dated strCOL_현재고 is read for each product.
            strSQL = strSQL & "        재고구분='" & cls재고구분.현재고 & "'"
            strSQL = strSQL & "    AND 재고기준일자=" & strCOL_현재고
            '-------------------------------------------------------------------------------
            strSQL_Where = ""
            ' The sign filter is skipped for a bulk adjustment, so every product can receive a
            ' count. Otherwise the three flags map to one comparison: TTF is >= 0, TFT is <> 0,
            ' TFF is > 0, FTF is = 0, FTT is <= 0 and FFT is < 0. TTT and FFF add nothing.
            If 조건_b재고일괄조정 = False Then
                If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                    '아무것도 할필요를 느낄 수 없다
                Else
                    If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 >= 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 <> 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 > 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 = 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 <= 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        If strSQL_Where <> "" Then
                            strSQL_Where = strSQL_Where & " AND "
                        End If
                        strSQL_Where = strSQL_Where & " (상품현재고 < 0)"
                    End If
                End If
            End If
            If strSQL_Where <> "" Then
                ' Joined with AND because the WHERE clause already holds the 재고구분 and date
                ' conditions.
                strSQL = strSQL & " AND " & strSQL_Where
            End If

        Else
            ' Net on-hand quantity per ledger row. 매입 and 재고조정 add 수량, and 매출 and AS선출고 subtract
            ' it. With 조건_b위탁출고수량차감, 데모위탁 and 판매위탁 also subtract, and every other 전표종류 counts 0.
            ' For example, 매입 10, 매출 4 and 판매위탁 2 sum to 4 with the flag and to 6 without it.
            strSQL매입 = "case when 전표종류='" & cls전표종류.매입 & "'"
            strSQL매입 = strSQL매입 & "     or 전표종류='" & cls전표종류.재고조정 & "'"
            strSQL매입 = strSQL매입 & "    then 수량 else "
            strSQL매입 = strSQL매입 & " (case when 전표종류='" & cls전표종류.매출 & "'"
            strSQL매입 = strSQL매입 & "           or 전표종류='" & cls전표종류.AS선출고 & "'"
            If 조건_b위탁출고수량차감 = True Then
                strSQL매입 = strSQL매입 & "    or 전표종류='" & cls전표종류.데모위탁 & "'"
                strSQL매입 = strSQL매입 & "    or 전표종류='" & cls전표종류.판매위탁 & "'"
            End If
            strSQL매입 = strSQL매입 & "    then -수량 else 0 end) end"


            ' AS stock adds on AS입고 and subtracts on AS출고. The other four sums each count only
            ' their own 전표종류, so they give the running totals of demo, consignment and outflow
            ' quantities.
            strSQLAS = "case when 전표종류='" & cls전표종류.AS입고 & "' then 수량 else "
            strSQLAS = strSQLAS & " (case when 전표종류='" & cls전표종류.AS출고 & "' then -수량 else 0 end) end"
            strSQL데모수탁 = "case when 전표종류='" & cls전표종류.데모수탁 & "' then 수량 else 0 end"
            strSQL판매수탁 = "case when 전표종류='" & cls전표종류.판매수탁 & "' then 수량 else 0 end"
            strSQL데모위탁 = "case when 전표종류='" & cls전표종류.데모위탁 & "' then 수량 else 0 end"
            strSQL판매위탁 = "case when 전표종류='" & cls전표종류.판매위탁 & "' then 수량 else 0 end"
            
            ' The constant 재고기준일자 and 재고구분 columns give the recomputed rows the same shape as
            ' stored rows, although the outer SELECT reads only 상품코드 and the quantities.
            strSQL = strSQL & " select 상품코드, " & strCOL_현재고 & " AS 재고기준일자, '" & cls재고구분.현재고 & "' AS 재고구분"

            ' The other five sums are computed only with 조건_기타재고포함. Without it, the outer SELECT
            ' supplies zeros under the same names.
            strSQL = strSQL & " ,sum(" & strSQL매입 & ") as 상품현재고"
            If 조건_기타재고포함 = True Then
                strSQL = strSQL & " ,sum(" & strSQLAS & ") as 상품AS현재고"
                strSQL = strSQL & " ,sum(" & strSQL데모수탁 & ") as 상품데모현재고"
                strSQL = strSQL & " ,sum(" & strSQL판매수탁 & ") as 상품수탁현재고"

                strSQL = strSQL & " ,sum(" & strSQL데모위탁 & ") as 상품데모출고수량"
                strSQL = strSQL & " ,sum(" & strSQL판매위탁 & ") as 상품위탁출고수량"
            End If
            strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장
            strSQL = strSQL & " where "

            '-------------------------------------------------------------------------------
            '전기월월계
            strSQL = strSQL & "    (자료종류 ='" & cls자료종류.전기월월계 & "' and 거래일자 =" & strCOL_기초재고
            ' Ledger rows counted are the 전기월월계 rows dated exactly at the opening date, which
            ' carry the brought-forward balance, and the 일자별 rows not discarded from the opening
            ' date through 조건_기준일자. Rows with 수량 0 are left out because they add nothing to any
            ' sum.
            strSQL = strSQL & "        and 수량 <> 0"
            strSQL = strSQL & "    )"
            strSQL = strSQL & "    or (자료종류='" & cls자료종류.일자별 & "'"
            strSQL = strSQL & "        and 거래일자 >=" & strCOL_입고수량
            strSQL = strSQL & "        and 거래일자 <=" & str현재고
            strSQL = strSQL & "        and 폐기여부='N'"
            strSQL = strSQL & "        and 수량 <> 0"
            strSQL = strSQL & "    )"
            ' When the reference date is not the last day of its month, 월마감 rows from the first of
            ' that month up to the reference date are also counted. For example, the 15th of a
            ' 31-day month gives 15 < 31 and adds them, while the 31st adds none.
            If 조건_기준일자.Day < Date.DaysInMonth(조건_기준일자.Year, 조건_기준일자.Month) Then
                Dim tmp As Date
                tmp = Date.Parse(Format(조건_기준일자.Year, "0000") & "-" & Format(조건_기준일자.Month, "00") & "-" & "01")
                strSQL = strSQL & "    or (자료종류='" & cls자료종류.월마감 & "'"
                strSQL = strSQL & "        and 거래일자 >=" & getStrDate(tmp)
                strSQL = strSQL & "        and 거래일자 <=" & str현재고
                strSQL = strSQL & "        and 폐기여부='N'"
                strSQL = strSQL & "        and 수량 <> 0"
                strSQL = strSQL & "    )"
            End If
            '-------------------------------------------------------------------------------
            strSQL = strSQL & " group by 상품코드"

            strSQL_Where = ""
            ' The same sign mapping as for stored rows, applied in HAVING to the repeated sum
            ' expression. The test therefore applies to each product's net total after grouping
            ' and not to single ledger rows.
            If 조건_b재고일괄조정 = False Then
                If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                    '아무것도 할필요를 느낄 수 없다
                Else
                    If 조건_b양수수량 = True And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") >= 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") <> 0)"
                    ElseIf 조건_b양수수량 = True And 조건_b수량0포함 = False And 조건_b음수수량 = False Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") > 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = False Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") = 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = True And 조건_b음수수량 = True Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") <= 0)"
                    ElseIf 조건_b양수수량 = False And 조건_b수량0포함 = False And 조건_b음수수량 = True Then
                        strSQL_Where = strSQL_Where & " having (sum(" & strSQL매입 & ") < 0)"
                    End If
                End If
            End If

            If strSQL_Where <> "" Then
                strSQL = strSQL & strSQL_Where
            End If
        End If
        ' Closes the subquery. From here on, each join and filter refers to the alias 재고.
        strSQL = strSQL & " ) AS 재고"

		' Only price rows whose 폐기여부 is N are joined. A product without one still appears, with
		' NULL prices.
		strSQL = strSQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
        strSQL = strSQL & " on 재고.상품코드=매입가.상품코드 and 매입가.폐기여부='N'"
        
            ' The master is joined through its configured code column. Although this is a LEFT
            ' JOIN, the equality filters on 상품. columns further down reject rows whose master
            ' columns are NULL, so stock rows with no master record are dropped whenever those
            ' filters are added.
            strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
            strSQL = strSQL & "        ON 재고.상품코드=상품." & .상품코드 & ""

            If .상품분류코드 <> "" Then
                strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                strSQL = strSQL & " ON 상품." & .상품분류코드 & "=분류.상품분류코드"
            End If
        ' The opening balance is taken only from 매입 rows of 전기월월계 at the opening date. It feeds
        ' the 기초재고 and 기초매입가격 columns.
        If 조건_기타재고포함 = True Then
            strSQL = strSQL & " LEFT JOIN "
            '전기월월계
            strSQL = strSQL & " " & cls매입매출장.TBLNAME_매입매출장 & " 기초"
            strSQL = strSQL & " on 재고.상품코드=기초.상품코드"
            strSQL = strSQL & "    and 기초.자료종류='" & cls자료종류.전기월월계 & "'"
            strSQL = strSQL & "    and 기초.거래일자=" & strCOL_기초재고
            strSQL = strSQL & "    and 기초.전표종류='" & cls전표종류.매입 & "'"
        End If

        ' The physical count is matched on the reference date when 조건_b기준일자 is set, and otherwise
        ' on the application's 작업일자.
        If 조건_b재고일괄조정 = True Then
            strSQL = strSQL & " LEFT JOIN " & cls상품실사재고.TBLNAME_상품실사재고 & " 실재"
            strSQL = strSQL & "    ON 재고.상품코드=실재.상품코드"
            If 조건_b기준일자 = True Then
                strSQL = strSQL & " AND 실재.조사일자=" & str현재고
            Else
                strSQL = strSQL & " AND 실재.조사일자=" & getStrDate(g_작업환경.작업일자)
            End If
            strSQL = strSQL & " AND 실재.폐기여부='N'"
        End If

        strSQL_Where = ""

        ' Discontinued products are hidden unless 조건_b단종포함 is set. The filter is added only when
        ' the master has a 단종 column.
        If 조건_b단종포함 = False And Trim(g_작업환경.m_cls상품마스터_필드정보.상품단종여부) <> "" Then
            If strSQL_Where <> "" Then strSQL_Where = strSQL_Where & " AND "
            strSQL_Where = strSQL_Where & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품단종여부 & "='N'"
        End If

        ' The 폐기 filter is added whenever the master has that column, so either Y or N rows are
        ' listed but never both.
        If g_작업환경.m_cls상품마스터_필드정보.상품폐기여부 <> "" Then
            If strSQL_Where <> "" Then strSQL_Where = strSQL_Where & " AND "
            strSQL_Where = strSQL_Where & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품폐기여부 & "='" & strPoilFlag & "'"
        End If

        ' The category condition is a prefix match. A condition of A1 matches codes A1 and A105
        ' but not B1.
        If 조건_상품분류코드 <> "" And g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" Then
            If strSQL_Where <> "" Then strSQL_Where = strSQL_Where & " AND "
            strSQL_Where = strSQL_Where & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품분류코드 & " LIKE '" & toSqlText(조건_상품분류코드) & "%'"
        End If

        ' The search word is matched anywhere inside the code and inside each optional text column
        ' that exists. The parentheses keep these ORs from mixing with the AND filters built
        ' above.
        If Trim(조건_str검색어) <> "" Then
            If strSQL_Where <> "" Then strSQL_Where = strSQL_Where & " AND "
            strSQL_Where = strSQL_Where & " (상품." & g_작업환경.m_cls상품마스터_필드정보.상품코드 & " LIKE '%" & str검색어SQL & "%'"
            If g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품제조사 & " LIKE '%" & str검색어SQL & "%'"
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품모델명 & " LIKE '%" & str검색어SQL & "%'"
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품명 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품명 & " LIKE '%" & str검색어SQL & "%'"
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품규격 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품규격 & " LIKE '%" & str검색어SQL & "%'"
            End If
            If g_작업환경.m_cls상품마스터_필드정보.상품단위 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품단위 & " LIKE '%" & str검색어SQL & "%'"
            End If
            '----------------------------------------------------
            If g_작업환경.m_cls상품마스터_필드정보.상품검색키워드 <> "" Then
                strSQL_Where = strSQL_Where & " OR 상품." & g_작업환경.m_cls상품마스터_필드정보.상품검색키워드 & " LIKE '%" & str검색어SQL & "%'"
            End If
            strSQL_Where = strSQL_Where & ")"
        End If


        If strSQL_Where <> "" Then
            strSQL = strSQL & " WHERE " & strSQL_Where
        End If

        ' ORDER BY is built from 정렬1, then 정렬2, then 정렬3. Each key is added only when the master
        ' has the column, except 코드, which uses 재고.상품코드. The subtotal logic in the loop expects
        ' rows with the same 상품분류코드 to arrive next to each other, which holds when 정렬1 is 분류코드.
        strSQL_Order = ""

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" And 조건_정렬1 = "분류코드" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품분류코드
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품분류코드 <> "" And 조건_정렬1 = "분류명" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 분류.상품분류명"
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품제조사 <> "" And 조건_정렬2 = "제조사" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품제조사
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품모델명 <> "" And 조건_정렬2 = "모델명" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품모델명
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품명 <> "" And 조건_정렬3 = "품명" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품명
        End If

        If 조건_정렬3 = "코드" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 재고.상품코드"
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품규격 <> "" And 조건_정렬3 = "규격" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품규격
        End If

        '-----------------------------
        If g_작업환경.m_cls상품마스터_필드정보.상품단위 <> "" And 조건_정렬3 = "단위" Then
            If strSQL_Order <> "" Then strSQL_Order = strSQL_Order & ","
            strSQL_Order = strSQL_Order & " 상품." & g_작업환경.m_cls상품마스터_필드정보.상품단위
        End If

        If strSQL_Order <> "" Then
            strSQL = strSQL & " ORDER BY " & strSQL_Order
        End If
    End With
		'-------------------------------------------------------------------------------
		strSQL = strSQL & strSQL3

		'-------------------------------------------------------------------------------
			odbccmd.CommandText = strSQL
			' The SQL is sent as one statement. The 900-second timeout set earlier covers the
			' recomputation from the ledger.
			rs = odbccmd.ExecuteReader
		'-------------------------------------------------------------------------------
			'-------------------------------------------------------------------------------
			Dim col As Integer
			' When no row is returned, the sheet stays empty and the 결과_ fields stay 0.
			If rs.HasRows Then
                '-------------------------------------------------------------------------------
                Dim iPageRow As Integer
                ' One printed page is 53 sheet rows: 3 header rows, data and subtotal rows, and
                ' one footer row at index 52 of the page.
                iPageRow = 53

                Dim bTotal As Boolean
                Dim d합계수량 As Double
                Dim d합계금액 As Double
                Dim d수량 As Double
                Dim d금액 As Double

                bTotal = False
                d합계수량 = 0
                d합계금액 = 0
                d수량 = 0
                d금액 = 0


                Dim strOld분류 As String
                Dim str분류 As String

                str분류 = ""
                ' A sentinel text marks that no category has been seen yet. The first record
                ' copies its own category into strOld분류, so no subtotal is written before it.
                strOld분류 = "strOld분류코드"

                Dim i As Integer
                Dim n단가 As Double
                Dim n기초단가 As Double
                Dim 금액 As Double
                Dim 수량 As Double
                i = 0

                Dim x As Integer
                Dim blnFOUND As Boolean
                Dim ob데이타 As Object
                Dim 세액포함단가 As Double
                Dim 세액미포함단가 As Double
                Dim s데이타타입 As String
                Dim strField As String
				'-------------------------------------------------------------------------------
				
				Do While (rs.Read = True)
                    '-------------------------------------------------------------------------------
                    If b보고서출력 = True Then
                        ' In report mode, 53 rows are added at each page start and the header
                        ' moves i past its 3 rows. In list mode, one row is added per record.
                        If (i Mod iPageRow) = 0 Then
                            spread상품재고장.ActiveSheet.AddRows(i, iPageRow)
                            drawHeader상품재고장(spread상품재고장, i, iPageRow)
                        End If
                    Else
                        spread상품재고장.ActiveSheet.AddRows(i, 1)
                    End If
                    '-------------------------------------------------------------------------------
                    str분류 = Trim(checknull(rs.Item("상품분류코드"), "S"))
                    If strOld분류 = "strOld분류코드" Then strOld분류 = str분류
                    ' When the category changes, a subtotal row for the previous category is
                    ' written at i before the current record: the caption in column 4, the
                    ' quantity in column 13 and the amount in column 17. The running d수량 and d금액
                    ' then restart from 0. In list mode an extra row is inserted for it, while
                    ' report mode uses the rows already added.
                    If str분류 <> strOld분류 Then
                        With spread상품재고장.ActiveSheet
                            If b보고서출력 = False Then .AddRows(i, 1)
                            .Cells(i, 4).Text = "소계"
                            .Cells(i, 13).Text = g_작업환경.format_internal_qty(d수량)
                            .Cells(i, 17).Text = g_작업환경.format_internal(d금액)
                            .Rows(i).BackColor = Color.Beige
                        End With
                        strOld분류 = str분류
                        d수량 = 0
                        d금액 = 0
                        i = i + 1
                    End If
                    '-------------------------------------------------------------------------------
                    '수량	금액
                    '-------------------------------------------------------------------------------
                    If b보고서출력 = True And (i Mod iPageRow) = (iPageRow - 1) Then
                        ' In report mode the last row of each page (i Mod 53 = 52) takes the
                        ' company-name footer, and drawFooter moves i past it. The record then
                        ' goes on the next page, after its header.
                        drawFooter상품재고장(spread상품재고장, i)
                        spread상품재고장.ActiveSheet.AddRows(i, iPageRow)
                        drawHeader상품재고장(spread상품재고장, i, iPageRow)
                    End If
                        ' Cells are filled by column index. The cases below give fixed meanings to
                        ' indexes 0, 1, 4 and 8 to 21, and any other index reads the reader column
                        ' named in strFieldsArray(x). strFieldsArray must hold at least COL_COUNT
                        ' entries.
                        For x = 0 To COL_COUNT - 1
                            strField = ""
                            s데이타타입 = "C"


                            Select Case x
                                Case 0
                                    strField = Trim(checknull(rs.Item(strFieldsArray(x)), "S"))
                                Case 1 '분류명
                                    ' When no category name was joined, the category code is shown
                                    ' in its place.
                                    strField = Trim(checknull(rs.Item(strFieldsArray(x)), "S"))
                                    If strField = "" Then
                                        strField = checknull(rs.Item("상품분류코드"), "S")
                                    End If

                                Case 4
                                    strField = Trim(checknull(rs.Item(strFieldsArray(x)), "S"))
                                ' Index 8 is a boolean cell. It shows True only when the stored
                                ' price includes tax (Y) and the listing is asked to show
                                ' tax-included prices.
                                Case 8 ' 매입가격
                                    s데이타타입 = "B"
                                    strField = checknull(rs.Item("매입가격세액포함"), "S")
                                    If strField.ToUpper = "Y" And 조건_b세액포함 = True Then
                                        strField = "True"
                                    Else
                                        strField = "False"
                                    End If
                                ' The unit price is converted to both forms. Any flag other than
                                ' N, including an empty one, is treated as tax-included. With a
                                ' rate of 10, a Y price of 1100 gives 1000 without tax, and an N
                                ' price of 1000 gives 1100 with tax. n단가 and both unit prices keep
                                ' their values for case 17 of the same record.
                                Case 9 ' 매입가격
                                    n단가 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("매입가격")), "D"))
                                    
                                    blnFOUND = True
                                    If Trim(checknull(rs.Item("매입가격세액포함"), "S")).ToUpper = "N" Then
                                        blnFOUND = False
                                    End If

                                    세액포함단가 = n단가
                                    If blnFOUND = False Then
                                        세액포함단가 = g_작업환경.round_internal(n단가 * ((g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    세액미포함단가 = n단가
                                    If blnFOUND = True Then
                                        세액미포함단가 = g_작업환경.round_internal(n단가 / ((g_작업환경.d부가세율 + 100) / 100))
                                    End If

                                    '세액포함할것인지?
                                    If 조건_b세액포함 = True Then
                                        '세액미포함되어 있는것을 포함으로 변환
                                        If blnFOUND = False Then n단가 = 세액포함단가
                                    Else
                                        '세액포함되어 있는것을 미포함으로 변환
                                        If blnFOUND = True Then n단가 = 세액미포함단가
                                    End If
                                    strField = g_작업환경.format_internal_price(n단가)
                                Case 10
                                    
                                    strField = g_작업환경.format_internal_price(CDbl(checknull(rs.Item(strFieldsArray(x)), "D")))

                                ' The opening price is multiplied by (rate + 100) / 100 and
                                ' rounded whenever 조건_b세액포함 is set, so 1000 becomes 1100 at a rate
                                ' of 10.
                                Case 11 '기초매입가격
                                    n기초단가 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("기초매입가격")), "D"))
                                    If 조건_b세액포함 = True Then
                                        n기초단가 = g_작업환경.round_internal(n기초단가 * ((g_작업환경.d부가세율 + 100) / 100))
                                    End If
                                    strField = g_작업환경.format_internal_price(n기초단가)
                                Case 12 '기초재고
                                    strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("기초재고")), "D")))
                                    ' Only the exact text 0 is blanked, so zero quantities show as
                                    ' empty cells as long as format_internal_qty formats zero as
                                    ' 0.
                                    If strField = "0" Then strField = ""
                                Case 13 '현재고
                                    strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품현재고")), "D")))
                                    If strField = "0" Then strField = ""
                                ' The counted quantity is shown, column 15 is colored when the
                                ' adjustment flag is Y, and the cell is blanked when both the
                                ' counted and the adjusted quantity are zero.
                                Case 14 '실사재고수량
                                    If 조건_b재고일괄조정 = True Then
                                        strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.Item("실사재고"), "D")))
                                        If Trim(checknull(rs.Item("조정여부"), "S")) = "Y" Then
                                            spread상품재고장.ActiveSheet.Cells(i, 15).BackColor = COLOR_재고조정수량
                                        End If
                                        If CDbl(checknull(rs.Item("조정수량"), "D")) = 0 And CDbl(strField) = 0 Then strField = ""
                                    End If
                                ' A non-blank adjustment colors column 14, the counted-quantity
                                ' cell, so an adjusted product stands out in both columns.
                                Case 15 '조정수량
                                    If 조건_b재고일괄조정 = True Then
                                        strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.Item("조정수량"), "D")))
                                        If CDbl(strField) = 0 Then strField = ""
                                    End If
                                    If strField <> "" Then
                                        spread상품재고장.ActiveSheet.Cells(i, 14).BackColor = COLOR_실사재고수량
                                    End If
                                Case 16 ''조정여부
                                    If 조건_b재고일괄조정 = True Then
                                        strField = Trim(checknull(rs.Item("조정여부"), "S"))
                                    End If
                                ' The amount is quantity times the unit price that case 9 chose
                                ' for this record, so 5 units at 1000 give 5000. The same quantity
                                ' also adds to both 결과_ value totals, using the tax-excluded and
                                ' tax-included unit prices.
                                Case 17
                                    금액 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품현재고")), "D")) * n단가
                                    strField = g_작업환경.format_internal(금액)

                                    수량 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품현재고")), "D"))
                                    결과_d재고금액세액미포함 = 결과_d재고금액세액미포함 + 수량 * 세액미포함단가
                                    결과_d재고금액세액포함 = 결과_d재고금액세액포함 + 수량 * 세액포함단가
                                    '-------------------------------------------------------------------------------
                                Case 18 'AS
                                    strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품AS현재고")), "D")))
                                    If strField = "0" Then strField = ""
                                Case 19 '데모
                                    strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품데모현재고")), "D")))
                                    If strField = "0" Then strField = ""
                                Case 20 '수탁
                                    strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("상품수탁현재고")), "D")))
                                    If strField = "0" Then strField = ""
                                ' A discontinued product shows True in this boolean cell and gets
                                ' its whole row colored.
                                Case 21 '단종여부
                                    s데이타타입 = "B"
                                    strField = Trim(checknull(rs.Item("상품단종여부"), "S"))
                                    If strField = "Y" Then
                                        strField = "True"
                                        spread상품재고장.ActiveSheet.Rows(i).BackColor = COLOR_단종상품
                                    Else
                                        strField = "False"
                                    End If
                                Case Else

                                    ' An empty field name leaves the cell blank.
                                    If strFieldsArray(x) <> "" Then
                                        strField = checknull(rs.GetValue(rs.GetOrdinal(strFieldsArray(x))), "S")
                                    End If
                            End Select
                            '-------------------------------------------------------------------------------
                            If s데이타타입 = "B" Then
                                spread상품재고장.ActiveSheet.Cells(i, x).Formula = strField
                            Else
                                spread상품재고장.ActiveSheet.Cells(i, x).Text = strField
                            End If
                        Next


                        수량 = CDbl(checknull(rs.Item("상품현재고"), "D"))

                        ' The on-hand quantity and the amount from case 17 add to the current
                        ' category's subtotal. 결과_n합계수량 and 결과_n자료개수 count records only, not
                        ' subtotal rows.
                        d수량 = d수량 + 수량
                        d금액 = d금액 + 금액

                        결과_n합계수량 = 결과_n합계수량 + 수량
                        결과_n자료개수 = 결과_n자료개수 + 1
                        i = i + 1
                Loop

				'-------------------------------------------------------------------------------
				If i > 0 Then
					' 맨 마지막 항목을 upadte한다 =========================================================
					With spread상품재고장.ActiveSheet
                        ' After the loop the last category still has no subtotal, so it is written
                        ' here in the same columns as the subtotals inside the loop.
                        If b보고서출력 = False Then .AddRows(i, 1)
                        .Cells(i, 4).Text = "소계"
                        .Cells(i, 13).Text = g_작업환경.format_internal_qty(d수량)
                        .Cells(i, 17).Text = g_작업환경.format_internal(d금액)
                        .Rows(i).BackColor = Color.Beige
                    End With
                End If
            End If
			'-------------------------------------------------------------------------------
			rs.Close()

            '-------------------------------------------------------------------------------
        Catch e As Exception
            ' On failure the command is released and the sheet is shown and enabled again before
            ' the error is raised wrapped in a new Exception.
            loadSpread상품재고장 = False
            resetodbcCmd(odbccmd, rs)
            spread상품재고장.Cursor = Cursors.Default
			With spread상품재고장
				.Enabled = True
				.Visible = True
			End With
            Throw New Exception(e.ToString)
        Finally
        End Try

		' This is the success path; on failure the Catch has already done the same cleanup.
		resetodbcCmd(odbccmd, rs)
		With spread상품재고장
			.Enabled = True
			.Visible = True
		End With

    End Function

    '-------------------------------------------------------------------------------
    Public Function loadSpread상품재고장2(ByVal scrid As String, ByVal str전표종류 As String _
    , ByRef spread상품재고장 As FarPoint.Win.Spread.FpSpread _
    , ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer _
    , ByVal str검색어 As String, ByVal b양수수량 As Boolean, ByVal b수량0포함 As Boolean, ByVal b음수수량 As Boolean _
    , ByVal b세액포함 As Boolean _
    , ByRef n개수 As Integer, ByRef d합계금액 As Double _
    , ByVal b보고서출력 As Boolean _
    , ByVal b재고조정 As Boolean _
    , Optional ByVal b단종포함 As Boolean = False _
    , Optional ByVal b폐기여부 As Boolean = False _
    ) As Boolean

        ' Lists the stored 현재고 rows with no recomputation and takes every condition as an argument
        ' instead of from the 조건_ fields. The quantity shown and the value are chosen by str전표종류.
        ' Cells are filled by the column name held in strFieldsArray, and there are no subtotal
        ' rows. The record count and value total come back through n개수 and d합계금액.
        loadSpread상품재고장2 = True
        Dim strCOL_기초재고 As String
        ' The fixed opening and current date constants are wrapped in DATE_QT to form the date
        ' literals used in the joins and the WHERE clause.
        strCOL_기초재고 = DATE_QT & cls기준일자종류.기초재고 & DATE_QT
        Dim strCOL_현재고 As String
        strCOL_현재고 = DATE_QT & cls기준일자종류.현재고 & DATE_QT

        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader

        Try
        Dim strPoilFlag As String
        strPoilFlag = "N"

        If b폐기여부 = True Then
            strPoilFlag = "Y"
        End If
        ' The sheet is disabled and cleared but stays visible during the load, and it is enabled
        ' again on both paths.
        With spread상품재고장
            .Enabled = False
            .ActiveSheet.RowCount = 0
            .Refresh()
        End With
        Dim strSQL As String
        Dim strSQL_GroupBy As String
        Dim strSQL_Where As String
        Dim strSQL_Order As String
        Dim strSQL_Limit As String
        Dim strSQLtop As String
        Dim str검색어SQL As String

        strSQLtop = ""
        strSQL_Limit = ""
        str검색어SQL = toSqlText(str검색어)

        n개수 = 0
        d합계금액 = 0

        '-------------------------------------------------------------------------------
        setodbcCmd(odbccmd, rs)
        '-------------------------------------------------------------------------------
        If Trim(str검색어) = "" And b수량0포함 = True Then
            ' Without a search word and with zero quantities included, the result is capped at
            ' 2000 rows. MYSQL gets LIMIT appended at the very end of the SQL, and the other
            ' databases get TOP placed right after SELECT.
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL_Limit = " LIMIT 2000"
            Else
                strSQLtop = " TOP 2000"
            End If
        End If
        '-------------------------------------------------------------------------------
        Dim strSQL_상품분류코드 As String
        Dim n As Integer
        Dim s데이타타입 As String
        ' The field map names the master's columns whether or not the master is kept in a separate
        ' database, so the SELECT is built the same way in both cases.
            With g_작업환경.m_cls상품마스터_필드정보

                ' 재고.* brings every stored quantity column, so the 현재고 cell can read whichever one
                ' str전표종류 selects.
                strSQL = "SELECT " & strSQLtop & " 재고.*"
                strSQL_상품분류코드 = .상품분류코드
                If strSQL_상품분류코드 <> "" Then
                    strSQL = strSQL & ", 분류.상품분류명"
                Else
                    strSQL = strSQL & ", '' as 상품분류명"
                End If

                '--------------------------------------------------------
                If .상품분류코드 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품분류코드 & " as 상품분류코드"
                Else : strSQL = strSQL & ", '' as 상품분류코드"
                End If
                '--------------------------------------------------------
                If .상품제조사 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품제조사 & " as 상품제조사"
                Else : strSQL = strSQL & ", '' as 상품제조사"
                End If

                '--------------------------------------------------------
                If .상품모델명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품모델명 & " as 상품모델명"
                Else : strSQL = strSQL & ", '' as 상품모델명"
                End If
                '--------------------------------------------------------
                If .상품명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품명 & " as 상품명"
                Else : strSQL = strSQL & ", '' as 상품명"
                End If
                '--------------------------------------------------------
                If .상품규격 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품규격 & " as 상품규격"
                Else : strSQL = strSQL & ", '' as 상품규격"
                End If
                '--------------------------------------------------------
                If .상품단위 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품단위 & " as 상품단위"
                Else : strSQL = strSQL & ", '' as 상품단위"
                End If
                '--------------------------------------------------------
                If .상품등록일자 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품등록일자 & " as 상품등록일자"
                Else : strSQL = strSQL & ", '' as 상품등록일자"
                End If
                '--------------------------------------------------------
                If .상품단종여부 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품단종여부 & " as 상품단종여부"
                Else : strSQL = strSQL & ", '' as 상품단종여부"
                End If
                strSQL = strSQL & ", 매입가.매입가격"

                ' The variable is reused to hold the qualified stock column chosen by str전표종류,
                ' which drives the sign filter and the 현재고 cell. 재고금액 is that column times 매입가격,
                ' so 4 units at 500 give 2000. For AS입고 and for unknown kinds the amount is 0.
                strSQL_상품분류코드 = ""
                ' 선택된 전표종류와 관련된 현재고를 표시한다
                Select Case str전표종류
                    Case cls전표종류.매입
                        strSQL = strSQL & ", 재고.상품현재고*매입가.매입가격 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품현재고"
                    Case cls전표종류.AS입고
                        strSQL = strSQL & ", 0 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품AS현재고"
                    Case cls전표종류.데모수탁
                        strSQL = strSQL & ", 재고.상품데모현재고*매입가.매입가격 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품데모현재고"
                    Case cls전표종류.판매수탁
                        strSQL = strSQL & ", 재고.상품수탁현재고*매입가.매입가격 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품수탁현재고"
                       
                    Case cls전표종류.데모위탁
                        strSQL = strSQL & ", 재고.상품데모출고수량*매입가.매입가격 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품데모출고수량"
                    Case cls전표종류.판매위탁
                        strSQL = strSQL & ", 재고.상품위탁출고수량*매입가.매입가격 as 재고금액"
                        strSQL_상품분류코드 = "재고.상품위탁출고수량"

                    Case Else
                        strSQL = strSQL & ", 0 as 재고금액"
                End Select

                ' 기초재고 is the 전기월월계 ledger quantity at the opening date for the same 전표종류 as the
                ' listing.
                strSQL = strSQL & ", 입출.수량 AS 기초재고"
                If b재고조정 = True Then
                    strSQL = strSQL & ", 실재.실사재고, 실재.조정수량, 실재.조정여부"
                End If
                '-------------------------------------------------------------------------------

                '-------------------------------------------------------------------------------
                strSQL = strSQL & " FROM " & TBLNAME_상품현재고 & " AS 재고"
                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " AS 상품"
                strSQL = strSQL & "   ON 재고.상품코드=상품." & .상품코드 & ""

                If .상품분류코드 <> "" Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " AS 분류"
                    strSQL = strSQL & " ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                End If

                strSQL = strSQL & ""
                '-------------------------------------------------------------------------------
                strSQL = strSQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
                strSQL = strSQL & " on 재고.상품코드=매입가.상품코드 and 매입가.폐기여부='N'"
                '-------------------------------------------------------------------------------
                '전기월월계
                strSQL = strSQL & " LEFT JOIN "
                strSQL = strSQL & " " & cls매입매출장.TBLNAME_매입매출장 & " 입출"
                strSQL = strSQL & " ON 재고.상품코드=입출.상품코드"
                strSQL = strSQL & "   AND 입출.자료종류='" & cls자료종류.전기월월계 & "'"
                strSQL = strSQL & "   AND 입출.거래일자=" & strCOL_기초재고
                strSQL = strSQL & "   AND 입출.전표종류='" & str전표종류 & "'"

                If b재고조정 = True Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품실사재고.TBLNAME_상품실사재고 & " 실재"
                    strSQL = strSQL & " ON 재고.상품코드=실재.상품코드"
                    ' The physical count is matched on the application's 작업일자, written through
                    ' ToShortDateString.
                    strSQL = strSQL & "   AND 실재.조사일자=" & DATE_QT & g_작업환경.작업일자.ToShortDateString & DATE_QT
                    strSQL = strSQL & "   AND 실재.폐기여부='N'"
                End If
                '-------------------------------------------------------------------------------
                strSQL = strSQL & " WHERE 재고.재고기준일자=" & strCOL_현재고
                ' Only stored 현재고 rows at the fixed current date are listed.
                strSQL = strSQL & "   AND 재고.재고구분='" & cls재고구분.현재고 & "'"
                '-------------------------------------------------------------------------------
                If b단종포함 = False And Trim(.상품단종여부) <> "" Then
                    strSQL = strSQL & " AND 상품." & .상품단종여부 & "='N'"
                End If

                ' A search word replaces the sign filter entirely. It matches the code, 상품명, 규격
                ' and 검색키워드, a narrower set than the first loader uses.
                If Trim(str검색어) <> "" Then
                    strSQL = strSQL & " AND (상품." & .상품코드 & " LIKE '%" & str검색어SQL & "%'"
                    If .상품명 <> "" Then
                        strSQL = strSQL & " OR 상품." & .상품명 & " LIKE '%" & str검색어SQL & "%'"
                    End If
                    If .상품규격 <> "" Then
                        strSQL = strSQL & " OR 상품." & .상품규격 & " LIKE '%" & str검색어SQL & "%'"
                    End If
                    If .상품검색키워드 <> "" Then
                        strSQL = strSQL & " OR 상품." & .상품검색키워드 & " LIKE '%" & str검색어SQL & "%'"
                    End If
                    strSQL = strSQL & ")"
                Else
                    ' When 재고조정 is set, each sign condition is ORed with a non-null 실사재고, so a
                    ' product counted on 작업일자 is listed even when its quantity fails the sign
                    ' test. For example, with only positives wanted, a product at 0 that has a
                    ' count row still appears.
                    If b재고조정 = True Then
                        If b양수수량 = True And b수량0포함 = True And b음수수량 = True Then
                            '아무것도 할필요를 느낄 수 없다
                        Else
                            If b양수수량 = True And b수량0포함 = True And b음수수량 = False Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " >= 0 OR 실재.실사재고 IS NOT NULL)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = True Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & "> 0 OR " & strSQL_상품분류코드 & " < 0 or 실재.실사재고 IS NOT NULL)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = False Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " > 0 OR 실재.실사재고 IS NOT NULL)"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = False Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " = 0 OR 실재.실사재고 IS NOT NULL)"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = True Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " = 0 OR " & strSQL_상품분류코드 & " < 0 or 실재.실사재고 IS NOT NULL)"
                            ElseIf b양수수량 = False And b수량0포함 = False And b음수수량 = True Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " < 0 OR 실재.실사재고 IS NOT NULL)"
                            End If
                        End If
                    Else
                        ' Without 재고조정, the flags map as in the first loader: TTF gives >0 or =0,
                        ' TFT gives >0 or <0, and so on. TTT and FFF add nothing.
                        If b양수수량 = True And b수량0포함 = True And b음수수량 = True Then
                            '아무것도 할필요를 느낄 수 없다
                        Else
                            If b양수수량 = True And b수량0포함 = True And b음수수량 = False Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " > 0 OR " & strSQL_상품분류코드 & " = 0)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = True Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " > 0 OR " & strSQL_상품분류코드 & " < 0)"
                            ElseIf b양수수량 = True And b수량0포함 = False And b음수수량 = False Then
                                strSQL = strSQL & " AND " & strSQL_상품분류코드 & " > 0"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = False Then
                                strSQL = strSQL & " AND " & strSQL_상품분류코드 & " = 0"
                            ElseIf b양수수량 = False And b수량0포함 = True And b음수수량 = True Then
                                strSQL = strSQL & " AND (" & strSQL_상품분류코드 & " = 0 OR " & strSQL_상품분류코드 & " < 0)"
                            ElseIf b양수수량 = False And b수량0포함 = False And b음수수량 = True Then
                                strSQL = strSQL & " AND " & strSQL_상품분류코드 & " < 0"
                            End If
                        End If
                    End If
                End If

                ' Despite its name, this list becomes the ORDER BY clause: category name, then
                ' maker, then product name, each only when the master has the column.
                strSQL_GroupBy = ""
                If .상품분류코드 <> "" Then
                    If strSQL_GroupBy <> "" Then strSQL_GroupBy = strSQL_GroupBy & ","
                    strSQL_GroupBy = strSQL_GroupBy & " 분류.상품분류명"
                End If
                If .상품제조사 <> "" Then
                    If strSQL_GroupBy <> "" Then strSQL_GroupBy = strSQL_GroupBy & ","
                    strSQL_GroupBy = strSQL_GroupBy & " 상품." & .상품제조사
                End If
                If .상품명 <> "" Then
                    If strSQL_GroupBy <> "" Then strSQL_GroupBy = strSQL_GroupBy & ","
                    strSQL_GroupBy = strSQL_GroupBy & " 상품." & .상품명
                End If
                If strSQL_GroupBy <> "" Then
                    strSQL = strSQL & " ORDER BY " & strSQL_GroupBy
                End If
            End With
            '-------------------------------------------------------------------------------
            strSQL = strSQL & strSQL_Limit
            '-------------------------------------------------------------------------------
                odbccmd.CommandText = strSQL
                rs = odbccmd.ExecuteReader
                '-------------------------------------------------------------------------------
                '-------------------------------------------------------------------------------
                Dim col As Integer
                ' Paging follows the first loader: 53-row pages with a header at each start and a
                ' footer on the last row. No category subtotals are written here.
                If rs.HasRows Then
                    '-------------------------------------------------------------------------------
                    Dim iPageRow As Integer
                    iPageRow = 53

                    Dim i As Integer
                    i = 0
                    Dim x As Integer
                    Dim ob데이타 As Object
                    Dim n단가 As Double
                    Dim 금액 As Double
                    Dim strField As String
                    '-------------------------------------------------------------------------------
                    Do While (rs.Read = True)
                        '-------------------------------------------------------------------------------
                        If b보고서출력 = True Then
                            If (i Mod iPageRow) = 0 Then
                                spread상품재고장.ActiveSheet.AddRows(i, iPageRow)
                                drawHeader상품재고장(spread상품재고장, i, iPageRow)
                            End If
                        Else
                            spread상품재고장.ActiveSheet.AddRows(i, 1)
                        End If
                        '-------------------------------------------------------------------------------
                        '수량	금액
                        '-------------------------------------------------------------------------------
                        If b보고서출력 = True And (i Mod iPageRow) = (iPageRow - 1) Then
                            drawFooter상품재고장(spread상품재고장, i)
                            spread상품재고장.ActiveSheet.AddRows(i, iPageRow)
                            drawHeader상품재고장(spread상품재고장, i, iPageRow)
                        End If
                            For x = 0 To COL_COUNT - 1
                                strField = ""
                                s데이타타입 = "C"
                                ' Cells are chosen by the field name in strFieldsArray(x) rather
                                ' than by position, so the caller can place these columns at any
                                ' index.
                                Select Case strFieldsArray(x)
                                    '-------------------------------------------------------------------------------
                                    Case "상품분류코드"
                                        strField = Trim(checknull(rs.Item(strFieldsArray(x)), "S"))
                                    Case "상품분류명" '분류
                                        strField = Trim(checknull(rs.Item(strFieldsArray(x)), "S"))
                                        If strField = "" Then
                                            strField = checknull(rs.Item("상품분류코드"), "S")
                                        End If
                                    Case "매입가격" '매입가격
                                        ' The conversion follows the application-wide
                                        ' g_작업환경.b부가세포함단가 setting rather than a per-row flag. At a
                                        ' rate of 10, a stored 1000 becomes 1100 when tax-included
                                        ' prices are wanted and the setting says prices exclude
                                        ' tax.
                                        n단가 = CDbl(checknull(rs.GetValue(rs.GetOrdinal("매입가격")), "D"))
                                        If b세액포함 = True Then
                                            If g_작업환경.b부가세포함단가 = False Then n단가 = g_작업환경.round_internal(n단가 * ((g_작업환경.d부가세율 + 100) / 100))
                                        Else
                                            If g_작업환경.b부가세포함단가 = True Then n단가 = g_작업환경.round_internal(n단가 / ((g_작업환경.d부가세율 + 100) / 100))
                                        End If
                                        strField = g_작업환경.format_internal_price(n단가)
                                    Case "기초재고" '기초재고
                                        strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.GetValue(rs.GetOrdinal("기초재고")), "D")))
                                        If strField = "0" Then strField = ""

                                    Case "현재고" '현재고
                                        ' The reader column name is taken from the part of the
                                        ' qualified name after the dot, because 재고.* returns the
                                        ' stock columns without the 재고. prefix.
                                        strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.Item(getsplitvalue(strSQL_상품분류코드, ".", 1)), "D")))
                                        If strField = "0" Then strField = ""
                                    Case "실사재고"
                                        If b재고조정 = True Then
                                            strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.Item("실사재고"), "D")))
                                            If Trim(checknull(rs.Item("조정여부"), "S")) = "Y" Then
                                                spread상품재고장.ActiveSheet.Cells(i, 15).BackColor = COLOR_재고조정수량
                                            End If
                                            If CDbl(checknull(rs.Item("조정수량"), "D")) = 0 And CDbl(strField) = 0 Then strField = ""
                                        End If
                                    Case "조정수량"
                                        If b재고조정 = True Then
                                            strField = g_작업환경.format_internal_qty(CDbl(checknull(rs.Item("조정수량"), "D")))
                                            If CDbl(strField) = 0 Then strField = ""
                                        End If
                                        If strField <> "" Then
                                            spread상품재고장.ActiveSheet.Cells(i, 14).BackColor = COLOR_실사재고수량
                                        End If
                                    Case "조정여부"
                                        If b재고조정 = True Then
                                            strField = Trim(checknull(rs.Item("조정여부"), "S"))
                                        End If

                                    ' The amount is the one computed in SQL, and it is added to
                                    ' the caller's d합계금액.
                                    Case "재고금액"
                                        '-------------------------------------------------------------------------------
                                        금액 = CDbl(checknull(rs.Item("재고금액"), "D"))
                                        strField = g_작업환경.format_internal(금액)
                                        d합계금액 = d합계금액 + 금액
                                        '-------------------------------------------------------------------------------
                                    Case "상품단종여부"
                                        '-------------------------------------------------------------------------------
                                        s데이타타입 = "B"
                                        strField = Trim(checknull(rs.Item("상품단종여부"), "S"))
                                        If strField = "Y" Then
                                            strField = "True"
                                            spread상품재고장.ActiveSheet.Rows(i).BackColor = COLOR_단종상품
                                        Else
                                            strField = "False"
                                        End If
                                        '-------------------------------------------------------------------------------
                                    Case Else

                                        If strFieldsArray(x) <> "" Then
                                            strField = checknull(rs.Item(strFieldsArray(x)), "S")
                                        End If
                                        '-------------------------------------------------------------------------------
                                End Select
                                '-------------------------------------------------------------------------------
                                If s데이타타입 = "B" Then
                                    spread상품재고장.ActiveSheet.Cells(i, x).Formula = strField
                                Else
                                    spread상품재고장.ActiveSheet.Cells(i, x).Text = strField
                                End If
                            Next
                            '-------------------------------------------------------------------------------
                            n개수 = n개수 + 1
                            i = i + 1
                    Loop

                    '-------------------------------------------------------------------------------
                End If

                rs.Close()
            Catch e As Exception
                ' On failure only Enabled is restored, because this loader never hides the sheet,
                ' and the error is raised again wrapped in a new Exception.
                loadSpread상품재고장2 = False
                resetodbcCmd(odbccmd, rs)
                With spread상품재고장
                    .Enabled = True
                End With
                Throw New Exception(e.ToString)
            Finally
            End Try

            resetodbcCmd(odbccmd, rs)
            With spread상품재고장
                .Enabled = True
            End With

    End Function

    '-------------------------------------------------------------------------------
    Public Shared Function get재고금액합계(ByVal dt기준일자 As Date, ByRef d재고금액세액미포함 As Double, ByRef d재고금액세액포함 As Double) As Boolean
        ' Computes the total stock value of all products as of dt기준일자, once without tax and once
        ' with tax. The quantities are recomputed from 매입매출장 from the first day of that year
        ' through dt기준일자 and priced with each product's active purchase price. Both ByRef results
        ' are zeroed first and stay zero when the query returns nothing usable.
        get재고금액합계 = True
        Dim da As New OdbcDataAdapter
        Dim ds As New DataTable
        Dim row As DataRow


        Dim d단가 As Double
        Dim str기초일자 As String
        Dim str기말일자 As String
        Dim str현재일자 As String
        Dim str현재고 As String
        Dim str매입가격 As String
        Dim d부가세율 As Double

        ' The opening bound is the first day of dt기준일자's year, and the upper bound is dt기준일자
        ' itself in its short date form.
        str기초일자 = DATE_QT & Format(dt기준일자.Year, "0000") & "-01-01" & DATE_QT
        str기말일자 = DATE_QT & Format(dt기준일자.Year, "0000") & "-12-31" & DATE_QT
        str현재일자 = DATE_QT & dt기준일자.ToShortDateString & DATE_QT

        ' The tax multiplier is 1.1 for a rate of 10. It is 0 only when the rate is -100, and the
        ' guard makes it 1 so the SQL division below never divides by zero.
        d부가세율 = (g_작업환경.d부가세율 + 100) / 100
        If d부가세율 = 0 Then
            d부가세율 = 1
        End If

        Dim strSQL As String
        Dim strSQL_GroupBy As String
        Dim strSQL_Where As String
        Dim strSQL_Order As String
        Dim strSQL4 As String
        Dim strSQLtop As String
        Dim strSQL_매입 As String
        '-------------------------------------------------------------------------------
        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim rs As System.Data.Odbc.OdbcDataReader

        Try
            d재고금액세액미포함 = 0
            d재고금액세액포함 = 0

            strSQL4 = ""
            strSQLtop = ""
            strSQL_GroupBy = ""
            strSQL_Where = ""
            strSQL_Order = ""
            '-------------------------------------------------------------------------------
            setodbcCmd(odbccmd, rs)
            '-------------------------------------------------------------------------------

            '-------------------------------------------------------------------------------
            With g_작업환경.m_cls상품마스터_필드정보
                '-------------------------------------------------------------------------------
                strSQL = "SELECT " & strSQL4

                ' Per product, a price flagged Y is divided by the multiplier and an N price is
                ' multiplied by it, rounded to n소수점자릿수_내부계산 places. For example, a Y price of 1100
                ' and 3 units add 3000 to the tax-excluded sum and 3300 to the tax-included sum.
                strSQL = strSQL & " sum((case when 매입가.매입가격세액포함='Y' then"
                strSQL = strSQL & "    round(매입가.매입가격/" & CStr(d부가세율) & ", " & CStr(g_작업환경.n소수점자릿수_내부계산) & ")"
                strSQL = strSQL & "  else 매입가.매입가격 end) * 재고.상품현재고) as 재고금액세액미포함"
                strSQL = strSQL & ",sum((case when 매입가.매입가격세액포함='N' then"
                strSQL = strSQL & "    round(매입가.매입가격*" & CStr(d부가세율) & ", " & CStr(g_작업환경.n소수점자릿수_내부계산) & ")"
                strSQL = strSQL & "  else 매입가.매입가격 end) * 재고.상품현재고) as 재고금액세액포함"
                '-------------------------------------------------------------------------------
                str매입가격 = .상품분류코드
                '-------------------------------------------------------------------------------
                strSQL = strSQL & " FROM ("
                strSQL = strSQL & " select 상품코드"

                ' Net quantity per ledger row: 매입 and 재고조정 add 수량, 매출 and AS선출고 subtract it, and
                ' every other 전표종류 adds 0.
                strSQL_매입 = "case when 전표종류='" & cls전표종류.매입 & "'"
                strSQL_매입 = strSQL_매입 & "     or 전표종류='" & cls전표종류.재고조정 & "' then 수량 else "
                strSQL_매입 = strSQL_매입 & " (case when 전표종류='" & cls전표종류.매출 & "'"
                strSQL_매입 = strSQL_매입 & "           or 전표종류='" & cls전표종류.AS선출고 & "' then -수량 else 0 end) end"


                strSQL = strSQL & " ,sum(" & strSQL_매입 & ") as 상품현재고"
                strSQL = strSQL & " from " & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " where "
                ' 자료종류 is compared as text, so every kind whose code sorts at or before 전기월월계
                ' takes part, not only that one kind.
                strSQL = strSQL & "     자료종류 <='" & cls자료종류.전기월월계 & "'"
                strSQL = strSQL & " and 거래일자 >=" & str기초일자
                strSQL = strSQL & " and 거래일자 <=" & str현재일자
                strSQL = strSQL & " and 폐기여부='N'"
                '-------------------------------------------------------------------------------
                strSQL = strSQL & " group by 상품코드"
                strSQL = strSQL & " ) AS 재고"

                '-------------------------------------------------------------------------------
                strSQL = strSQL & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
                ' Products without an active price row get a NULL product, which SQL SUM skips, so
                ' they add nothing to either total.
                strSQL = strSQL & "    on 재고.상품코드=매입가.상품코드 and 매입가.폐기여부='N'"
                '-------------------------------------------------------------------------------
                strSQL_Where = ""
                If strSQL_Where <> "" Then
                    strSQL = strSQL & " WHERE " & strSQL_Where
                End If

                strSQL = strSQL & strSQL_Order
                '-------------------------------------------------------------------------------
            End With
            '-------------------------------------------------------------------------------
            odbccmd.CommandText = strSQL
            '-------------------------------------------------------------------------------
            da.SelectCommand = odbccmd
            ds.Clear()
            ' An aggregate with no GROUP BY returns one row even when no ledger rows match. Its
            ' sums are then NULL, and checknull is applied before CDbl below.
            da.Fill(ds)

            ' Only the first row is read, since the outer query returns a single aggregate row.
            If ds.Rows.Count > 0 Then
                row = ds.Rows(0)
                d재고금액세액미포함 = CDbl(checknull(row.Item("재고금액세액미포함"), "D"))
                d재고금액세액포함 = CDbl(checknull(row.Item("재고금액세액포함"), "D"))
            End If
            ds.Clear()
            '-------------------------------------------------------------------------------
        Catch e As Exception
            get재고금액합계 = False
            resetodbcCmd(odbccmd, rs)
            Throw New Exception(e.ToString)
        Finally
        End Try

        resetodbcCmd(odbccmd, rs)
    End Function

End Class
