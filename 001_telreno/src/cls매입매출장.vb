' Holds one row of the 매입매출장 ledger table in public fields and reads and writes it over ODBC.
' create매입매출장 builds the table. write레코드 inserts or updates a single row by ID, and write기초재고
' inserts or updates an opening-stock row. delete전표 and restore상품현재고 act on every row that shares
' this object's 거래일자 and 전표번호. Each database method gets a command from setodbcCmd, hands it back
' through resetodbcCmd, and turns exceptions into a False result. Text values go in as positional
' ? parameters whose order must match the placeholders, while numbers and dates are concatenated
' into the SQL text.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc

Partial Public Class cls매입매출장
	Public Const clsName As String = "매입매출장"
	Public scrid As String = ""
    '코드
	Public ID As Long
	''' <summary>
	''' "0" marks ordinary ledger rows. write기초재고 stores its rows with "1", and delete전표 only
	''' touches rows with "0".
	''' </summary>
	Public 자료종류 As String = "0" '실자료
	Public 거래구분 As String
	Public 전표종류명 As String
	'거래금액
	Public 평균매입단가 As Double
	Public 최저매입가격 As Double
	Public 최고매입가격 As Double
	Public 이전단가 As Double
	Public 공급가 As Double
	Public 부가세 As Double
	Public 합계금액 As Double
	Public 현재고 As Double
	Public 재고누계수량 As Double
	Public 비고 As String
	Public 단가세액포함여부 As String

    ''' <summary>
    ''' Nested product record; initData resets it together with this object's own fields.
    ''' </summary>
    Public 상품마스터 As cls상품마스터 = New cls상품마스터("")

    Public 이전단가세액포함여부 As String
    Public 수정전단가 As Double
    Public 수정전단가세액포함여부 As String

    ''' <summary>
    ''' Class-level command and reader used by write기초재고. delete전표 also passes this reader to
    ''' setodbcCmd, while the other methods declare locals with the same names.
    ''' </summary>
    Private odbcCmd As OdbcCommand
    Private odbcRd As OdbcDataReader

	'----- 첫줄에 콤마가 있으면 안됨!!!!
	Public Const 레코드필드 As String = "거래일자,거래구분,전표번호,전표종류,거래처코드,상품코드,수량,단가,이전단가,공급가,부가세,합계금액,현재고,비고,고객담당자,폐기여부"
	
	Public strFieldArray_영업사원별거래내역() As String = New String() {"고객담당자", "거래일자", "거래구분", "상품분류명", "상품코드", "상품명", "수량", "단가", "금액", "거래처코드", "거래처명", "상호", "전화", "주소"}

	Public Shared TBLNAME_매입매출장 As String = "매입매출장"

	''' <summary>
	''' Runs both reset routines, so a new object starts with empty text fields, a 0001-01-01 date
	''' and all quantities and amounts at zero.
	''' </summary>
	Public Sub New(Optional ByVal scr_id As String = "")
		scrid = scr_id
		initData()
		init수량금액()
	End Sub

	''' <summary>
	''' Clears identity and text fields only; quantities and amounts are reset separately by
	''' init수량금액.
	''' </summary>
	Public Sub initData()
		With Me
			.ID = 0
			' 0001-01-01 serves as the empty date, because a Date field cannot be Nothing.
			.거래일자 = Date.Parse("0001-01-01")
			.자료종류 = "0"
			.거래구분 = ""
			.전표번호 = 0
			.전표종류 = ""
			.전표종류명 = ""
			거래처코드 = ""
			거래처명 = ""
			상품코드 = ""
			비고 = ""
			폐기여부 = "N"
			고객담당자 = ""
            상품마스터.initData()
		End With
	End Sub
	''' <summary>
	''' Zeroes every quantity, price and amount field and blanks the tax-included flags, so values
	''' from a previous row are not carried into the next write.
	''' </summary>
	Public Sub init수량금액()
		With Me
			.평균매입단가 = 0
			.최저매입가격 = 0
			.최고매입가격 = 0
			.이전단가 = 0
			.단가 = 0
			.수량 = 0
			.공급가 = 0
			.부가세 = 0
			.합계금액 = 0
			.현재고 = 0
			.재고누계수량 = 0
			.단가세액포함여부 = ""
			.이전단가세액포함여부 = ""
			.수정전단가 = 0
			.수정전단가세액포함여부 = ""
		End With
	End Sub

	''' <summary>
	''' ODBC parameters are positional, so each call must come in the same order as the ? marks in
	''' the command text. Nothing is sent as an empty string.
	''' </summary>
	Private Shared Sub addTextParam(ByVal cmd As OdbcCommand, ByVal value As String)
		cmd.Parameters.AddWithValue("?", If(value, ""))
	End Sub
	
    ''' <summary>
    ''' Creates the ledger table and its product index. Returns False when the query gate refuses or
    ''' when either statement fails.
    ''' </summary>
    Public Shared Function create매입매출장(ByVal scrid As String) As Boolean
        Dim bSuccess As Boolean = True
        Dim strQuery As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            ' The gate is checked before any command is opened, so a refusal needs no cleanup.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information, Nothing)
                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcRd)

            strQuery = "CREATE TABLE " & TBLNAME_매입매출장

            strQuery = strQuery & "("

            ' The auto-numbered ID column uses AUTO_INCREMENT on MySQL and IDENTITY(1,1) on every
            ' other engine.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "사업장코드         VARCHAR (10)  NULL ,"
            strQuery = strQuery & "거래일자           datetime NOT NULL ,"
            strQuery = strQuery & "자료종류           char (1)  NOT NULL DEFAULT '0',"
            strQuery = strQuery & "거래구분           VARCHAR (1)  NULL DEFAULT '0',"
            strQuery = strQuery & "전표번호           int NOT NULL  DEFAULT 0,"
            strQuery = strQuery & "전표종류           VARCHAR (2)  NULL ,"
            strQuery = strQuery & "거래처코드         VARCHAR (32)  NOT NULL DEFAULT '',"
            strQuery = strQuery & "상품코드           VARCHAR (128)  NOT NULL  DEFAULT '',"
            ' These type strings are appended without a comma, so the column type text they hold
            ' must end with its own separator.
            strQuery = strQuery & "수량               " & g_strFloatQty
            strQuery = strQuery & "단가               " & g_strFloat
            strQuery = strQuery & "이전단가           " & g_strFloat
            strQuery = strQuery & "공급가             " & g_strFloat
            strQuery = strQuery & "부가세             " & g_strFloat
            strQuery = strQuery & "합계금액           " & g_strFloat
            strQuery = strQuery & "현재고             " & g_strFloatQty
            strQuery = strQuery & "비고               VARCHAR (255)  NULL ,"
            strQuery = strQuery & "고객담당자          VARCHAR(32) NOT NULL DEFAULT '',"
            strQuery = strQuery & "폐기여부           VARCHAR (1)  NOT NULL  DEFAULT 'N',"

            ' ID is part of the primary key, so rows with the same date, voucher, customer and
            ' product can coexist. U1 still keeps ID unique by itself.
            strQuery = strQuery & "CONSTRAINT PK_매입매출장 PRIMARY KEY  (자료종류, 거래일자,전표번호,거래처코드,상품코드,ID),"
            strQuery = strQuery & "CONSTRAINT U1_매입매출장 UNIQUE (ID)"

            strQuery = strQuery & ") " & g_strCHARSET
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

            strQuery = "CREATE INDEX I1_매입매출장 ON " & TBLNAME_매입매출장 & "(상품코드, 자료종류, 거래일자,  전표종류)"
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch exception As Exception

            ' The failure is not reported. For example, calling this when the table already exists
            ' simply returns False.
            bSuccess = False
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)

        Return bSuccess
    End Function
	
	''' <summary>
	''' Writes the opening quantity and unit price of 상품코드 for the given voucher kind. It updates
	''' the existing row if there is one and inserts a new row otherwise.
	''' </summary>
	Public Function write기초재고(ByVal str전표종류 As String) As Boolean
		Dim bSuccess As Boolean = True
		Dim strQuery As String
		With Me
			Try
				Dim b등록 As Boolean = True
				' Opening-stock rows all use the fixed 기초재고 reference date instead of 거래일자.
				Dim strDate As String = DATE_QT & cls기준일자종류.기초재고 & DATE_QT

				Call setodbcCmd(odbcCmd, odbcRd)

				strQuery = "select 거래일자 from " & TBLNAME_매입매출장 & " where "
				strQuery = strQuery & "     자료종류='" & "1" & "'" & " and 거래일자=" & strDate
				strQuery = strQuery & " and 전표종류=?" & " and 상품코드=?"

				odbcCmd.CommandText = strQuery
				odbcCmd.Parameters.Clear()
				addTextParam(odbcCmd, str전표종류)
				addTextParam(odbcCmd, .상품코드)
				odbcRd = odbcCmd.ExecuteReader
				' Any matching row switches the write from insert to update.
				If odbcRd.HasRows = True Then
					b등록 = False
				End If
				odbcRd.Close()
				odbcCmd.Parameters.Clear()
				'insert
				If b등록 = True Then
					' Only six columns are given, so the remaining columns take their table
					' defaults.
					strQuery = "insert into " & TBLNAME_매입매출장 & " ( 거래일자, 자료종류, 전표종류, 상품코드, 수량, 단가) " & " values (" & strDate & ",'" & "1" & "'" & ",?" & ",?" & "," & .수량 & "," & .단가 & ")"
					addTextParam(odbcCmd, str전표종류)
					addTextParam(odbcCmd, .상품코드)
					'update
				Else
					strQuery = "update " & TBLNAME_매입매출장 & " set 수량=" & .수량 & " , 단가=" & .단가 & " where "
					strQuery = strQuery & "     상품코드=?" & " and 자료종류='" & "1" & "'" & " and 거래일자=" & strDate & " and 전표종류=?"
					' Parameters are added in the opposite order from the insert because the WHERE
					' clause names 상품코드 before 전표종류.
					addTextParam(odbcCmd, .상품코드)
					addTextParam(odbcCmd, str전표종류)
				End If

				odbcCmd.CommandText = strQuery
				odbcCmd.ExecuteNonQuery()

			Catch exception As Exception

				bSuccess = False
				MsgBox(exception.ToString, MsgBoxStyle.Critical)
			End Try
			Call resetodbcCmd(odbcCmd, odbcRd)
			Return bSuccess
		End With
	End Function
	
	''' <summary>
	''' Inserts a new row when strMethod is cls기록종류.추가. Any other value updates the row whose ID
	''' matches the ID field.
	''' </summary>
	Public Function write레코드(ByVal strMethod As String) As Boolean
		Dim bSuccess As Boolean = True
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		Dim bNew As Boolean
		Dim strQuery As String

		With Me
			Try
				Dim strDate As String = DATE_QT & .거래일자.ToShortDateString & DATE_QT
				Call setodbcCmd(odbcCmd, odbcRd)

				bNew = False
				If strMethod = cls기록종류.추가 Then
					bNew = True
				End If

                ' A blank 거래구분 is stored as "0", the same value as the column default.
                If Trim(.거래구분) = "" Then
                    거래구분 = "0"
                End If

				If bNew = True Then
					With odbcCmd
						' The 16 values follow 레코드필드 in order. The six ? marks take 거래구분, 전표종류,
						' 거래처코드, 상품코드, 비고 and 고객담당자, and 폐기여부 is fixed at 'N'.
						.CommandText = "insert into " & TBLNAME_매입매출장 & " (" & 레코드필드 & ")" & "  values(" & strDate & ",?," & 전표번호 & ",?" & ",?,?," & 수량 & "," & 단가 & "," & 이전단가 & "," & 공급가 & "," & 부가세 & "," & 합계금액 & "," & 현재고 & ",?,?, 'N'" & ")"
						.Parameters.Clear()
						addTextParam(odbcCmd, 거래구분)
						addTextParam(odbcCmd, 전표종류)
						addTextParam(odbcCmd, 거래처코드)
						addTextParam(odbcCmd, 상품코드)
						addTextParam(odbcCmd, 비고)
						addTextParam(odbcCmd, 고객담당자)
					End With
				Else
					With odbcCmd
						' The update also writes 폐기여부 from the field, so a row marked 'Y' in
						' memory stays marked.
						.CommandText = "update " & TBLNAME_매입매출장 & " set 거래일자=" & strDate & ",거래구분=?" & ",전표번호=" & 전표번호 & ",전표종류=?" & ",거래처코드=?" & ",상품코드=?" & ",수량=" & 수량 & ",단가=" & 단가 & ",이전단가=" & 이전단가 & ",공급가=" & 공급가 & ",부가세=" & 부가세 & ",합계금액=" & 합계금액 & ",현재고=" & 현재고 & ",비고=?" & ",고객담당자=?" & ",폐기여부=?" & " where ID=" & ID
						.Parameters.Clear()
						addTextParam(odbcCmd, 거래구분)
						addTextParam(odbcCmd, 전표종류)
						addTextParam(odbcCmd, 거래처코드)
						addTextParam(odbcCmd, 상품코드)
						addTextParam(odbcCmd, 비고)
						addTextParam(odbcCmd, 고객담당자)
						addTextParam(odbcCmd, 폐기여부)
					End With
				End If

                odbcCmd.ExecuteNonQuery()
                odbcCmd.Parameters.Clear()

                If bNew Then
					' After an insert, the largest ID in the table is read back into ID so that
					' later updates by ID can target the row.
					odbcCmd.CommandText = "select max(ID) as max_ID from " & TBLNAME_매입매출장
					odbcRd = odbcCmd.ExecuteReader
					If odbcRd.HasRows = True Then
						odbcRd.Read()
						.ID = CInt(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("max_ID")), "N"))
					End If
					odbcRd.Close()
				End If
				odbcCmd.Dispose()
			Catch exception As Exception

				bSuccess = False
				MsgBox(exception.ToString & vbCrLf & odbcCmd.CommandText, MsgBoxStyle.Critical)
			End Try
			Call resetodbcCmd(odbcCmd, odbcRd)
			Return bSuccess
		End With
	End Function
	
	''' <summary>
	''' Works on the whole voucher, meaning every ordinary row with this 거래일자 and 전표번호, not just the
	''' row identified by ID.
	''' </summary>
	Public Function delete전표(Optional ByVal b영구삭제 As Boolean = False) As Boolean
		Dim bSuccess As Boolean = True
		Dim odbcCmd As OdbcCommand
		Dim strDate As String
		Dim strQuery As String
		With Me
			Try
				strDate = DATE_QT & .거래일자.ToShortDateString & DATE_QT

				Call setodbcCmd(odbcCmd, odbcRd)

				' With b영구삭제 the rows are deleted. Without it they are only marked 폐기여부='Y' and
				' stay in the table.
				If b영구삭제 Then
					odbcCmd.CommandText = "delete from " & TBLNAME_매입매출장 & " where " & "     자료종류='" & "0" & "'" & " and 거래일자=" & strDate & " and 전표번호=" & .전표번호
				Else
					odbcCmd.CommandText = "update " & TBLNAME_매입매출장 & " set 폐기여부='Y'" & " where " & "     자료종류='" & "0" & "'" & " and 거래일자=" & strDate & " and 전표번호=" & .전표번호
				End If

                odbcCmd.ExecuteNonQuery()

                odbcCmd.Dispose()
			Catch exception As Exception

				bSuccess = False
				MsgBox(exception.ToString, MsgBoxStyle.Critical)
			End Try
			Call resetodbcCmd(odbcCmd, odbcRd)
			Return bSuccess
		End With
	End Function
	''' <summary>
	''' Reverses the stock effect of this object's voucher on the product stock rows whose 재고구분 is
	''' '4' and whose date is the 현재고 reference date.
	''' </summary>
	Public Function restore상품현재고() As Boolean
		Dim bSuccess As Boolean = True
		Dim odbcCmd As OdbcCommand
		Dim odbcRd As OdbcDataReader
		Dim strQuery As String
		Dim strOperator As String
		Dim strDate As String
		With Me
			Try
				strDate = DATE_QT & .거래일자.ToShortDateString & DATE_QT
				Call setodbcCmd(odbcCmd, odbcRd)

				'전표종류 매입 : +
				'전표종류 매출: -
				'전표종류 as선출고 : -
				'전표종류 as입고 : +
				'전표종류 as출고 : -
				'재고조정 : 수량 +
				'수탁: +
				'위탁: -
				Select Case 전표종류
					' The sign is chosen from this object's 전표종류 and undoes the direction listed
					' above. For example, a 매입 row with 수량 5 reduces 상품현재고 by 5, and a 매출 row with
					' 수량 5 adds 5 back.
					Case cls전표종류.매입, cls전표종류.재고조정
						strOperator = "-"
					Case cls전표종류.매출, cls전표종류.AS선출고
						strOperator = "+"
					Case cls전표종류.AS입고
						strOperator = "-"
					Case cls전표종류.AS출고
						strOperator = "+"
                    Case cls전표종류.데모수탁
                        strOperator = "-"
                    Case cls전표종류.판매수탁
                        strOperator = "-"
                    Case cls전표종류.데모위탁
                        strOperator = "-"
                    Case cls전표종류.판매위탁
                        strOperator = "-"
					Case Else
						strOperator = "-"
				End Select
				'전표종류
				Select Case g_작업환경.DB종류

					' On MDB only 상품현재고 changes, and it changes by every matched row's 수량 whatever
					' that row's voucher kind.
					Case "MDB"
						strQuery = "update " & cls상품현재고.TBLNAME_상품현재고 & " as 재고," & TBLNAME_매입매출장 & " as 입출" & " set 재고.상품현재고 = 재고.상품현재고 " & strOperator & " 입출.수량" & " where " & "     입출.자료종류=?" & " and 입출.거래일자=" & DATE_QT & .거래일자.ToShortDateString & DATE_QT & " and 입출.전표번호=" & .전표번호 & " and 입출.폐기여부='N'" & " and 입출.상품코드=재고.상품코드" & " and 재고.재고구분='" & "4" & "'" & " and 재고.재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT

					Case Else
						Select Case g_작업환경.DB종류
							Case "MYSQL"
								' MySQL names both tables directly in the UPDATE. Other engines
								' update the stock table and join through the FROM clause added
								' below.
								strQuery = "update " & cls상품현재고.TBLNAME_상품현재고 & "  재고" & "," & TBLNAME_매입매출장 & " as 입출"

							Case Else
								strQuery = "update " & cls상품현재고.TBLNAME_상품현재고
						End Select

						' Each CASE adds a row's 수량 only to the stock column for that row's kind
						' and adds 0 elsewhere. For example, an AS입고 row changes only 상품AS현재고.
						strQuery = strQuery & " set 상품현재고 = 상품현재고 " & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.매입 & "'" & "           OR 입출.전표종류='" & cls전표종류.매출 & "'" & "           OR 입출.전표종류='" & cls전표종류.AS선출고 & "'" & "           OR 입출.전표종류='" & cls전표종류.재고조정 & "'" & "       THEN 입출.수량 ELSE 0 END" & _
						 " , 상품AS현재고 = 상품AS현재고" & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.AS입고 & "'" & "          OR 입출.전표종류='" & cls전표종류.AS출고 & "'" & "       THEN 입출.수량 ELSE 0 END" & _
						 " , 상품데모현재고 = 상품데모현재고" & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.데모수탁 & "'" & "       THEN 입출.수량 ELSE 0 END" & _
						 " , 상품수탁현재고 = 상품수탁현재고" & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.판매수탁 & "'" & "       THEN 입출.수량 ELSE 0 END" & _
						 " , 상품데모출고수량 = 상품데모출고수량" & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.데모위탁 & "'" & "       THEN 입출.수량 ELSE 0 END" & _
						 " , 상품위탁출고수량 = 상품위탁출고수량" & strOperator & "" & "   CASE WHEN 입출.전표종류='" & cls전표종류.판매위탁 & "'" & "       THEN 입출.수량 ELSE 0 END"

						If g_작업환경.DB종류 <> "MYSQL" Then
							strQuery = strQuery & " from " & cls상품현재고.TBLNAME_상품현재고 & " as 재고" & " ," & TBLNAME_매입매출장 & " as 입출"
						End If
						' Only rows with 폐기여부='N' are reversed, so this must run before delete전표
						' marks the voucher discarded.
						strQuery = strQuery & " where      입출.자료종류=?" & " and 입출.거래일자=" & DATE_QT & .거래일자.ToShortDateString & DATE_QT & " and 입출.전표번호=" & .전표번호 & " and 입출.폐기여부='N'" & " and 입출.상품코드=재고.상품코드" & " and 재고.재고구분='" & "4" & "'" & " and 재고.재고기준일자=" & DATE_QT & cls기준일자종류.현재고 & DATE_QT

				End Select

				odbcCmd.CommandText = strQuery
				odbcCmd.Parameters.Clear()
				' The single ? is 입출.자료종류 and is taken from this object's 자료종류.
				addTextParam(odbcCmd, 자료종류)
				odbcCmd.ExecuteNonQuery()
				odbcCmd.Dispose()

			Catch exception As Exception

				bSuccess = False
				MsgBox(exception.ToString, MsgBoxStyle.Critical)
			End Try
			Call resetodbcCmd(odbcCmd, odbcRd)
			Return bSuccess
		End With
	End Function
	
End Class
