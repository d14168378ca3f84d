''' <summary>
''' Holds one row of the 상품매입가격 table in public fields and reads or writes that row over ODBC
''' commands prepared by setodbcCmd and released by resetodbcCmd. create상품매입가격 builds the table,
''' choosing column syntax by g_작업환경.DB종류. Every instance method finds the row by the current 상품코드
''' field, so that field must be set before any call. write레코드 merges the caller's price and running
''' totals with the stored row, recomputes the minimum, maximum, midpoint and running-average
''' prices, and then inserts or updates. The read and write methods rethrow errors, while table
''' creation only returns False.
''' </summary>
Public Class cls상품매입가격
    '''<summary>
    ''' 테이블에서 사용되는 필드명을 속성명으로 사용한다.
    ''' 데이터베이스 관련 작업(입력, 수정)시 속성명을 필드명으로 인식한다.
    '''</summary>  

    Public Const clsName As String = "품목매입가격"

    '상품매입가격 데이터
    Public scrid As String = ""
    ''' <summary>
    ''' Shared name used by the CREATE statement and every query below, so changing it redirects all
    ''' of them.
    ''' </summary>
    Public Shared TBLNAME_상품매입가격 As String = "상품매입가격"
    '''Key
    Public 사업장코드, 상품코드 As String
    '''Data
    Public 매입가격, 최저가격, 최고가격, 평균가격 As Double
    ''' <summary>
    ''' Before write레코드, 누적수량 and 누적매입금액 hold only the current increment, because write레코드 adds the
    ''' stored totals to them.
    ''' </summary>
    Public 누적평균가격, 누적수량, 누적매입금액, 이동평균가격, 최종재고수량, 최종재고단가, _
           최종재고금액 As Double
    ''' <summary>
    ''' Both flags are "Y"/"N" strings; 매입가격세액포함 starts from the global b부가세포함매입단가 setting.
    ''' </summary>
    Public 폐기여부, 매입가격세액포함 As String
    ''' <summary>
    ''' Only the date part reaches the database, because write레코드 formats it with ToShortDateString.
    ''' </summary>
    Public 최종거래일자 As DateTime
    Public 최종전표번호 As Integer

    ''' <summary>
    ''' Column names in table order; 최종거래일자 and 최종전표번호 are not among them.
    ''' </summary>
    Public str필드() As String = New String() {"상품코드", "매입가격", "매입가격세액포함", _
                        "최저가격", "최고가격", "평균가격", "누적평균가격", _
            "누적수량", "누적매입금액", "폐기여부"}
    ''' <summary>
    ''' A new instance starts with empty keys and zeroed data, with scr_id kept in scrid.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        initAll()
    End Sub
    ''' <summary>
    ''' Calling this and then setting 상품코드 prepares the instance for another product.
    ''' </summary>
    Sub initAll()
        initKey()
        initData()
    End Sub

    Sub initKey()
        With Me
            .사업장코드 = ""
            .상품코드 = ""
        End With
    End Sub
    ''' <summary>
    ''' Zeroed accumulators mean that write레코드 on a fresh instance adds nothing beyond the stored
    ''' totals; 최종거래일자 becomes the current time.
    ''' </summary>
    Sub initData()
        With Me
            .매입가격 = 0
            .매입가격세액포함 = "N"
            If g_작업환경.b부가세포함매입단가 = True Then .매입가격세액포함 = "Y"
            .최저가격 = 0
            .최고가격 = 0
            .평균가격 = 0
            .누적평균가격 = 0
            .누적수량 = 0
            .누적매입금액 = 0
            .폐기여부 = "N"
            .최종거래일자 = Date.Now
            .최종전표번호 = 0
        End With
    End Sub

    ''' <summary>
    ''' 테이블을 생성하는 CREATE문을 실행한다.
    ''' </summary>
    Public Shared Function create상품매입가격(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader

        Try
            ' When the gate refuses, the user is asked to retry and nothing is executed; no
            ' command has been set up yet, so nothing is reset.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If
            Call setodbcCmd(odbcCmd, odbcDr)
            Dim strCreate As String = "CREATE TABLE " & TBLNAME_상품매입가격
            strCreate = strCreate & "("
            ' MySQL needs AUTO_INCREMENT, and the other dialect uses IDENTITY(1,1).
            If g_작업환경.DB종류 = "MYSQL" Then
                strCreate = strCreate & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strCreate = strCreate & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strCreate = strCreate & "사업장코드         VARCHAR (10)    NOT NULL DEFAULT '',"
            strCreate = strCreate & "상품코드           VARCHAR (128)   NOT NULL DEFAULT '',"
            ' g_strFloat must carry both the column type and the separating comma, because the
            ' next column name is appended directly after it.
            strCreate = strCreate & "매입가격           " & g_strFloat
            strCreate = strCreate & "매입가격세액포함   char (1)  NULL DEFAULT 'N',"
            If g_작업환경.DB종류 = "MYSQL" Then
                ' 최저가격 has its own type per dialect instead of g_strFloat; write레코드 fills it from
                ' 매입가격 when it inserts, so this default applies only to rows inserted by other
                ' means.
                strCreate = strCreate & "최저가격           decimal(19,4) DEFAULT 999999999999999,"
            Else
                strCreate = strCreate & "최저가격           money DEFAULT 999999999999999,"
            End If
            strCreate = strCreate & "최고가격           " & g_strFloat
            strCreate = strCreate & "평균가격           " & g_strFloat
            strCreate = strCreate & "누적평균가격       " & g_strFloat
            strCreate = strCreate & "누적수량           " & g_strFloatQty
            strCreate = strCreate & "누적매입금액       " & g_strFloat
            strCreate = strCreate & "최종거래일자       datetime NULL ,"
            strCreate = strCreate & "최종전표번호       int NULL DEFAULT 0,"
            strCreate = strCreate & "폐기여부           VARCHAR (1)  NULL DEFAULT 'N',"

            ' The key is 상품코드 alone, so there is one row per product; ID is only unique.
            strCreate = strCreate & "CONSTRAINT PK_상품매입가격 PRIMARY KEY (상품코드),"
            strCreate = strCreate & "CONSTRAINT U1_상품매입가격 UNIQUE (ID)"
            strCreate = strCreate & ") " & g_strCHARSET

            odbcCmd.CommandText = strCreate
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
        Return ret
    End Function
    ''' <summary>
    ''' With no row, the caller gets price 0 and the flag from the global setting.
    ''' </summary>
    Public Function get매입가격세액포함(ByRef d매입가격 As Double, ByRef str매입가격세액포함 As String) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Try
            d매입가격 = 0
            If g_작업환경.b부가세포함매입단가 = True Then
                str매입가격세액포함 = "Y"
            Else
                str매입가격세액포함 = "N"
            End If
            Call setodbcCmd(odbcCmd, odbcDr)

            odbcCmd.CommandText = "select 매입가격, 매입가격세액포함 from " + TBLNAME_상품매입가격 + " where 상품코드=?"
            odbcCmd.Parameters.Clear()
            ' A Nothing 상품코드 is sent as an empty string instead of failing.
            odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            odbcDr = odbcCmd.ExecuteReader
            If odbcDr.HasRows Then
                odbcDr.Read()
                d매입가격 = CDbl(cls공통.checknull(odbcDr("매입가격"), "D"))
                str매입가격세액포함 = CStr(cls공통.checknull(odbcDr("매입가격세액포함"), "S"))
                ' A stored price of zero always reports "N", whatever the column holds.
                If d매입가격 = 0 Then str매입가격세액포함 = "N"
            End If
            odbcDr.Close()
        Catch ex As Exception
            ret = False
            ' The reset happens here because the Throw skips the one after the Try.
            Call resetodbcCmd(odbcCmd, odbcDr)
            ' The new Exception keeps the original text and stack, but callers lose the original
            ' exception type.
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
        Return ret
    End Function
    ''' <summary>
    ''' Changes only the flag; when no row matches, nothing is updated and the result is still True.
    ''' </summary>
    Public Function update매입가격세액포함(Optional ByVal str매입가격세액포함 As String = "Y") As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Try
            Call setodbcCmd(odbcCmd, odbcDr)

            odbcCmd.CommandText = "update " & TBLNAME_상품매입가격 & " set 매입가격세액포함=?" & " where 상품코드=?"
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("매입가격세액포함", If(str매입가격세액포함, ""))
            odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
        Return ret
    End Function
    ''' <summary>
    ''' Returns 0 through d매입가격 when the product has no row.
    ''' </summary>
    Public Function get매입가격(ByRef d매입가격 As Double) As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Try
            d매입가격 = 0
            Call setodbcCmd(odbcCmd, odbcDr)

            odbcCmd.CommandText = "select 매입가격 from " + TBLNAME_상품매입가격 + " where 상품코드=?"
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            odbcDr = odbcCmd.ExecuteReader
            d매입가격 = 0
            If odbcDr.HasRows Then
                odbcDr.Read()
                d매입가격 = CDbl(cls공통.checknull(odbcDr("매입가격"), "D"))
            End If
            odbcDr.Close()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
        Return ret
    End Function
    ''' <summary>
    ''' Returns True also when an older voucher is skipped, and throws on database errors after
    ''' resetting the command.
    ''' </summary>
    Public Function write레코드() As Boolean
        Dim ret As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcDr As Odbc.OdbcDataReader
        Dim strDB As String
        Dim bNew As Boolean
        Dim qt As String = DATE_QT
        ' The date literal is built before the read, wrapped in DATE_QT and embedded directly in
        ' the SQL text.
        Dim str최종거래일자 As String = qt & 최종거래일자.ToShortDateString & qt
        Dim 이전최종전표번호 As Integer = 0, 이전거래일자 As DateTime
        Dim sz최종거래일자 As String
        Dim tempDec As Decimal
        Try
            Call setodbcCmd(odbcCmd, odbcDr)

            strDB = "select * from " + TBLNAME_상품매입가격 + " where 상품코드=?"
            odbcCmd.CommandText = strDB
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            odbcDr = odbcCmd.ExecuteReader
            bNew = True
            ' On an existing row, 최저가격 and 최고가격 are replaced by the stored values, and the stored
            ' totals are added to the caller's increments.
            If odbcDr.HasRows Then
                bNew = False
                odbcDr.Read()
                최저가격 = CDec(cls공통.checknull(odbcDr("최저가격"), "D"))
                최고가격 = CDec(cls공통.checknull(odbcDr("최고가격"), "D"))
                누적수량 = 누적수량 + CDec(cls공통.checknull(odbcDr("누적수량"), "D"))
                누적매입금액 = 누적매입금액 + CDec(cls공통.checknull(odbcDr("누적매입금액"), "D"))

                ' A null date becomes 0001-01-01 so that DateTime.Parse succeeds and any incoming
                ' date compares as later.
                sz최종거래일자 = cls공통.checknull(odbcDr("최종거래일자"), "S")
                If sz최종거래일자 = "" Then sz최종거래일자 = "0001-01-01"
                이전거래일자 = DateTime.Parse(sz최종거래일자)
                이전최종전표번호 = CInt(cls공통.checknull(odbcDr("최종전표번호"), "N"))
            Else
                최저가격 = 매입가격
                최고가격 = 매입가격
            End If
            odbcDr.Close()
            '이전 거래일자보다 앞선 일자의 전표인 경우, 덮어쓰지 않도록 한다.
            If (이전최종전표번호 <> 0) And (최종전표번호 <> 0) Then
                ' The check runs only when both the stored and the incoming voucher numbers are
                ' nonzero; an older date leaves Try with nothing written, although the in-memory
                ' totals have already been merged.
                If (최종거래일자 < 이전거래일자) Then
                    ret = True
                    Exit Try
                End If
            End If
            ' Example: stored min 100, max 150, new price 90 gives min 90, max 150 and 평균가격 120,
            ' the midpoint rather than a quantity-weighted mean.
            If 매입가격 < 최저가격 Then 최저가격 = 매입가격
            If 매입가격 > 최고가격 Then 최고가격 = 매입가격
            평균가격 = (최저가격 + 최고가격) / 2

            ' Example: stored 10 and 1000 plus caller 5 and 600 give 15 and 1600, so 누적평균가격 is
            ' about 106.67; a zero quantity is saved as 1.
            If 누적수량 = 0 Then 누적수량 = 1
            tempDec = 누적수량
            If tempDec = 0 Then tempDec = 1
            누적평균가격 = 누적매입금액 / tempDec
            ' Clearing removes the SELECT's 상품코드 parameter so that the ? markers bind in order.
            odbcCmd.Parameters.Clear()
            If bNew Then
                strDB = "INSERT INTO " + TBLNAME_상품매입가격 & "(상품코드,매입가격,매입가격세액포함, 최저가격,최고가격, " & _
                        " 평균가격,누적평균가격,누적수량,누적매입금액,폐기여부, " & _
                        " 최종거래일자, 최종전표번호)" & _
                        " VALUES (" & "?," & 매입가격 & ",?" & "," & _
                        최저가격 & "," & 최고가격 & "," & 평균가격 & "," & _
                        누적평균가격 & "," & 누적수량 & "," & 누적매입금액 & ",'N'" & "," & _
                        str최종거래일자 & "," & 최종전표번호 & ")"
                ' Add order must match the markers: 상품코드 first, then the flag; 폐기여부 is inserted as
                ' the literal 'N'.
                odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
                odbcCmd.Parameters.AddWithValue("매입가격세액포함", If(매입가격세액포함, ""))
            Else
                strDB = "UPDATE " + TBLNAME_상품매입가격 & _
                        " SET 매입가격=" & 매입가격 & ", 매입가격세액포함=?" & ", 최저가격=" & 최저가격 & ", " & _
                        "최고가격=" & 최고가격 & ", 평균가격=" & 평균가격 & ", " & _
                        "누적평균가격=" & 누적평균가격 & ", " & _
                        "누적수량=" & 누적수량 & ", 누적매입금액=" & 누적매입금액 & ", " & _
                        "최종거래일자=" & str최종거래일자 & ", " & _
                        "최종전표번호=" & 최종전표번호 & _
                        " WHERE 상품코드=?"
                ' Here the flag marker comes first and the WHERE key comes second; 폐기여부 is left
                ' unchanged.
                odbcCmd.Parameters.AddWithValue("매입가격세액포함", If(매입가격세액포함, ""))
                odbcCmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            End If

            odbcCmd.CommandText = strDB
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(odbcCmd, odbcDr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(odbcCmd, odbcDr)
        Return ret
    End Function

End Class
