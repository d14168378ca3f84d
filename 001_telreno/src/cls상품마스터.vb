Option Strict Off
Option Explicit On

Imports System.Data.Odbc

''' <summary>
''' Holds one product master record in public fields and moves it between the database and grid
''' screens through ODBC. Column names come from g_작업환경.m_cls상품마스터_필드정보, so statements are assembled
''' as text from whichever columns are configured, and '' or 0 stands in for unmapped ones. A read
''' runs getSQL, then ExecuteReader, then get필드값, which fills this instance and the Shared 상품현재고. A
''' save runs write상품마스터레코드, which picks insert or update and builds the field lists, then writes
''' the purchase price and opening stock through helper classes. Most methods open a local command
''' with setodbcCmd and release it with resetodbcCmd.
''' </summary>
Public Class cls상품마스터
    Public Const clsName As String = "상품마스터"

    ''' <summary>
    ''' The table names are Shared and assignable. delete상품관련정보 compares them with the 기본 names to
    ''' tell whether the master table is mapped elsewhere.
    ''' </summary>
    Public Shared TBLNAME_상품마스터 As String = "상품마스터"
    ''' <summary>
    ''' While TBLNAME_상품마스터 still equals this value, delete상품관련정보 treats the master table as the
    ''' default one for non-MySQL databases. Assigning another name to TBLNAME_상품마스터 keeps the table
    ''' from being cleared there.
    ''' </summary>
    Public Shared TBLNAME_상품마스터_기본 As String = "상품마스터"
    ''' <summary>
    ''' This is the MySQL counterpart of the check above. With the shown defaults the MySQL name is
    ''' "products" while TBLNAME_상품마스터 is "상품마스터". On MySQL the master table is therefore cleared
    ''' only if TBLNAME_상품마스터 has first been set to "products".
    ''' </summary>
    Public Shared TBLNAME_상품마스터_기본_ENG As String = "products"

    ''' <summary>
    ''' Shared by all instances, so reads and writes from different instances overwrite each other's
    ''' stock values.
    ''' </summary>
    Public Shared 상품현재고 As cls상품현재고 = New cls상품현재고

    ''' <summary>
    ''' 신규상품코드구함 and loadSpread상품마스터 pass this screen ID to disErrMsg when they report errors. The
    ''' other methods take their own scrid parameter, which hides this field inside them.
    ''' </summary>
    Public scrid As String
    ''' <summary>
    ''' This is the generated identity value. write상품마스터레코드 reads it back after an insert. get필드값
    ''' does not assign it, so after a read it keeps whatever it held before.
    ''' </summary>
    Public ID As Long
    ''' <summary>
    ''' 상품분류코드 is written to the master table. 상품분류명 is only read from the joined classification
    ''' table under the alias 상품분류명, and neither write field list includes it.
    ''' </summary>
    Public 상품분류코드 As String
    Public 상품분류명 As String
    ''' <summary>
    ''' This is the primary key of the master table. The single-product update and delete methods
    ''' and the code-based reads filter on it, and 신규상품코드구함 produces values for it. Of the three
    ''' init methods, only initAll clears it.
    ''' </summary>
    Public 상품코드 As String
    Public 상품제조사 As String
    Public 상품모델명 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 상품단위 As String
    Public 상품설명 As String
    Public 상품검색키워드 As String
    ''' <summary>
    ''' update상품기초재고 and write상품마스터레코드 compare this flag with "Y" when they convert an entered
    ''' opening price to a value without tax.
    ''' </summary>
    Public 매입가격세액포함여부 As String
    ''' <summary>
    ''' This is the purchase price from the separate purchase-price table, read through the alias
    ''' 매입가격 of a left join. It is not a master column. write상품마스터레코드 stores it through cls상품매입가격,
    ''' and only when b매입단가_변경가능여부 allows it.
    ''' </summary>
    Public 매입가격 As Double
    Public 상품도매출가격 As Double
    Public 상품소매출가격 As Double
    ''' <summary>
    ''' This is the opening purchase price per unit as the ledger keeps it, which is without tax.
    ''' Both write paths divide a tax-included entry before storing it, and loadSpread상품마스터
    ''' multiplies it back for display.
    ''' </summary>
    Public 기초매입가격 As Double
    ''' <summary>
    ''' Each of the six opening quantities maps to one ledger entry kind when written. 상품기초재고 maps
    ''' to 매입, AS상품기초재고 to AS입고, 데모상품기초재고 to 데모수탁, 수탁상품기초재고 to 판매수탁, 데모상품출고기초수량 to 데모위탁 and
    ''' 위탁상품출고기초수량 to 판매위탁. getSQL reads them back through the same kinds as 기1 to 기6.
    ''' </summary>
    Public 상품기초재고 As Double
    Public AS상품기초재고 As Double
    Public 데모상품기초재고 As Double
    Public 수탁상품기초재고 As Double
    Public 데모상품출고기초수량 As Double
    Public 위탁상품출고기초수량 As Double
    ''' <summary>
    ''' get필드값 reads the three link fields when they are mapped. Neither write field list contains
    ''' them, so a save through this class leaves the stored links as they were.
    ''' </summary>
    Public 상품참고링크 As String
    Public 상품제조사상품링크 As String
    Public 상품제조사링크 As String
    Public 상품매출계정코드 As String
    ''' <summary>
    ''' The rate is written unquoted into SQL through VB's Double-to-text conversion, like the
    ''' prices and the maximum order quantity.
    ''' </summary>
    Public 상품카드부가율 As Double
    Public 상품등록자 As String
    ''' <summary>
    ''' On insert, write상품마스터레코드 replaces this value with Now, so a date set by the caller does not
    ''' reach the database through that path.
    ''' </summary>
    Public 상품등록일자 As Date
    Public 상품최종수정자 As String
    ''' <summary>
    ''' write상품마스터레코드 sets this to Now before each update. Only the update field list writes it; the
    ''' insert list does not.
    ''' </summary>
    Public 상품최종수정일자 As Date
    ''' <summary>
    ''' This is a text flag in which "Y" marks a discontinued product. The computed 단종 column in the
    ''' listings treats any other value as active, but loadSpread상품마스터 filters on an exact "Y" or
    ''' "N".
    ''' </summary>
    Public 상품단종여부 As String
    Public 상품단종자 As String
    ''' <summary>
    ''' Both field-list builders write this value only while 상품단종여부 is "Y". It is taken from the
    ''' field as it stands and is not stamped there.
    ''' </summary>
    Public 상품단종일자 As Date
    ''' <summary>
    ''' initData sets this to "N", and write상품마스터레코드 fills in "N" when it is empty. The listing
    ''' methods filter on the exact value of this column.
    ''' </summary>
    Public 상품폐기여부 As String
    ''' <summary>
    ''' When its column is mapped, this value is read and written as a number. When it is unmapped,
    ''' the selection lists return 0 in its place.
    ''' </summary>
    Public 상품최대주문허용수량 As Double

    ''' <summary>
    ''' New builds this from the raw scr_id argument before scrid is resolved. An empty argument
    ''' therefore reaches cls상품매출가격 as an empty string, not as clsName.
    ''' </summary>
    Public 매출단가 As cls상품매출가격

    ''' <summary>
    ''' Eleven slots, indexes 0 to 10, are scanned by loadSpread상품선택. Empty slots add no search
    ''' term.
    ''' </summary>
    Public 조건_검색항목2() As String = New String(10) {}
    ''' <summary>
    ''' This is the single field that loadSpread상품마스터 searches. The recognised names are 상품코드, 분류코드,
    ''' 제조사, 모델명, 상품명, 규격, 키워드 and 설명. Any other value adds no search condition, even when 조건_검색어 is
    ''' set.
    ''' </summary>
    Public 조건_검색항목 As String = "상품명"
    ''' <summary>
    ''' The text is matched with LIKE '%...%' after sqlText. An empty value turns the text search
    ''' off.
    ''' </summary>
    Public 조건_검색어 As String
    ''' <summary>
    ''' This is the prefix for the classification filter in loadSpread상품마스터. A non-empty value also
    ''' suspends the row limit and disables the 분류코드 search option.
    ''' </summary>
    Public 조건_분류코드 As String
    Public 조건_분류명 As String
    ''' <summary>
    ''' A row whose 단종 column is NULL matches neither setting, because loadSpread상품마스터 tests for
    ''' equality with "Y" or "N".
    ''' </summary>
    Public 조건_단종여부 As Boolean
    ''' <summary>
    ''' The 폐기 column follows the same rule: True selects "Y" rows and False selects "N" rows.
    ''' </summary>
    Public 조건_폐기여부 As Boolean
    ''' <summary>
    ''' loadSpread상품마스터 reads three sort levels. 정렬1 accepts 분류코드 or 분류명, 정렬2 accepts 제조사 or 모델명,
    ''' and 정렬3 accepts 품명, 코드, 규격 or 단위. A value placed in the wrong level is ignored.
    ''' </summary>
    Public 조건_정렬1 As String
    Public 조건_정렬2 As String
    Public 조건_정렬3 As String
    ''' <summary>
    ''' loadSpread상품마스터 turns this row limit into TOP n or LIMIT n. A value of 0 adds no limit.
    ''' </summary>
    Public 조건_n최대개수 As Integer

    ''' <summary>
    ''' This counts the rows written by the last loadSpread상품마스터 call. It is reset to 0 at the start
    ''' and set only after all rows are read, so an error partway through leaves 0.
    ''' </summary>
    Public 결과_n자료개수 As Integer

    ''' <summary>
    ''' loadSpread상품마스터 uses these instance fields and passes them to setodbcCmd. The other methods
    ''' that run queries declare locals with the same names, so they do not touch these fields.
    ''' </summary>
    Public odbcCmd As Odbc.OdbcCommand
    Public odbcRd As Odbc.OdbcDataReader
    Public 상품마스터레코드필드 As String = "상품분류코드,상품코드,상품제조사,상품모델명,상품명,상품규격,상품단위,상품설명,상품검색키워드,상품매출계정코드,상품카드부가율,상품최대주문허용수량,상품도매출가격,상품소매출가격,상품기초재고,상품등록자,상품등록일자,상품단종여부"

    ''' <summary>
    ''' These sizes match the varchar widths in create상품마스터, and check필드값 cuts fields to them. 상품코드
    ''' has no limit here and is not cut.
    ''' </summary>
    Public Shared LEN_상품분류코드 As Integer = 32
    Public Shared LEN_상품제조사 As Integer = 32
    Public Shared LEN_상품모델명 As Integer = 32
    Public Shared LEN_상품명 As Integer = 255
    Public Shared LEN_상품규격 As Integer = 255
    Public Shared LEN_상품단위 As Integer = 32
    Public Shared LEN_상품설명 As Integer = 255
    Public Shared LEN_상품검색키워드 As Integer = 4000
    Public Shared LEN_상품매출계정코드 As Integer = 24
    Public Shared LEN_상품등록자 As Integer = 32
    ''' <summary>
    ''' A single character is room for the "Y" or "N" flag.
    ''' </summary>
    Public Shared LEN_상품단종여부 As Integer = 1
    Public Shared LEN_상품폐기여부 As Integer = 1
    '***********************************************************************
    '   기능 : 클래스의 초기화
    ' 인수들 :
    ' 리턴값 :
    '***********************************************************************
    Sub New(Optional ByVal scr_id As String = "")

        매출단가 = New cls상품매출가격(scr_id)

        ' An empty screen ID falls back to the class name.
        If scr_id <> "" Then
            scrid = scr_id
        Else
            scrid = clsName
        End If

        ' initAll clears the code and data fields. init기초재고 then clears the opening-stock fields,
        ' which initData leaves partly untouched.
        initAll()

        init기초재고()

    End Sub

    '***********************************************************************
    '   기능 : SQL 문자열 값의 따옴표 처리
    '***********************************************************************
    Private Shared Function sqlText(ByVal value As String) As String
        ' Nothing is returned as it is so that Replace is never called on a null reference.
        ' Callers concatenate the result, and VB concatenation treats Nothing as an empty string,
        ' so a Nothing value ends up written as ''.
        If value Is Nothing Then Return value
        ' For example, It's becomes It''s, which the database reads back as It's between the
        ' surrounding quotes. In this class the result is placed only between single quotes;
        ' column names and numbers do not pass through here.
        value = value.Replace("'", "''")
        ' Single quotes are doubled for every database. By default MySQL also treats a backslash
        ' as an escape in string literals, so backslashes are doubled there as well. Nothing is
        ' returned as Nothing.
        If g_작업환경.DB종류 = "MYSQL" Then value = value.Replace("\", "\\")
        Return value
    End Function

    '***********************************************************************
    '   기능 : 기초재고 관련 필드 초기화
    ' 인수들 :
    ' 리턴값 :
    '***********************************************************************
    Sub init기초재고()
        기초매입가격 = 0
        상품기초재고 = 0
        ' write상품마스터레코드 turns these values into opening-stock ledger entries and a stock snapshot.
        ' Clearing them keeps one product's quantities from being carried into the next save on a
        ' reused instance.
        AS상품기초재고 = 0
        데모상품기초재고 = 0
        수탁상품기초재고 = 0
        데모상품출고기초수량 = 0
        위탁상품출고기초수량 = 0
    End Sub
    '***********************************************************************
    '   기능 : 클래스의 모든 멤버변수 초기화
    ' 인수들 :
    ' 리턴값 :
    '***********************************************************************
    Sub initAll()

        With Me
            ' Only initAll clears 상품코드. initData leaves it alone, so a call to initData by itself
            ' resets the data but keeps the current key.
            .상품코드 = ""
            initData()
        End With

    End Sub

    '***********************************************************************
    '   기능 : 클래스의 멤버변수 및 필드 초기화
    ' 인수들 :
    ' 리턴값 :
    '***********************************************************************
    Sub initData()

        With Me
            ' initData resets the descriptive and price fields. It leaves 상품분류명, the link fields,
            ' 상품단종자, 상품단종일자, 상품최종수정자, 상품최종수정일자 and the AS, demo and consignment opening fields
            ' with their previous values.
            .상품분류코드 = ""
            .상품제조사 = ""
            .상품모델명 = ""
            .상품명 = ""
            .상품규격 = ""
            .상품단위 = ""
            .상품설명 = ""
            .상품검색키워드 = ""
            ' New products default to sales account "매출", a card surcharge rate of 4, a blank
            ' maximum order quantity of 0, and the current worker as registrant.
            .상품매출계정코드 = "매출"
            .상품카드부가율 = 4
            .상품최대주문허용수량 = 0
            .매입가격 = 0
            ' The tax-included flag starts from the global setting, converted to text with CStr.
            .매입가격세액포함여부 = CStr(g_작업환경.b부가세포함매입단가)
            .상품도매출가격 = 0
            .상품소매출가격 = 0
            .기초매입가격 = 0
            .상품기초재고 = 0
            ' On insert, write상품마스터레코드 replaces both the registrant and the date with g_str직원아이디
            ' and Now, so these defaults hold only until the first save.
            .상품등록자 = g_작업환경.작업자아이디
            .상품등록일자 = Now
            ' New products start neither discontinued nor 폐기.
            .상품단종여부 = "N"
            .상품폐기여부 = "N"
        End With

    End Sub

    ''' <summary>
    ''' This method adjusts Me only, and write상품마스터레코드 calls it first. Fields that have no LEN_
    ''' size, such as 상품단종자, 상품최종수정자 and the link fields, are left as they are.
    ''' </summary>
    Sub check필드값()
        With Me
            .상품분류코드 = EStr(.상품분류코드, cls상품마스터.LEN_상품분류코드)
            .상품제조사 = EStr(.상품제조사, cls상품마스터.LEN_상품제조사)
            .상품모델명 = EStr(.상품모델명, cls상품마스터.LEN_상품모델명)
            .상품명 = EStr(.상품명, cls상품마스터.LEN_상품명)
            .상품규격 = EStr(.상품규격, cls상품마스터.LEN_상품규격)
            .상품단위 = EStr(.상품단위, cls상품마스터.LEN_상품단위)
            .상품설명 = EStr(.상품설명, cls상품마스터.LEN_상품설명)
            .상품검색키워드 = EStr(.상품검색키워드, cls상품마스터.LEN_상품검색키워드)
            .상품매출계정코드 = EStr(.상품매출계정코드, cls상품마스터.LEN_상품매출계정코드)
            .상품등록자 = EStr(.상품등록자, cls상품마스터.LEN_상품등록자)
            .상품단종여부 = EStr(.상품단종여부, cls상품마스터.LEN_상품단종여부)
            .상품폐기여부 = EStr(.상품폐기여부, cls상품마스터.LEN_상품폐기여부)
        End With
    End Sub
    '***********************************************************************
    '   기능 : 테이블을 생성함.
    ' 인수들 :
    ' 리턴값 :
    '***********************************************************************
    Shared Function create상품마스터(ByVal scrid As String) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        ' The result starts as True and becomes False on two paths: when g_canDoQuery refuses, or
        ' when any statement throws.
        create상품마스터 = True

        Try

            ' If g_canDoQuery refuses, nothing is created and the user is told to try again later.
            If Not g_canDoQuery(scrid) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                ' This early return happens before setodbcCmd, so there is nothing to release yet.
                Return False
            End If
            ' This method assigns no connection, so the statements run on whatever setodbcCmd
            ' prepared for the command.
            Call setodbcCmd(odbcCmd, odbcRd)
            Dim strSql As String
            ' The table name follows TBLNAME_상품마스터, while the constraint and index names below are
            ' fixed text.
            strSql = "CREATE TABLE " & TBLNAME_상품마스터 & "("
            ' DB종류 is compared with the exact text "MYSQL". Any other value gets the IDENTITY
            ' form.
            If g_작업환경.DB종류 = "MYSQL" Then
                ' The identity column is declared with AUTO_INCREMENT for MySQL and IDENTITY(1,1)
                ' for the others.
                strSql = strSql & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID  " & "   INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' The LEN_ constants repeat these widths. Changing a width here also needs the
            ' matching LEN_ value changed, or check필드값 keeps cutting to the old size.
            strSql = strSql & " 상품분류코드  varchar (32)  NULL ,"
            ' 상품코드 is 128 characters wide and NOT NULL. check필드값 has no size for it, so only the
            ' column itself limits its length.
            strSql = strSql & vbTab & "상품코드        varchar (128)  NOT NULL ,"
            strSql = strSql & vbTab & "상품제조사      varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품모델명      varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품명          varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품규격        varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품단위        varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품설명        varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품검색키워드  varchar (4000)  NULL ,"
            ' DbManager.g_strFloat and g_strFloatQty are followed directly by the next column
            ' definition, so they must end with their own comma.
            strSql = strSql & vbTab & "상품매입가격    " & DbManager.g_strFloat
            strSql = strSql & vbTab & "상품도매출가격  " & DbManager.g_strFloat
            strSql = strSql & vbTab & "상품소매출가격  " & DbManager.g_strFloat
            strSql = strSql & vbTab & "상품기초재고    " & DbManager.g_strFloatQty
            strSql = strSql & vbTab & "상품참고링크        varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품제조사상품링크  varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품제조사링크      varchar (255)  NULL ,"
            strSql = strSql & vbTab & "상품매출계정코드    varchar (24)  NULL ,"
            strSql = strSql & vbTab & "상품카드부가율      " & DbManager.g_strFloat
            strSql = strSql & vbTab & "상품등록자          varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품등록일자        datetime NULL ,"
            strSql = strSql & vbTab & "상품최종수정자      varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품최종수정일자    datetime NULL ,"
            ' Because of DEFAULT 'N', a row inserted without these columns starts active and not
            ' 폐기, which matches the "N" filters in the listing methods.
            strSql = strSql & vbTab & "상품단종여부        varchar (1)  NULL  DEFAULT 'N',"
            strSql = strSql & vbTab & "상품단종일자        datetime NULL ,"
            strSql = strSql & vbTab & "상품단종자          varchar (32)  NULL ,"
            strSql = strSql & vbTab & "상품폐기여부        varchar (1)  NULL  DEFAULT 'N',"
            ' The last column before the constraints also relies on g_strFloatQty ending with a
            ' comma, because the constraint lines follow without one.
            strSql = strSql & vbTab & "상품최대주문허용수량 " & DbManager.g_strFloatQty
            ' 상품코드 is the primary key. ID is kept unique so it can serve as a second key.
            strSql = strSql & vbTab & "CONSTRAINT PK_상품마스터 PRIMARY KEY (상품코드),"
            strSql = strSql & vbTab & "CONSTRAINT IX_상품마스터 UNIQUE  (ID)"
            strSql = strSql & ")"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            strSql = strSql & DbManager.g_strCHARSET
            odbcCmd.CommandText = strSql
            ' The CREATE TABLE runs first because the indexes below need the table to exist.
            Call odbcCmd.ExecuteNonQuery()

            ' The indexes cover the columns that are searched and sorted most: name, manufacturer
            ' and model.
            strSql = "CREATE INDEX IX_상품마스터_품명 ON " & TBLNAME_상품마스터 & " (상품명)"
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "CREATE INDEX IX_상품마스터_제조사 ON " & TBLNAME_상품마스터 & " (상품제조사)"
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "CREATE INDEX IX_상품마스터_모델명 ON " & TBLNAME_상품마스터 & " (상품모델명)"
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ' The error is swallowed without a message. Statements that ran before the failure,
            ' such as the table itself, stay in place.
            create상품마스터 = False
        End Try

        ' resetodbcCmd runs after the Try on both the success and the failure path, so the command
        ' is released either way.
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function


    Public Function get신규상품코드(ByVal str상품분류코드 As String) As String
        ' This returns the same value as 신규상품코드구함, including "" after an error.
        get신규상품코드 = 신규상품코드구함(str상품분류코드)
    End Function

    ''' <summary>
    ''' The method finds the next unused code for a prefix. It reads the largest matching code and
    ''' splits it into a fixed part and a trailing number. It then adds one and keeps adding until
    ''' no row holds the candidate. Errors are shown through disErrMsg with the instance scrid.
    ''' </summary>
    Public Function 신규상품코드구함(ByVal str상품분류코드 As String) As String

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim conti As Boolean
        conti = True

        Dim strSql As String
        Dim max상품코드 As String
        Dim str증가숫자해석 As String
        Dim strPrefix상품코드부Val As String
        Dim bfound As Boolean
        bfound = False
        Dim i As Integer
        Dim n증가숫자 As Decimal
        Dim fmt증가숫자 As String

        Try
            신규상품코드구함 = str상품분류코드 & Format$(1, "000000")
            Call setodbcCmd(odbcCmd, odbcRd)
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            ' MAX on a text column compares character by character, so "AB9" ranks above "AB10".
            ' Codes of equal length compare like numbers, which is what the length filter relies
            ' on.
            strSql = "select max(" & fld.상품코드 & ") as max상품코드 from " & TBLNAME_상품마스터
            If fld.상품분류코드 = "" Then
                ' LIKE with a trailing % matches the codes that start with the prefix. sqlText
                ' quotes the prefix.
                strSql = strSql & " where " & fld.상품코드 & " like '" & sqlText(str상품분류코드) & "%'"
                Dim str길이 As String
                str길이 = "LEN"
                If g_작업환경.DB종류 = "MYSQL" Then
                    str길이 = "LENGTH"
                End If
                ' Without a classification column, the code prefix stands in for it. The length
                ' test keeps only codes as long as the default code (prefix plus six digits), so
                ' codes of another shape that share the prefix cannot raise the maximum. Prefix
                ' "AB" keeps only 8-character codes. The length function is LEN for SQL
                ' Server-style databases and LENGTH for MySQL.
                strSql = strSql & " and " & str길이 & "(" & fld.상품코드 & ")=" & 신규상품코드구함.Length
            Else
                ' When a classification column is configured, every code of that class is a
                ' candidate for the maximum, whatever its length or shape.
                strSql = strSql & " where " & fld.상품분류코드 & "='" & sqlText(str상품분류코드) & "'"
            End If
            fld = Nothing

            odbcCmd.CommandText = strSql
            odbcRd = odbcCmd.ExecuteReader
            ' A MAX query returns one row even when no code matches, so an empty table normally
            ' reaches the lines below with a NULL maximum. The default code set above is returned
            ' only when the driver reports no row at all.
            If Not odbcRd.HasRows Then GoTo exitproc
            '
            ' 찾았음.
            odbcRd.Read()
            ' The value is read as text, and Mid below cuts the prefix length from its front,
            ' counting from 1. Prefix "AB" with maximum "AB000041" leaves the tail "000041". The
            ' same number of characters is cut even when the maximum begins differently, which can
            ' happen when the classification column selects the codes.
            max상품코드 = cls공통.checknull(odbcRd.Item("max상품코드"), "S")
            '
            str증가숫자해석 = Mid(max상품코드, 1 + str상품분류코드.Length)
            ' 만일 증가숫자가 없으면 "0"을 부여
            If str증가숫자해석 = "" Then str증가숫자해석 = "0"
            '
            bfound = False
            ' Scans the tail after the classification prefix from the right for its last
            ' non-digit. If one is found, everything up to and including that character becomes a
            ' fixed prefix, and only the trailing digits are counted up at their current width.
            ' Example: prefix "AB" and maximum code "AB12X007" give the tail "12X007". The scan
            ' stops at "X", so the prefix becomes "AB12X", the number part "007", the format
            ' "000", and the first candidate "AB12X008". If no non-digit is found, the loop ends
            ' with i at -1.
            For i = str증가숫자해석.Length - 1 To 0 Step -1
                ' Characters are compared by their order, so only 0 to 9 count as digits. Letters,
                ' hyphens and spaces all end the scan.
                If str증가숫자해석.Chars(i) < "0" Or str증가숫자해석.Chars(i) > "9" Then
                    bfound = True
                    Exit For
                End If
            Next
            ' The fixed part defaults to the bare prefix, which is what is used when the tail is
            ' all digits.
            strPrefix상품코드부Val = str상품분류코드
            If bfound Then
                ' i is a 0-based index into the tail, so i + 1 tail characters, up to and
                ' including the non-digit, join the fixed part.
                strPrefix상품코드부Val = Mid(max상품코드, 1, str상품분류코드.Length + (i + 1))
                str증가숫자해석 = Mid(max상품코드, 1 + str상품분류코드.Length + (i + 1))
                fmt증가숫자 = ""
                ' One 0 for each remaining digit keeps the width, so "007" gives the format "000".
                ' A number that outgrows the format is written in full: "999" plus one gives
                ' "1000", one character longer.
                For i = 0 To str증가숫자해석.Length - 1
                    fmt증가숫자 = fmt증가숫자 & "0"
                Next
            Else
                ' A purely numeric tail is always rendered with six digits, whatever width it had.
                ' Prefix "AB" with maximum "AB000041" gives "AB000042".
                fmt증가숫자 = "000000"
            End If
            ' The reader is closed before the probe loop reuses the same command. The digit string
            ' is then converted to a number and increased by one.
            odbcRd.Close()
            '
            n증가숫자 = CDbl(cls공통.checknull(str증가숫자해석, "L")) + 1
            '
            Do While True
                신규상품코드구함 = strPrefix상품코드부Val & Format$(n증가숫자, fmt증가숫자)
                '
                fld = g_작업환경.m_cls상품마스터_필드정보
                ' Each candidate is checked for an existing row, and the number is raised until a
                ' free code is found. A long run of taken codes costs one query per code.
                strSql = "SELECT " & fld.상품코드 & " FROM " & cls상품마스터.TBLNAME_상품마스터
                ' The loop has no upper bound. It ends only through exitproc, when a free code is
                ' found, or through an exception.
                strSql = strSql & " WHERE " & fld.상품코드 & "='" & sqlText(신규상품코드구함) & "'"
                odbcCmd.CommandText = strSql
                odbcRd = odbcCmd.ExecuteReader
                ' No row means the candidate is free. The reader is closed before the jump, and
                ' exitproc then releases the command.
                If Not odbcRd.HasRows Then
                    odbcRd.Close()
                    GoTo exitproc
                End If
                odbcRd.Close()
                fld = Nothing
                '
                n증가숫자 = n증가숫자 + 1
            Loop
            '
        Catch ex As Exception
            conti = False
            ' On the error path resetodbcCmd runs here and again at exitproc.
            Call resetodbcCmd(odbcCmd, odbcRd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

exitproc:
        Call resetodbcCmd(odbcCmd, odbcRd)
        ' Any error leaves the result as an empty string, so callers must treat "" as failure and
        ' not as a code.
        If Not conti Then 신규상품코드구함 = ""
    End Function

    ''' <summary>
    ''' Fills the product selection grid. It builds one SELECT over the master joined to
    ''' classification, current purchase price and, optionally, current stock, then writes the first
    ''' col_count columns of each row. strFieldArray gives the result-column name for each grid
    ''' column index. n자료개수 is ByVal, so the row count is not passed back, and the Boolean result
    ''' reports only success.
    ''' </summary>
    Public Function loadSpread상품선택(ByRef spread상품선택 As FarPoint.Win.Spread.FpSpread, ByRef strFieldArray() As String, ByVal col_count As Integer, ByVal n자료개수 As Integer, Optional ByVal str검색어 As String = "", Optional ByVal str분류코드 As String = "", Optional ByVal b위탁출고수량포함 As Boolean = False, Optional ByVal b폐기여부 As Boolean = False) As Boolean

        Dim conti As Boolean = True

        Dim i As Integer
        ' The limit is copied before n자료개수 is zeroed, because the parameter is then reused as the
        ' row counter.
        Dim n_자료개수_원래 As Integer = n자료개수

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim irow As Integer

        Dim strSql, strDBValue, col_type As String

        Dim str단종여부 As String = "N"
        ' Despite its name, str단종여부 is compared with the 폐기 column below. b폐기여부 True lists only
        ' rows marked "Y", and False lists only rows marked "N".
        If b폐기여부 Then str단종여부 = "Y"

        ' A negative row limit is taken as its absolute value. Zero means no limit.
        If n_자료개수_원래 < 0 Then n_자료개수_원래 = n_자료개수_원래 * -1

        Try
            ' The grid is cleared before the query, so after an error it stays empty.
            spread상품선택.ActiveSheet.RowCount = 0
            n자료개수 = 0

            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보

            Dim col_str As String

            Dim strSqlHead, strWhere, strWhereOptional, strWhere_이중검색 As String

            '
            '   sql 문 생성.
            '
            If g_작업환경.DB종류 <> "MDB" Then
                strWhere = ""
                strWhereOptional = ""
                ' MySQL limits rows with a trailing LIMIT, and the other databases with TOP right
                ' after SELECT.
                If n_자료개수_원래 <> 0 Then
                    If g_작업환경.DB종류 = "MYSQL" Then
                        strWhereOptional = " LIMIT " & n_자료개수_원래
                    Else
                        strWhere = " TOP " & n_자료개수_원래
                    End If
                End If
                ' strWhere briefly holds the TOP clause so it can sit right after select. It is
                ' then cleared and reused for the WHERE text.
                strSqlHead = "select " & strWhere

                fld = g_작업환경.m_cls상품마스터_필드정보
                strWhere = ""
                ' The classification filter is an exact match on the code and needs a mapped
                ' column. loadSpread상품마스터 matches by prefix instead.
                If str분류코드 <> "" And fld.상품분류코드 <> "" Then
                    If strWhere <> "" Then
                        strWhere = strWhere & " AND "
                    End If
                    strWhere = strWhere & " 상품." & fld.상품분류코드 & "='" & sqlText(str분류코드) & "'"
                End If

                If str검색어 <> "" Then
                    If strWhere <> "" Then
                        strWhere = strWhere & " AND "
                    End If
                    ' The OR terms are collected separately and then placed inside the parentheses
                    ' opened next.
                    strWhere_이중검색 = ""
                    strWhere = strWhere & " ("
                    ' Each field named in 조건_검색항목2 adds an OR term with a substring LIKE. All
                    ' terms share one pair of parentheses, so the AND on 폐기 added below applies to
                    ' the whole group. Slots left as Nothing or holding an unknown name add no
                    ' term. A field whose column is not configured is skipped.
                    For i = 0 To UBound(조건_검색항목2)
                        col_str = 조건_검색항목2(i)
                        If col_str = "상품명" Then
                            If fld.상품명 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품명 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "상품코드" Then
                            If fld.상품코드 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품코드 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "제조사" Then
                            If fld.상품제조사 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품제조사 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "모델명" Then
                            If fld.상품모델명 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품모델명 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "규격" Then
                            If fld.상품규격 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품규격 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "분류명" Then
                            ' 분류명 reads 분류.상품분류명 from the classification join, which is added only
                            ' when fld.상품분류코드 is mapped.
                            If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                            strWhere_이중검색 = strWhere_이중검색 & " 분류.상품분류명 like '%" & sqlText(str검색어) & "%'"
                        ElseIf col_str = "키워드" Then
                            If fld.상품검색키워드 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품검색키워드 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        ElseIf col_str = "설명" Then
                            If fld.상품설명 <> "" Then
                                If strWhere_이중검색 <> "" Then strWhere_이중검색 = strWhere_이중검색 & " or "
                                strWhere_이중검색 = strWhere_이중검색 & " 상품." & fld.상품설명 & " like '%" & sqlText(str검색어) & "%'"
                            End If
                        End If
                    Next
                    strWhere = strWhere & strWhere_이중검색
                    strWhere = strWhere & ")"
                    ' Both branches add the same 폐기 condition, so it applies with or without a
                    ' search text.
                    If fld.상품폐기여부 <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " AND "
                        strWhere = strWhere & " 상품." & fld.상품폐기여부 & "='" & str단종여부 & "'"
                    End If
                Else
                    If fld.상품폐기여부 <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & " AND "
                        strWhere = strWhere & " 상품." & fld.상품폐기여부 & "='" & str단종여부 & "'"
                    End If
                End If
                ' The computed 단종 column is 0 for active products and 1 for discontinued ones. Any
                ' value other than "Y", including NULL, counts as active.
                If fld.상품단종여부 <> "" Then
                    ' The expression comes before 상품코드 and carries its own trailing comma.
                    strSqlHead = strSqlHead & " (case when " & "상품." & fld.상품단종여부 & "<>'Y' then 0 else 1 end) as 단종,"
                End If
                ' Every optional column falls back to '' or 0 under the same alias. The reader can
                ' then ask for each name whatever the field map contains.
                strSqlHead = strSqlHead & " 상품." & fld.상품코드 & " AS 상품코드"

                If fld.상품분류코드 <> "" Then
                    strSqlHead = strSqlHead & ", 상품." & fld.상품분류코드 & " AS 상품분류코드"
                    strSqlHead = strSqlHead & ", 분류.상품분류명"
                Else
                    strSqlHead = strSqlHead & ", '' as 상품분류코드"
                    strSqlHead = strSqlHead & ", '' as 상품분류명"
                End If
                If fld.상품제조사 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품제조사 & " AS 상품제조사"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품제조사"
                End If

                If fld.상품모델명 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품모델명 & " AS 상품모델명"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품모델명"
                End If

                If fld.상품명 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품명 & " AS 상품명"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품명"
                End If

                If fld.상품규격 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품규격 & " AS 상품규격"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품규격"
                End If

                If fld.상품단위 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품단위 & " AS 상품단위"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품단위"
                End If
                If fld.상품도매출가격 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품도매출가격 & " AS 상품도매출가격"
                Else
                    strSqlHead = strSqlHead & ",0 as 상품도매출가격"
                End If
                If fld.상품소매출가격 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품소매출가격 & " AS 상품소매출가격"
                Else
                    strSqlHead = strSqlHead & ",0 as 상품소매출가격"
                End If

                If fld.상품단종여부 <> "" Then
                    strSqlHead = strSqlHead & ",상품." & fld.상품단종여부 & " AS 상품단종여부"
                Else
                    strSqlHead = strSqlHead & ",'' as 상품단종여부"
                End If
                ' The purchase-price columns come from the left join added below. A product with
                ' no price row outside 폐기 gets NULL in both.
                strSqlHead = strSqlHead & ", 가격.매입가격, 가격.매입가격세액포함"
                If g_작업환경.b상품선택화면_현재고표시여부 Then
                    If b위탁출고수량포함 Then
                        ' With b위탁출고수량포함, the stock shown leaves out units that are out on demo or
                        ' on consignment. 10 in stock, 2 on demo and 3 on consignment show as 5.
                        strSqlHead = strSqlHead & ", (현재.상품현재고 - 현재.상품데모출고수량 - 현재.상품위탁출고수량) as 상품현재고"
                    Else
                        strSqlHead = strSqlHead & ", 현재.상품현재고"
                    End If
                    strSqlHead = strSqlHead & ", 현재.상품AS현재고, 현재.상품데모현재고, 현재.상품수탁현재고"
                    strSqlHead = strSqlHead & ", 현재.상품데모출고수량, 현재.상품위탁출고수량"
                Else
                    ' With stock display off, zero constants keep the same column names, so the
                    ' same strFieldArray works in both modes.
                    strSqlHead = strSqlHead & ", 0 as 상품현재고"
                    strSqlHead = strSqlHead & ", 0 AS 상품AS현재고, 0 AS 상품데모현재고, 0 as 상품수탁현재고"
                    strSqlHead = strSqlHead & ", 0 as 상품데모출고수량, 0 as 상품위탁출고수량"
                End If

                strSqlHead = strSqlHead & " from " & TBLNAME_상품마스터 & " 상품"

                '           분류명칭 join
                If fld.상품분류코드 <> "" Then
                    ' A left join keeps products whose classification code has no match, and their
                    ' 상품분류명 is NULL.
                    strSqlHead = strSqlHead & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 on 상품." & fld.상품분류코드 & "=분류.상품분류코드"
                End If

                '           가격 join
                strSqlHead = strSqlHead & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 가격 on 상품." & fld.상품코드 & "=가격.상품코드"
                ' Only the purchase price row that is not marked 폐기 is joined.
                strSqlHead = strSqlHead & "   and 가격.폐기여부='N'"
                '           재고 join
                If g_작업환경.b상품선택화면_현재고표시여부 Then
                    strSqlHead = strSqlHead & " left join " & cls상품현재고.TBLNAME_상품현재고 & " 현재 "
                    strSqlHead = strSqlHead & "    on "
                    ' Only current-stock rows of 재고구분 '4' dated with the 현재고 marker date are
                    ' joined.
                    strSqlHead = strSqlHead & "        현재.재고구분='4'"
                    strSqlHead = strSqlHead & "    and 현재.재고기준일자=" & DbManager.DATE_QT & DbManager.cls기준일자종류.현재고 & DbManager.DATE_QT
                    strSqlHead = strSqlHead & "    and 상품." & fld.상품코드 & "=현재.상품코드"
                End If

                ' When there are no conditions at all, the WHERE keyword is left out.
                If strWhere <> "" Then
                    strSqlHead = strSqlHead & " WHERE " & strWhere
                End If
                fld = Nothing
            End If

            strSql = strSqlHead

            If g_작업환경.DB종류 <> "MDB" Then
                ' The ORDER BY is added only for a mapped master table. It puts active products
                ' before discontinued ones (0 before 1), then sorts by classification,
                ' manufacturer and name.
                If g_작업환경.DB분리여부_상품마스터 Then
                    fld = g_작업환경.m_cls상품마스터_필드정보
                    strWhere = ""
                    If fld.상품단종여부 <> "" Then
                        ' This is the same 0/1 expression as in the select list, so active
                        ' products sort first.
                        strWhere = " case when " & "상품." & fld.상품단종여부 & "<>'Y' then 0 else 1 end"
                    End If
                    If fld.상품분류코드 <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & ","
                        strWhere = strWhere & " 상품." & fld.상품분류코드
                    End If
                    If fld.상품제조사 <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & ","
                        strWhere = strWhere & " 상품." & fld.상품제조사
                    End If
                    If fld.상품명 <> "" Then
                        If strWhere <> "" Then strWhere = strWhere & ","
                        strWhere = strWhere & " 상품." & fld.상품명
                    End If

                    ' When no ordering column is mapped, no ORDER BY is added.
                    If strWhere <> "" Then strSql = strSql & " order by " & strWhere
                    fld = Nothing
                End If
            End If

            ' The LIMIT is added last, after any ORDER BY, because MySQL requires that position.
            strSql = strSql & strWhereOptional
            '
            odbcCmd.CommandText = strSql
            ' The full statement runs once, and all rows are read through this reader.
            odbcRd = odbcCmd.ExecuteReader

            Dim n_단가 As Double
            n_단가 = 0
            If odbcRd.HasRows Then
                irow = 0
                While odbcRd.Read
                    ' Each row is inserted at index irow, which equals the number of rows already
                    ' added, so the grid keeps the query order.
                    Call spread상품선택.ActiveSheet.Rows.Add(irow, 1)
                    ' Columns beyond col_count are not filled. strFieldArray needs a name for
                    ' every index whose Case looks one up.
                    For i = 0 To col_count - 1
                        strDBValue = ""
                        col_type = "C"
                        Select Case i
                            Case 0
                                ' Column 0 is formatted as a quantity, column 8 and 9 as prices.
                                strDBValue = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(odbcRd.Item(strFieldArray(i)), "D")))
                            Case 8, 9 : strDBValue = cls작업환경.format_internal_price(CDbl(cls공통.checknull(odbcRd.Item(strFieldArray(i)), "D")))
                            ' Column 1 shows "분류명=분류코드". When both parts are empty, the lone "="
                            ' is blanked.
                            Case 1 : strDBValue = cls공통.checknull(odbcRd.Item("상품분류명"), "S") & "=" & cls공통.checknull(odbcRd.Item("상품분류코드"), "S") : If strDBValue = "=" Then strDBValue = ""
                            Case 10
                                ' Margin in percent of the purchase price: (retail − purchase) /
                                ' purchase × 100, rounded to two places. Retail 12000 on purchase
                                ' 10000 shows 20. Retail 9000 shows −10, and that cell turns blue.
                                n_단가 = (CDbl(cls공통.checknull(odbcRd.Item("상품소매출가격"), "D")) - CDbl(cls공통.checknull(odbcRd.Item("매입가격"), "D"))) / CDbl(cls공통.checknull(odbcRd.Item("매입가격"), "D")) * 100
                                strDBValue = CStr(cls공통.round(n_단가, 2))
                                If n_단가 < 0 Then spread상품선택.ActiveSheet.Cells(irow, i).ForeColor = Color.Blue
                            ' Checkbox columns are set through Formula with "True" or "False". Any
                            ' value other than "Y" after trimming leaves the box unchecked.
                            Case 7, 12
                                col_type = "B"
                                If Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldArray(i))), "S")) <> "Y" Then
                                    strDBValue = "False"
                                Else
                                    strDBValue = "True"
                                End If
                            ' Column 13 is deliberately left empty.
                            Case 13
                            Case Else
                                strDBValue = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldArray(i))), "S")

                        End Select
                        If col_type = "B" Then
                            ' Checkbox cells get their value through Formula as "True" or "False";
                            ' all other cells get theirs through Text.
                            spread상품선택.ActiveSheet.Cells(irow, i).Formula = strDBValue
                        Else
                            spread상품선택.ActiveSheet.Cells(irow, i).Text = strDBValue
                        End If
                    Next
                    irow = irow + 1
                End While
                ' The count is set only when rows came back. With none, it stays at the 0 set
                ' earlier.
                n자료개수 = irow
            End If
            Call odbcRd.Close()

            ' The command is disposed here, and resetodbcCmd still runs after the Try on this path
            ' as well.
            odbcCmd.Dispose()
        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcRd)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
            conti = False
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

        ' The result is True unless an exception was caught, so an empty result is still True.
        loadSpread상품선택 = conti

    End Function

    '          필드값으로부터 FIELDS, VALUES 스트링 생성
    Private Function get상품마스터필드(ByVal 상품 As cls상품마스터, ByRef str값 As String) As String

        Dim NULL문자열 As String

        Try

            ' Returns the column list and fills str값 with the matching values in the same order. A
            ' column takes part only when its name is configured in the field map. Returns "" when
            ' the master table is not mapped, and write상품마스터레코드 treats that as nothing to insert.
            get상품마스터필드 = ""
            str값 = ""

            If Not g_작업환경.DB분리여부_상품마스터 Then
                NULL문자열 = ""
                GoTo finishedWithoutExit
            End If

            Dim 상품마스터필드 As cls상품마스터_필드정보
            상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보

            With 상품마스터필드
                ' Each block appends the column name and its value in the same step, so the two
                ' lists line up by position. For example, with only 상품코드 and 상품명 mapped, as CODE
                ' and NAME, the results are "CODE,NAME" and "'AB000001','Cable'".
                If .상품분류코드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품분류코드
                    If str값 <> "" Then str값 = str값 & ","
                    ' Text values are wrapped in single quotes after sqlText doubles any quote
                    ' inside them.
                    str값 = str값 & "'" & sqlText(상품.상품분류코드) & "'"
                End If
                If .상품코드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품코드
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품코드) & "'"
                End If
                If .상품제조사 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품제조사
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품제조사) & "'"
                End If
                If .상품모델명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품모델명
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품모델명) & "'"
                End If
                If .상품명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품명
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품명) & "'"
                End If
                If .상품규격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품규격
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품규격) & "'"
                End If
                If .상품단위 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품단위
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품단위) & "'"
                End If
                If .상품설명 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품설명
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품설명) & "'"
                End If
                If .상품검색키워드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품검색키워드
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품검색키워드) & "'"
                End If
                If .상품매출계정코드 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품매출계정코드
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품매출계정코드) & "'"
                End If
                ' The field map holds column names as strings. The test is on the name, while the
                ' value written is the Double field of 상품.
                If .상품카드부가율 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품카드부가율
                    If str값 <> "" Then str값 = str값 & ","
                    ' Numbers go in unquoted, through VB's implicit Double-to-String conversion,
                    ' which follows the current culture's number format.
                    str값 = str값 & 상품.상품카드부가율
                End If
                If .상품최대주문허용수량 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품최대주문허용수량
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & 상품.상품최대주문허용수량
                End If

                If .상품도매출가격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품도매출가격
                    If str값 <> "" Then str값 = str값 & ","
                    ' Prices go in unquoted, the same way as the rate above.
                    str값 = str값 & 상품.상품도매출가격
                End If
                If .상품소매출가격 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품소매출가격
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & 상품.상품소매출가격
                End If

                If .상품등록자 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품등록자
                    If str값 <> "" Then str값 = str값 & ","
                    ' The registrant is taken from 상품 as it stands. write상품마스터레코드 sets it just
                    ' before calling here.
                    str값 = str값 & "'" & sqlText(상품.상품등록자) & "'"
                End If

                If .상품등록일자 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품등록일자
                    If str값 <> "" Then str값 = str값 & ","
                    ' The "u" pattern gives "yyyy-MM-dd HH:mm:ss" followed by "Z". It does not
                    ' convert a DateTime to UTC, so stripping the "Z" leaves the local time, which
                    ' is then wrapped in DATE_QT.
                    str값 = str값 & DbManager.DATE_QT & 상품.상품등록일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                End If
                If .상품단종여부 <> "" Then
                    If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                    get상품마스터필드 = get상품마스터필드 & .상품단종여부
                    If str값 <> "" Then str값 = str값 & ","
                    str값 = str값 & "'" & sqlText(상품.상품단종여부) & "'"
                End If
                ' 단종일자 and 단종자 are added only when the product is marked "Y". Otherwise they are
                ' left out and stay NULL on insert.
                If .상품단종여부 <> "" And 상품.상품단종여부 = "Y" Then
                    If .상품단종일자 <> "" Then
                        If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                        ' 단종일자 is taken from 상품 as stored, and nothing here stamps the current
                        ' time, unlike update단종여부.
                        get상품마스터필드 = get상품마스터필드 & .상품단종일자
                        If str값 <> "" Then str값 = str값 & ","
                        str값 = str값 & DbManager.DATE_QT & 상품.상품단종일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                    End If

                    If .상품단종자 <> "" Then
                        If get상품마스터필드 <> "" Then get상품마스터필드 = get상품마스터필드 & ","
                        get상품마스터필드 = get상품마스터필드 & .상품단종자
                        If str값 <> "" Then str값 = str값 & ","
                        str값 = str값 & "'" & sqlText(상품.상품단종자) & "'"
                    End If
                End If
            End With
        Catch ex As Exception
            ' On error both outputs are cleared and the exception text is shown. The empty column
            ' list makes write상품마스터레코드 skip the insert and return True, the same path as an
            ' unmapped table.
            get상품마스터필드 = ""
            str값 = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

finishedWithoutExit:

    End Function

    ''' <summary>
    ''' Builds the SET list for an update from 상품, pair by pair, using only the columns named in the
    ''' field map. Text values are quoted through sqlText and numbers are written bare, so a product
    ''' named Cable with price 1200 could give "NAME='Cable',PRICE=1200".
    ''' </summary>
    Private Function get상품마스터갱신필드(ByVal 상품 As cls상품마스터) As String
        Dim NULL문자열 As String
        Try
            ' Builds "column=value" pairs for an update. 상품코드 and the registration columns are
            ' never included, so the key and the original registrant and date stay as they were.
            ' The modifier and modification date are written in their place.
            get상품마스터갱신필드 = ""
            If Not g_작업환경.DB분리여부_상품마스터 Then
                NULL문자열 = ""
                GoTo finishedWithoutExit
            End If
            Dim 상품마스터필드 As cls상품마스터_필드정보
            상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보
            With 상품마스터필드
                If .상품분류코드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품분류코드 & "='" & sqlText(상품.상품분류코드) & "'"
                End If
                If .상품제조사 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품제조사 & "='" & sqlText(상품.상품제조사) & "'"
                End If
                If .상품모델명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품모델명 & "='" & sqlText(상품.상품모델명) & "'"
                End If
                If .상품명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품명 & "='" & sqlText(상품.상품명) & "'"
                End If
                If .상품규격 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품규격 & "='" & sqlText(상품.상품규격) & "'"
                End If
                If .상품단위 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단위 & "='" & sqlText(상품.상품단위) & "'"
                End If
                If .상품설명 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품설명 & "='" & sqlText(상품.상품설명) & "'"
                End If
                If .상품검색키워드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품검색키워드 & "='" & sqlText(상품.상품검색키워드) & "'"
                End If
                If .상품매출계정코드 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품매출계정코드 & "='" & sqlText(상품.상품매출계정코드) & "'"
                End If
                ' Numeric pairs have no quotes: "column=" is followed by the Double converted to
                ' text.
                If .상품카드부가율 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품카드부가율 & "=" & 상품.상품카드부가율
                End If
                If .상품최대주문허용수량 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최대주문허용수량 & "=" & 상품.상품최대주문허용수량
                End If

                If .상품도매출가격 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품도매출가격 & "=" & 상품.상품도매출가격
                End If
                If .상품소매출가격 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품소매출가격 & "=" & 상품.상품소매출가격
                End If

                ' write상품마스터레코드 fills 상품최종수정자 and 상품최종수정일자 right before calling here, so the stamp
                ' reflects this save.
                If .상품최종수정자 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최종수정자 & "='" & sqlText(상품.상품최종수정자) & "'"
                End If

                If .상품최종수정일자 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품최종수정일자 & "=" & DbManager.DATE_QT & 상품.상품최종수정일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                End If

                If .상품단종여부 <> "" Then
                    If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                    get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종여부 & "='" & sqlText(상품.상품단종여부) & "'"
                End If
                ' On update, the date and person are written only when marking "Y". Setting the
                ' flag back to "N" leaves the earlier values in place.
                If .상품단종여부 <> "" And 상품.상품단종여부 = "Y" Then
                    If .상품단종일자 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종일자 & "=" & DbManager.DATE_QT & 상품.상품단종일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                    End If

                    If .상품단종자 <> "" Then
                        If get상품마스터갱신필드 <> "" Then get상품마스터갱신필드 = get상품마스터갱신필드 & ","
                        get상품마스터갱신필드 = get상품마스터갱신필드 & .상품단종자 & "='" & sqlText(상품.상품단종자) & "'"
                    End If
                End If
            End With
        Catch ex As Exception
            ' On error the list is empty. write상품마스터레코드 then leaves without updating and returns
            ' True.
            get상품마스터갱신필드 = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
finishedWithoutExit:
    End Function

    ''' <summary>
    ''' Works on the whole table, not on this product: each row with an empty or NULL classification
    ''' gets one derived from its own code. No instance field takes part.
    ''' </summary>
    Public Function update분류코드(ByVal scrid As String) As Boolean
        update분류코드 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader
        Dim strSql As String
        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            ' A mapped table uses the configured column names. Otherwise the default names 상품분류코드
            ' and 상품코드 are written in literally.
            If g_작업환경.DB분리여부_상품마스터 Then
                Dim fld As cls상품마스터_필드정보
                fld = g_작업환경.m_cls상품마스터_필드정보
                ' Fills an empty or NULL classification with the first six characters of the
                ' product code. SUBSTRING counts from 1, so "AB000123" gives "AB0001".
                strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                    & fld.상품분류코드 & "=SUBSTRING(" & fld.상품코드 & ",1,6)" _
                    & " WHERE " & fld.상품분류코드 & " = '" & "'" _
                    & " OR " & fld.상품분류코드 & " IS NULL"
                fld = Nothing
            Else
                strSql = "UPDATE " & TBLNAME_상품마스터 _
                           & " SET 상품분류코드=SUBSTRING(상품코드, 1, 6)" _
                           & " WHERE 상품분류코드 = '" & "'" _
                           & " OR 상품분류코드 IS NULL"
            End If
            odbcCmd.CommandText = strSql
            ' A single statement updates all qualifying rows, and nothing is checked afterwards.
            Call odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            update분류코드 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        ' On the error path resetodbcCmd runs twice, once in the Catch and once here.
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Writes this instance's 상품도매출가격 to the row whose code is 상품코드. The price is concatenated
    ''' unquoted, so with 1200 the statement reads "=1200 WHERE" followed by the code condition.
    ''' </summary>
    Public Function update상품도매출가격(ByVal scrid As String) As Boolean

        update상품도매출가격 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보

            If fld.상품도매출가격 <> "" Then
                strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                            & fld.상품도매출가격 & "=" & 상품도매출가격 & " WHERE " _
                            & fld.상품코드 & "='" & sqlText(상품코드) & "'"
            End If

            fld = Nothing

            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            update상품도매출가격 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            ' Errors are shown through disErrMsg and reported as False, not rethrown. update폐기여부,
            ' update단종여부 and delete레코드 rethrow instead.
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Same pattern as update상품도매출가격, applied to the retail price column.
    ''' </summary>
    Public Function update상품소매출가격(ByVal scrid As String) As Boolean

        update상품소매출가격 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보

            If fld.상품소매출가격 <> "" Then
                strSql = "UPDATE " & TBLNAME_상품마스터 & " SET " _
                            & fld.상품소매출가격 & "=" & 상품소매출가격 & " WHERE " _
                            & fld.상품코드 & "='" & sqlText(상품코드) & "'"
            End If

            fld = Nothing

            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()
            update상품소매출가격 = True

        Catch ex As Exception
            update상품소매출가격 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

    End Function

    ''' <summary>
    ''' Rewrites only the main opening stock of this product. First it writes the current-stock
    ''' snapshot through the Shared 상품현재고, then one ledger entry of kind 매입 priced at 기초매입가격. Unlike
    ''' write상품마스터레코드, it does not write the AS, demo or consignment quantities.
    ''' </summary>
    Public Function update상품기초재고(ByVal scrid As String) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim conti As Boolean

        conti = True
        update상품기초재고 = conti

        Try
            ' The command prepared here runs no statement in this method; both writes go through
            ' the helper objects.
            Call setodbcCmd(odbcCmd, odbcRd)

            With 상품현재고
                ' The stock snapshot goes through the Shared 상품현재고 and is written before the
                ' ledger entry.
                .상품코드 = 상품코드 : .상품현재고 = 상품기초재고
                ' This path passes cls전표종류.매입 to the stock object's write기초재고, while write상품마스터레코드
                ' passes "" for the same call.
                conti = .write기초재고(cls전표종류.매입)
                ' Exit Try jumps past the Catch to the release below, and conti False reaches the
                ' caller.
                If Not conti Then Exit Try
            End With

            '           입력된 기초재고 계산.
            With New cls매입매출장("")
                ' A new ledger object is made for this call, and only the code, unit price and
                ' quantity are set on it here.
                .상품코드 = 상품코드 : .단가 = 기초매입가격
                If 매입가격세액포함여부 = "Y" Then
                    ' A tax-included opening price is stored without tax. With 부가세율 10, 11000 /
                    ' ((10 + 100) / 100) = 10000, rounded by round_internal.
                    .단가 = cls작업환경.round_internal(.단가 / ((g_작업환경.d부가세율 + 100) / 100))
                End If
                .수량 = 상품기초재고
                conti = .write기초재고(cls전표종류.매입)
                If Not conti Then Exit Try
            End With

        Catch ex As Exception
            update상품기초재고 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            ' The error is rethrown as a plain Exception holding the original text. The original
            ' type and inner exception are not kept.
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
        ' conti is assigned last, so a False from either helper reaches the caller. Exceptions
        ' arrive rethrown instead.
        update상품기초재고 = conti

    End Function

    ''' <summary>
    ''' Sets the 폐기 flag of the row whose code is 상품코드 to str폐기여부 as given. When the column is
    ''' unmapped, nothing runs and True is still returned.
    ''' </summary>
    Public Function update폐기여부(ByVal scrid As String, ByVal str폐기여부 As String) As Boolean

        update폐기여부 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            strSql = ""
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            If fld.상품폐기여부 <> "" Then
                strSql = "UPDATE " & TBLNAME_상품마스터
                ' The flag text is quoted through sqlText but not checked, so any value the column
                ' accepts is stored.
                strSql = strSql & " SET " & fld.상품폐기여부 & "='" & sqlText(str폐기여부) & "'"
                strSql = strSql & " WHERE " & fld.상품코드 & "='" & sqlText(상품코드) & "'"
                odbcCmd.CommandText = strSql
                Call odbcCmd.ExecuteNonQuery()
            End If
            fld = Nothing

        Catch ex As Exception
            update폐기여부 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Sets the discontinued flag of the row for 상품코드. When the value is "Y", in either case, the
    ''' mapped date and person columns are stamped in the same statement.
    ''' </summary>
    Public Function update단종여부(ByVal scrid As String, ByVal str단종여부 As String) As Boolean

        update단종여부 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            strSql = ""
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            If fld.상품단종여부 <> "" Then
                strSql = "UPDATE " & TBLNAME_상품마스터
                ' The flag is stored as passed; only the stamping test below ignores case.
                strSql = strSql & " SET " & fld.상품단종여부 & "='" & sqlText(str단종여부) & "'"
                ' The "Y" test ignores case. The current time and g_작업환경.작업자명 are stamped, whereas
                ' registration stores an ID.
                If cls공통.checknull(str단종여부, "S").ToUpper = "Y" Then
                    ' The output of getStrDateFull is placed without quotes, so it must carry its
                    ' own date quoting.
                    If fld.상품단종일자 <> "" Then strSql = strSql & ", " & fld.상품단종일자 & "=" & cls공통.getStrDateFull(Now)
                    If fld.상품단종자 <> "" Then strSql = strSql & ", " & fld.상품단종자 & "='" & sqlText(g_작업환경.작업자명) & "'"
                End If
                ' A code with no row updates nothing, and True is still returned.
                strSql = strSql & " WHERE " & fld.상품코드 & "='" & sqlText(상품코드) & "'"
                odbcCmd.CommandText = strSql
                Call odbcCmd.ExecuteNonQuery()
            End If
            fld = Nothing

        Catch ex As Exception
            update단종여부 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Deletes the master row for 상품코드 when a code column is mapped. Errors are rethrown as a plain
    ''' Exception.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String) As Boolean

        delete레코드 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            strSql = ""
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            ' Only the master row is removed. Stock, ledger and price rows for the code are not
            ' touched here.
            If fld.상품코드 <> "" Then
                strSql = "DELETE FROM " & TBLNAME_상품마스터
                strSql = strSql & " WHERE " & fld.상품코드 & "='" & sqlText(상품코드) & "'"
                odbcCmd.CommandText = strSql
                ' A code with no row affects nothing, and True is still returned.
                Call odbcCmd.ExecuteNonQuery()
            End If
            fld = Nothing

        Catch ex As Exception
            delete레코드 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    Public Function write레코드(ByRef 상품 As cls상품마스터, ByVal strMethod As String) As Boolean
        ' Calls write상품마스터레코드 with its defaults: opening stock is written, the lookup is by code,
        ' and a duplicate add shows a message.
        write레코드 = write상품마스터레코드(상품, strMethod)
    End Function

    ''' <summary>
    ''' Saves 상품 as an insert or an update, depending on whether a row already has its code, or its
    ''' name when b상품명비교 is set. It then writes the purchase price and, with b기초재고기록, the opening
    ''' stock. It returns False when a duplicate add is refused or a helper write fails, and
    ''' database errors are rethrown.
    ''' </summary>
    Public Function write상품마스터레코드(ByRef 상품 As cls상품마스터, ByVal strMethod As String, Optional ByVal b기초재고기록 As Boolean = True, Optional ByVal b상품명비교 As Boolean = False, Optional ByVal b오류표시 As Boolean = True) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim conti As Boolean = True
        Dim strSql, msg, strValuess, str등록일자, str최종수정일자, strFieldss As String

        Try

            ' check필드값 cuts the fields of this instance to the LEN_ sizes. The SQL is built from
            ' 상품, so the cut reaches the database only when 상품 is this same instance.
            Call check필드값()

            ' One command serves the existence check, the write and the ID read-back, in that
            ' order, and each reader is closed before the next statement.
            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            '
            '           우선, 현재 존재하는 레코드인지 확인.
            If Not b상품명비교 Then
                ' With b상품명비교 False, existence is checked by code. select * is used only to see
                ' whether any row comes back.
                strSql = "select * from " & TBLNAME_상품마스터 & " where " & fld.상품코드 & "='" & sqlText(상품.상품코드) & "'"
            Else
                ' Name mode without a configured name column returns False before any query.
                If fld.상품명 = "" Then conti = False : GoTo finishedWithoutExit
                ' Name mode matches the whole name exactly, after sqlText.
                strSql = "select * from " & TBLNAME_상품마스터 & " where " & fld.상품명 & "='" & sqlText(상품.상품명) & "'"
            End If
            odbcCmd.CommandText = strSql
            odbcRd = odbcCmd.ExecuteReader
            Dim bAddMode As Boolean = True
            If odbcRd.HasRows Then
                bAddMode = False
                ' In name mode, the found row's code and descriptive fields are copied into 상품.
                ' The update that follows then targets the existing code and not the one passed
                ' in.
                If b상품명비교 Then
                    ' When several products share the name, only the first matching row is used.
                    odbcRd.Read()
                    상품.상품코드 = cls공통.checknull(odbcRd.Item(fld.상품코드), "S")
                    ' Only the code and four descriptive fields are taken over. Prices, flags and
                    ' the classification stay as the caller set them.
                    If fld.상품제조사 <> "" Then 상품.상품제조사 = cls공통.checknull(odbcRd.Item(fld.상품제조사), "S")
                    If fld.상품모델명 <> "" Then 상품.상품모델명 = cls공통.checknull(odbcRd.Item(fld.상품모델명), "S")
                    If fld.상품규격 <> "" Then 상품.상품규격 = cls공통.checknull(odbcRd.Item(fld.상품규격), "S")
                    If fld.상품단위 <> "" Then 상품.상품단위 = cls공통.checknull(odbcRd.Item(fld.상품단위), "S")
                End If
            End If
            ' Closing the reader here frees the command for the insert or update below.
            odbcRd.Close()
            '           동일 제목 존재시, error 처리.
            If strMethod = DbManager.cls기록종류.추가 And Not bAddMode Then
                If b상품명비교 Then
                    ' A duplicate add in name mode is treated as success. Nothing is written,
                    ' including price and stock, and True is returned.
                    GoTo finishedWithoutExit
                Else
                    If b오류표시 Then
                        msg = "같은 품번 또는 품명이 이미 존해합니다." & vbNewLine & vbNewLine
                        msg = msg & "품번 [" & 상품.상품코드 & "]" & vbNewLine
                        msg = msg & "품명 [" & 상품.상품명 & "]" & vbNewLine & vbNewLine
                        If b상품명비교 Then msg = msg & "품명" Else msg = msg & "품번"
                        msg = msg & "을 확인하여 주십시오."
                        MsgBox(msg, MsgBoxStyle.Critical)
                        conti = False
                    Else
                        ' With b오류표시 off, a duplicate code is also a silent success, and nothing
                        ' is written.
                        conti = True
                    End If
                    GoTo finishedWithoutExit
                End If
            End If

            '           insert, update SQL 준비.
            If 상품.상품폐기여부 = "" Then 상품.상품폐기여부 = "N"
            ' Registrant and date always come from g_str직원아이디 and Now, replacing whatever 상품 held.
            If bAddMode Then
                상품.상품등록자 = g_str직원아이디
                상품.상품등록일자 = Now
                str등록일자 = DbManager.DATE_QT & 상품.상품등록일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                strSql = "" : strValuess = get상품마스터필드(상품, strFieldss)
                ' An empty column list means the master table is not mapped (DB분리여부 off). The
                ' method then leaves with True and writes neither purchase price nor opening
                ' stock.
                If strValuess = "" Then GoTo finishedWithoutExit
                ' strValuess holds the column list returned by get상품마스터필드, and strFieldss holds
                ' the values filled through its ByRef argument. The statement therefore reads
                ' columns first, values second, as SQL requires.
                strSql = "insert into " & TBLNAME_상품마스터 & " (" & strValuess & ")" & " values (" & strFieldss & ")"
                odbcCmd.CommandText = strSql
            Else
                상품.상품최종수정자 = g_str직원아이디
                상품.상품최종수정일자 = Now
                str최종수정일자 = DbManager.DATE_QT & 상품.상품최종수정일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                strValuess = get상품마스터갱신필드(상품)
                ' An empty SET list, from an unmapped table or from an error while building it,
                ' ends the method with True and no further writes.
                If strValuess = "" Then GoTo finishedWithoutExit
                strSql = "update " & TBLNAME_상품마스터 & " set " _
                        & strValuess _
                        & " where " & Common.g_작업환경.m_cls상품마스터_필드정보.상품코드 _
                        & "='" & sqlText(상품.상품코드) & "'"
                odbcCmd.CommandText = strSql
            End If

            ' The master row is written here, before the ID read-back, the price and the opening
            ' stock. Those later writes are separate calls on other objects.
            Call odbcCmd.ExecuteNonQuery()

            '           insert 시에는, ID를 구함.
            If bAddMode Then
                Dim 상품마스터필드 As cls상품마스터_필드정보
                ' When the table is mapped, the ID read-back uses the configured SEQ column.
                ' Without a SEQ column, 상품.ID is not changed.
                If g_작업환경.DB분리여부_상품마스터 Then
                    상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보
                    ' After an insert, the generated ID is read back by code, but only when a SEQ
                    ' column is configured.
                    If 상품마스터필드.SEQ <> "" Then
                        odbcCmd.CommandText = "select " & 상품마스터필드.SEQ & " from " & cls상품마스터.TBLNAME_상품마스터 _
                                & " where " & 상품마스터필드.상품코드 _
                                & "='" & sqlText(상품.상품코드) & "'"
                        odbcRd = odbcCmd.ExecuteReader
                        ' If the code is not found, ID keeps its earlier value.
                        If odbcRd.HasRows Then
                            Call odbcRd.Read()
                            상품.ID = CInt(cls공통.checknull(odbcRd.Item(상품마스터필드.SEQ), "N"))
                        End If
                        odbcRd.Close()
                    End If
                Else
                    odbcCmd.CommandText = "select ID from " & cls상품마스터.TBLNAME_상품마스터 _
                                      & " where 상품코드='" & sqlText(상품.상품코드) & "'"
                    odbcRd = odbcCmd.ExecuteReader
                    If odbcRd.HasRows Then
                        Call odbcRd.Read()
                        상품.ID = CInt(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("ID")), "N"))
                    End If
                    odbcRd.Close()
                End If
            End If
            '
            If g_작업환경.b매입단가_변경가능여부 Then
                ' The purchase price goes through its own class, keyed by code, with the tax flag
                ' as it is stored on 상품.
                Dim 매입가격 As cls상품매입가격
                매입가격 = New cls상품매입가격("")
                With 매입가격
                    .상품코드 = 상품.상품코드 : .매입가격 = 상품.매입가격
                    .매입가격세액포함 = 상품.매입가격세액포함여부
                    ' A False here stops the method before any opening stock is written.
                    conti = .write레코드()
                    If Not conti Then Exit Try
                End With
            End If
            '
            '           기초재고 입력.
            If b기초재고기록 Then
                ' With b기초재고기록 False, both the stock snapshot and all six ledger entries are
                ' skipped.
                Dim 매매상품 As cls상품마스터
                매매상품 = 상품
                ' 상품현재고 is Shared, so this overwrites whatever another instance left in it. The
                ' stock snapshot is written before the ledger entries.
                With cls상품마스터.상품현재고
                    ' The snapshot carries the four stock quantities and the two out-quantities
                    ' from 상품's opening fields.
                    .상품코드 = 매매상품.상품코드 : .상품현재고 = 매매상품.상품기초재고
                    .상품AS현재고 = 매매상품.AS상품기초재고
                    .상품데모현재고 = 매매상품.데모상품기초재고
                    .상품수탁현재고 = 매매상품.수탁상품기초재고
                    .상품데모출고수량 = 매매상품.데모상품출고기초수량
                    .상품위탁출고수량 = 매매상품.위탁상품출고기초수량
                    ' The stock object's write기초재고 gets "" here, while update상품기초재고 passes
                    ' cls전표종류.매입 for the same call.
                    conti = .write기초재고("")
                    If Not conti Then Exit Try
                End With

                '           입력된 기초재고 계산.
                With New cls매입매출장("")
                    ' One ledger object is reused for six writes, and only 수량 changes between
                    ' them, so all six carry the same code and unit price.
                    .상품코드 = 매매상품.상품코드 : .단가 = 매매상품.기초매입가격
                    If 매매상품.매입가격세액포함여부 = "Y" Then
                        ' Same conversion as in update상품기초재고. With 부가세율 10, an entered 11000 is
                        ' stored as 10000.
                        .단가 = cls작업환경.round_internal(.단가 / ((g_작업환경.d부가세율 + 100) / 100))
                    End If
                    .수량 = 매매상품.상품기초재고
                    conti = .write기초재고(cls전표종류.매입)
                    If Not conti Then Exit Try
                    ' The order is 매입, AS입고, 데모수탁, 판매수탁, 데모위탁, 판매위탁, the same kinds getSQL reads
                    ' back as 기1 to 기6. The first failure stops the rest and returns False.
                    .수량 = 매매상품.AS상품기초재고
                    conti = .write기초재고(cls전표종류.AS입고)
                    If Not conti Then Exit Try
                    .수량 = 매매상품.데모상품기초재고
                    conti = .write기초재고(cls전표종류.데모수탁)
                    If Not conti Then Exit Try
                    .수량 = 매매상품.수탁상품기초재고
                    conti = .write기초재고(cls전표종류.판매수탁)
                    If Not conti Then Exit Try
                    .수량 = 매매상품.데모상품출고기초수량
                    conti = .write기초재고(cls전표종류.데모위탁)
                    If Not conti Then Exit Try
                    .수량 = 매매상품.위탁상품출고기초수량
                    conti = .write기초재고(cls전표종류.판매위탁)
                    If Not conti Then Exit Try
                End With
            End If

        Catch ex As Exception
            conti = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

finishedWithoutExit:

        ' Both the early exits and the end of the Try arrive here. In each case the command is
        ' released and conti becomes the result.
        Call resetodbcCmd(odbcCmd, odbcRd)
        write상품마스터레코드 = conti

    End Function

    ''' <summary>
    ''' Each configured column is selected with the given prefix. It is aliased to the standard name
    ''' only when the configured name differs. A missing column is replaced by '' or 0 under the
    ''' same name, so the result always exposes the same column set. SEQ is exposed as ID.
    ''' </summary>
    Private Function getSelectionFields상품마스터(ByVal strPrefix As String) As String

        Try
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            With fld
                getSelectionFields상품마스터 = ""

                ' The list is still empty at this point, so no leading comma is added.
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품분류코드 <> "" Then
                    ' For example, with prefix "상품." and 상품분류코드 mapped to CAT, this adds " 상품.CAT
                    ' AS 상품분류코드". When it is mapped to 상품분류코드 itself, it adds " 상품.상품분류코드" with no
                    ' alias.
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품분류코드 : If .상품분류코드 <> "상품분류코드" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품분류코드"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품분류코드"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품코드 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품코드 : If .상품코드 <> "상품코드" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품코드"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품코드"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품제조사 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품제조사 : If .상품제조사 <> "상품제조사" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품모델명 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품모델명 : If .상품모델명 <> "상품모델명" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품모델명"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품모델명"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품명 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품명 : If .상품명 <> "상품명" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품명"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품명"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품규격 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품규격 : If .상품규격 <> "상품규격" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품규격"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품규격"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품단위 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품단위 : If .상품단위 <> "상품단위" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단위"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단위"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품설명 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품설명 : If .상품설명 <> "상품설명" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품설명"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품설명"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품검색키워드 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품검색키워드 : If .상품검색키워드 <> "상품검색키워드" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품검색키워드"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품검색키워드"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품도매출가격 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품도매출가격 : If .상품도매출가격 <> "상품도매출가격" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품도매출가격"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 상품도매출가격"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품소매출가격 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품소매출가격 : If .상품소매출가격 <> "상품소매출가격" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품소매출가격"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품소매출가격"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품참고링크 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품참고링크 : If .상품참고링크 <> "상품참고링크" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품참고링크"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " ''as 상품참고링크"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품제조사상품링크 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품제조사상품링크 : If .상품제조사상품링크 <> "상품제조사상품링크" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사상품링크"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사상품링크"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품제조사링크 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품제조사링크 : If .상품제조사링크 <> "상품제조사링크" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품제조사링크"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품제조사링크"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품매출계정코드 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품매출계정코드 : If .상품매출계정코드 <> "상품매출계정코드" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품매출계정코드"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품매출계정코드"
                End If

                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품카드부가율 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품카드부가율 : If .상품카드부가율 <> "상품카드부가율" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품카드부가율"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품카드부가율"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품등록자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품등록자 : If .상품등록자 <> "상품등록자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품등록자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품등록자"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품등록일자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품등록일자 : If .상품등록일자 <> "상품등록일자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품등록일자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품등록일자"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품최종수정자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품최종수정자 : If .상품최종수정자 <> "상품최종수정자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최종수정자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품최종수정자"
                End If
                If getSelectionFields상품마스터 <> "" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품최종수정일자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품최종수정일자 : If .상품최종수정일자 <> "상품최종수정일자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최종수정일자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품최종수정일자"
                End If
                ' From here on the comma is added without a test, because the list already holds
                ' the earlier columns.
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품단종여부 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품단종여부 : If .상품단종여부 <> "상품단종여부" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종여부"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종여부"
                End If
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품단종일자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품단종일자 : If .상품단종일자 <> "상품단종일자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종일자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종일자"
                End If
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품단종자 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품단종자 : If .상품단종자 <> "상품단종자" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품단종자"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품단종자"
                End If
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품폐기여부 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품폐기여부 : If .상품폐기여부 <> "상품폐기여부" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품폐기여부"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as 상품폐기여부"
                End If
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .상품최대주문허용수량 <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .상품최대주문허용수량 : If .상품최대주문허용수량 <> "상품최대주문허용수량" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS 상품최대주문허용수량"
                Else
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " 0 as 상품최대주문허용수량"
                End If
                getSelectionFields상품마스터 = getSelectionFields상품마스터 & ","
                If .SEQ <> "" Then
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " " & strPrefix & .SEQ : If .SEQ <> "ID" Then getSelectionFields상품마스터 = getSelectionFields상품마스터 & " AS ID"
                Else
                    ' With SEQ unmapped, ID is an empty text constant, so readers of ID see ''
                    ' rather than a number.
                    getSelectionFields상품마스터 = getSelectionFields상품마스터 & " '' as ID"
                End If
            End With

        Catch ex As Exception
            getSelectionFields상품마스터 = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try

    End Function

    ''' <summary>
    ''' Fills the maintenance grid with a two-level query. The inner SELECT reads the master columns
    ''' with filters and the row limit, plus current stock and the 매입 opening entry on databases
    ''' other than MySQL. The outer SELECT, over alias A, adds the purchase price, the
    ''' classification name and level, and three sale prices. strFieldsList and strColumnList run in
    ''' parallel, giving a result-column name and a grid column number for each entry.
    ''' </summary>
    Public Function loadSpread상품마스터(ByRef spread상품마스터 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsList As ArrayList, ByVal strColumnList As ArrayList) As Boolean

        Dim i As Integer
        Dim irow As Integer
        Dim strSqlHead, strSql, strField, strWhere, strWhereOptional, strOrder, strDBValue, str단종여부, str검색항목들 As String
        Dim str폐기여부 As String = "N"
        If 조건_폐기여부 Then str폐기여부 = "Y"
        '
        loadSpread상품마스터 = True
        '
        Dim n부가세율 As Double, d비율 As Double, n_단가 As Double
        Dim col_type As String
        Try
            ' The wait cursor is restored after the Try on every path.
            spread상품마스터.Cursor = Cursors.WaitCursor
            결과_n자료개수 = 0
            spread상품마스터.ActiveSheet.RowCount = 0
            ' The grid is disabled while filling and re-enabled at the end, also after an error.
            spread상품마스터.Enabled = False
            '
            strWhereOptional = ""
            ' strWhere first holds the TOP clause, which goes right after select, and is cleared
            ' later for the WHERE text.
            strWhere = ""
            ' The row limit applies only when no classification filter is set. A classification
            ' listing is always returned in full.
            If 조건_분류코드 = "" And 조건_n최대개수 <> 0 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    strWhereOptional = " LIMIT " & 조건_n최대개수 & " "
                Else
                    strWhere = " TOP " & 조건_n최대개수 & " "
                End If
            End If
            '
            Call setodbcCmd(odbcCmd, odbcRd)
            '
            '               sql 문 생성.
            '
            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            strSqlHead = "select " & strWhere

            ' All master columns come back under their standard names. The outer query refers to
            ' them as A.상품코드 and A.상품분류코드, and the grid reads them by name.
            strField = getSelectionFields상품마스터("상품.")

            ' For MySQL, the stock and opening-stock columns are not selected, so cases 16 to 18
            ' leave their cells blank.
            If g_작업환경.DB종류 <> "MYSQL" Then
                If strField <> "" Then strField = strField & ","
                ' 재고 and 기재 are the aliases of the two joins added below.
                strField = strField & " 재고.상품현재고"
                strField = strField & ", 기재.수량 as 기초재고, 기재.단가 as 기초매입가격"
            End If

            strSqlHead = strSqlHead & " " & strField & " from "
            '
            strSqlHead = strSqlHead & TBLNAME_상품마스터 & " AS 상품"
            '
            If g_작업환경.DB종류 <> "MYSQL" Then
                '           재고 join
                strSqlHead = strSqlHead & " left join " & cls상품현재고.TBLNAME_상품현재고 & " as 재고"
                strSqlHead = strSqlHead & " on 상품." & fld.상품코드 & "=재고.상품코드"
                strSqlHead = strSqlHead & "   and 재고.재고기준일자=" & DbManager.DATE_QT & DbManager.cls기준일자종류.현재고 & DbManager.DATE_QT
                strSqlHead = strSqlHead & "   and 재고.재고구분='" & "4" & "'"
                '           기초재고 join
                strSqlHead = strSqlHead & " left join " & cls매입매출장.TBLNAME_매입매출장 & " as 기재"
                strSqlHead = strSqlHead & " on 상품." & fld.상품코드 & "=기재.상품코드"
                ' 자료종류 '1', the opening-stock marker date and 전표종류 매입 together pick the main
                ' opening entry. Its 수량 and 단가 become 기초재고 and 기초매입가격.
                strSqlHead = strSqlHead & "   and 기재.자료종류='" & "1" & "'"
                strSqlHead = strSqlHead & "   and 기재.거래일자=" & DbManager.DATE_QT & DbManager.cls기준일자종류.기초재고 & DbManager.DATE_QT
                strSqlHead = strSqlHead & "   and 기재.전표종류='" & cls전표종류.매입 & "'"
            End If

            strWhere = ""
            If 조건_검색어 <> "" Then
                str검색항목들 = ""
                ' Only the single field named in 조건_검색항목 is searched, unlike loadSpread상품선택, which
                ' ORs several fields together.
                If 조건_검색항목 = "상품코드" Then
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품코드 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "분류코드" And 조건_분류코드 = "" And fld.상품분류코드 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품분류코드 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "제조사" And fld.상품제조사 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품제조사 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "모델명" And fld.상품모델명 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품모델명 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "상품명" And fld.상품명 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품명 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "규격" And fld.상품규격 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품규격 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "키워드" And fld.상품검색키워드 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품검색키워드 & " like '%" & sqlText(조건_검색어) & "%'"
                ElseIf 조건_검색항목 = "설명" And fld.상품설명 <> "" Then
                    If str검색항목들 <> "" Then str검색항목들 = str검색항목들 & " or "
                    str검색항목들 = str검색항목들 & " 상품." & fld.상품설명 & " like '%" & sqlText(조건_검색어) & "%'"
                End If
                strWhere = str검색항목들
                ' The parentheses keep the search term apart from the flag conditions joined with
                ' and below.
                If strWhere <> "" Then strWhere = "(" & strWhere & ")"
            End If
            ' With 조건_단종여부 True only discontinued rows are listed, and with False only active
            ' ones, so the two never appear together.
            If fld.상품단종여부 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                str단종여부 = "N"
                If 조건_단종여부 Then str단종여부 = "Y"
                strWhere = strWhere & " 상품." & fld.상품단종여부 & "='" & str단종여부 & "'"
            End If
            If fld.상품폐기여부 <> "" Then
                If strWhere <> "" Then strWhere = strWhere & " and "
                strWhere = strWhere & " 상품." & fld.상품폐기여부 & "='" & str폐기여부 & "'"
            End If
            strOrder = ""
            '       분류코드
            If 조건_분류코드 <> "" And fld.상품분류코드 <> "" Then
                ' The classification filter is a prefix match, so a code also lists every subclass
                ' code that starts with it. It is placed in front of the other conditions.
                strOrder = " 상품." & fld.상품분류코드 & " LIKE '" & sqlText(조건_분류코드) & "%'"
            End If
            ' The classification condition goes first, joined with and, so it narrows all the
            ' other conditions.
            If strOrder <> "" Then
                If strWhere <> "" Then strOrder = strOrder & " and "
                strOrder = strOrder & strWhere
                strWhere = strOrder
            End If

            ' With no conditions at all, the inner SELECT has no WHERE.
            If strWhere <> "" Then strSqlHead = strSqlHead & " where " & strWhere

            ' The LIMIT goes inside subquery A, so the row limit counts master rows before the
            ' price and classification joins are added. TOP sits in the same inner SELECT for the
            ' other databases.
            strSqlHead = strSqlHead & strWhereOptional

            strSql = strSqlHead

            ' The outer query wraps the filtered master rows as A. It adds the purchase price that
            ' is not 폐기, the classification name and level, and three sale prices taken from 자료순서
            ' 1, 2 and 3, exposed as 매출가격3, 매출가격4 and 매출가격5.
            strSql = "SELECT A.*"
            strSql = strSql & ", 매입가.매입가격, 매입가.매입가격세액포함"
            strSql = strSql & ", 매출가3.매출가격 AS 매출가격3, 매출가4.매출가격 AS 매출가격4, 매출가5.매출가격 AS 매출가격5"
            If fld.상품분류코드 <> "" Then
                strSql = strSql & ", 분류.상품분류명, 분류.상품분류단계"
            Else
                strSql = strSql & ", '' as 상품분류명, 0 as 상품분류단계"
            End If
            ' The inner SELECT becomes the derived table A, so its column names are what the outer
            ' joins and ORDER BY refer to.
            strSql = strSql & " FROM (" & strSqlHead & ") as A"
            strSql = strSql & " LEFT JOIN " & cls상품매입가격.TBLNAME_상품매입가격 & " as 매입가"
            strSql = strSql & "    ON A.상품코드=매입가.상품코드 AND 매입가.폐기여부='N'"
            If fld.상품분류코드 <> "" Then
                strSql = strSql & " left join " & cls상품분류.TBLNAME_상품분류 & " as 분류" & " on A.상품분류코드=분류.상품분류코드"
            End If
            strSql = strSql & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가3"
            ' The sale-price table is keyed on 품번. If it held more than one row for the same code
            ' and 자료순서, the left join would repeat the product in the grid.
            strSql = strSql & "    ON A.상품코드=매출가3.품번 AND 매출가3.자료순서 = 1"
            strSql = strSql & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가4"
            strSql = strSql & "    ON A.상품코드=매출가4.품번 AND 매출가4.자료순서 = 2"
            strSql = strSql & " LEFT JOIN " & cls상품매출가격.TBLNAME_품목매출가격 & " 매출가5"
            strSql = strSql & "    ON A.상품코드=매출가5.품번 AND 매출가5.자료순서 = 3"

            Dim 상품마스터필드 As cls상품마스터_필드정보
            상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보

            ' strOrder is reused: it held the classification filter above and now gathers the sort
            ' columns.
            strOrder = ""
            ' Up to three sort levels in the order 정렬1, 정렬2, 정렬3. Names that are not recognised
            ' and unmapped columns add nothing. With no level chosen, the database's own order is
            ' used.
            If 조건_정렬1 <> "" Then
                Select Case 조건_정렬1
                    Case "분류코드"
                        If 상품마스터필드.상품분류코드 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품분류코드"
                        End If
                    Case "분류명"
                        If 상품마스터필드.상품분류코드 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            ' Sorting by 분류명 uses the classification join, which is present only
                            ' when the classification column is mapped.
                            strOrder = strOrder & " 분류.상품분류명"
                        End If
                End Select
            End If

            If 조건_정렬2 <> "" Then
                Select Case 조건_정렬2
                    Case "제조사"
                        If 상품마스터필드.상품제조사 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품제조사"
                        End If
                    Case "모델명"
                        If 상품마스터필드.상품모델명 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품모델명"
                        End If
                End Select
            End If


            If 조건_정렬3 <> "" Then
                Select Case 조건_정렬3
                    Case "품명"
                        If 상품마스터필드.상품명 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품명"
                        End If
                    Case "코드"
                        If 상품마스터필드.상품코드 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품코드"
                        End If
                    Case "규격"
                        If 상품마스터필드.상품규격 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품규격"
                        End If
                    Case "단위"
                        If 상품마스터필드.상품단위 <> "" Then
                            If strOrder <> "" Then strOrder = strOrder & ","
                            strOrder = strOrder & " A.상품단위"
                        End If
                End Select
            End If

            If strOrder <> "" Then strSql = strSql & " ORDER BY " & strOrder

            '           SQL 문 생성 끝.
            fld = Nothing

            odbcCmd.CommandText = strSql

            odbcRd = odbcCmd.ExecuteReader

            n부가세율 = g_작업환경.d부가세율
            ' d비율 is 1 plus the VAT rate as a fraction, so a rate of 10 gives (10 + 100) / 100 =
            ' 1.1.
            d비율 = (n부가세율 + 100) / 100
            col_type = "C"
            If odbcRd.HasRows Then
                With spread상품마스터.ActiveSheet
                    irow = 0
                    While odbcRd.Read
                        ' AddRows inserts at irow, the number of rows so far, so rows keep the
                        ' query order.
                        Call .AddRows(irow, 1)
                        For i = 0 To strFieldsList.Count - 1
                            strDBValue = ""
                            col_type = "C"
                            ' The Select Case uses the grid column number from strColumnList, not
                            ' the list position i.
                            Select Case CInt(strColumnList(i))
                                Case 8
                                    ' Column 8 is a checkbox that shows the row's purchase-price
                                    ' tax flag.
                                    col_type = "B"
                                    ' A missing flag counts as tax-included, the same rule get필드값
                                    ' applies.
                                    strDBValue = cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S").ToUpper
                                    If strDBValue = "" Then strDBValue = "Y"
                                    If strDBValue = "Y" Then
                                        strDBValue = "True"
                                    Else
                                        strDBValue = "False"
                                    End If
                                Case 9
                                    strDBValue = cls작업환경.format_internal_price(CDbl(cls공통.checknull(odbcRd.Item(strFieldsList(i)), "D")))
                                Case 10
                                    col_type = "B"
                                    strDBValue = "False"
                                    ' Column 10 shows the global tax-included setting, not a value
                                    ' from the row.
                                    If g_작업환경.b부가세포함단가 Then strDBValue = "True"
                                Case 11, 12
                                    strDBValue = cls작업환경.format_internal_price(CDbl(cls공통.checknull(odbcRd.Item(strFieldsList(i)), "D")))
                                Case 16
                                    If g_작업환경.DB종류 <> "MYSQL" Then
                                        n_단가 = CDbl(cls공통.checknull(odbcRd.Item(strFieldsList(i)), "D"))
                                        ' Column 16 holds the stored opening purchase price, which
                                        ' is kept without tax. It is shown with tax when the row's
                                        ' flag is "Y". With a 10 percent rate, 10000 × 1.1 shows
                                        ' as 11000.
                                        If cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S") = "Y" And d비율 <> 0 Then
                                            n_단가 = cls작업환경.round_internal(n_단가 * d비율)
                                        End If
                                        strDBValue = cls작업환경.format_internal_price(n_단가)
                                    End If
                                Case 17, 18
                                    If g_작업환경.DB종류 <> "MYSQL" Then
                                        strDBValue = cls작업환경.format_internal_qty(CDbl(cls공통.checknull(odbcRd.Item(strFieldsList(i)), "D")))
                                    End If

                                Case Else
                                    ' An empty name in strFieldsList leaves the cell blank.
                                    If strFieldsList(i) <> "" Then
                                        strDBValue = cls공통.checknull(odbcRd.Item(strFieldsList(i)), "S")

                                    End If
                            End Select
                            If col_type = "B" Then
                                ' Checkbox cells take their value through Formula; all others take
                                ' it through Text.
                                .Cells(irow, CInt(strColumnList(i))).Formula = strDBValue
                            Else
                                .Cells(irow, CInt(strColumnList(i))).Text = strDBValue
                            End If
                        Next
                        irow = irow + 1
                    End While
                End With
                결과_n자료개수 = irow
            End If

            ' This method works on the instance fields odbcCmd and odbcRd, not on locals. A second
            ' load on the same instance reuses them.
            odbcRd.Close()
            ' The command is disposed here, and resetodbcCmd also runs after the Try on this path.
            odbcCmd.Dispose()

        Catch ex As Exception
            loadSpread상품마스터 = False
            '
            spread상품마스터.Cursor = Cursors.Default
            Call resetodbcCmd(odbcCmd, odbcRd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
        spread상품마스터.Cursor = Cursors.Default
        ' The grid is enabled again after the Try, both after success and after an error.
        spread상품마스터.Enabled = True

    End Function

    ''' <summary>
    ''' Copies one reader row into this instance and the Shared 상품현재고. The row must come from getSQL
    ''' with the same only상품마스터 value, because the stock and opening-stock aliases exist only in the
    ''' full query, and GetOrdinal throws for a missing name.
    ''' </summary>
    Private Sub get필드값(ByVal odbcRd As OdbcDataReader, ByVal only상품마스터 As Boolean)

        Dim strDate As String

        ' When the master table is not mapped, the fields are left exactly as they were.
        If Not g_작업환경.DB분리여부_상품마스터 Then Exit Sub

        Dim 상품마스터필드 As cls상품마스터_필드정보

        상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보

        With 상품마스터필드
            ' The classification name is read under the alias 상품분류명, which getSQL adds only when
            ' this column is mapped.
            If .상품분류코드 <> "" Then
                상품분류코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품분류코드)), "S")
                상품분류명 = cls공통.checknull(odbcRd.Item("상품분류명"), "S")
            Else
                상품분류코드 = ""
                상품분류명 = ""
            End If
            ' Unmapped text columns are set to "" rather than left as they were.
            If .상품코드 <> "" Then
                상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
            Else
                상품코드 = ""
            End If
            If .상품제조사 <> "" Then
                상품제조사 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사)), "S")
            Else
                상품제조사 = ""
            End If
            If .상품모델명 <> "" Then
                상품모델명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품모델명)), "S")
            Else
                상품모델명 = ""
            End If
            If .상품명 <> "" Then
                상품명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품명)), "S")
            Else
                상품명 = ""
            End If
            If .상품규격 <> "" Then
                상품규격 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품규격)), "S")
            Else
                상품규격 = ""
            End If
            If .상품단위 <> "" Then
                상품단위 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단위)), "S")
            Else
                상품단위 = ""
            End If
            If .상품설명 <> "" Then
                상품설명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품설명)), "S")
            Else
                상품설명 = ""
            End If
            If .상품검색키워드 <> "" Then
                상품검색키워드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품검색키워드)), "S")
            Else
                상품검색키워드 = ""
            End If
            매입가격세액포함여부 = "Y"
            ' Anything other than "N", including NULL, counts as tax-included.
            If cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S").ToUpper = "N" Then 매입가격세액포함여부 = "N"
            매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("매입가격")), "D"))
            ' Unmapped numeric columns become 0.
            If .상품도매출가격 <> "" Then
                상품도매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품도매출가격)), "D"))
            Else
                상품도매출가격 = 0
            End If
            If .상품소매출가격 <> "" Then
                상품소매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품소매출가격)), "D"))
            Else
                상품소매출가격 = 0
            End If
            If .상품참고링크 <> "" Then
                상품참고링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품참고링크)), "S")
            Else
                상품참고링크 = ""
            End If
            If .상품제조사상품링크 <> "" Then
                상품제조사상품링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사상품링크)), "S")
            Else
                상품제조사상품링크 = ""
            End If
            If .상품제조사링크 <> "" Then
                상품제조사링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사링크)), "S")
            Else
                상품제조사링크 = ""
            End If
            If .상품매출계정코드 <> "" Then
                상품매출계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품매출계정코드)), "S")
            Else
                상품매출계정코드 = ""
            End If
            If .상품카드부가율 <> "" Then
                상품카드부가율 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품카드부가율)), "D"))
            Else
                상품카드부가율 = 0
            End If
            If .상품등록자 <> "" Then
                상품등록자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록자)), "S")
            Else
                상품등록자 = ""
            End If
            ' Slashes are turned into dashes before parsing. If the full text fails to parse, only
            ' its first 10 characters, the date part, are tried. A second failure propagates to
            ' the caller. An empty value keeps the field's previous content.
            If .상품등록일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")
                    Try
                        상품등록일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품등록일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            Else
                상품등록일자 = Nothing
            End If
            If .상품최종수정자 <> "" Then
                상품최종수정자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정자)), "S")
            Else
                상품최종수정자 = ""
            End If
            If .상품최종수정일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")
                    Try
                        상품최종수정일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품최종수정일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            Else
                상품최종수정일자 = Nothing
            End If
            ' An unmapped flag column reads as "N", so the product counts as active.
            If .상품단종여부 <> "" Then
                상품단종여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종여부)), "S")
            Else
                상품단종여부 = "N"
            End If
            If .상품단종자 <> "" Then
                상품단종자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종자)), "S")
            Else
                상품단종자 = ""
            End If
            ' There is no Else branch, so an unmapped column keeps the previous 상품단종일자.
            If .상품단종일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")

                    Try
                        상품단종일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품단종일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            End If

            ' An unmapped 폐기 column reads as "N".
            If .상품폐기여부 <> "" Then
                상품폐기여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품폐기여부)), "S")
            Else
                상품폐기여부 = "N"
            End If
            If .상품최대주문허용수량 <> "" Then
                상품최대주문허용수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최대주문허용수량)), "D"))
            Else
                상품최대주문허용수량 = 0
            End If
            '
            상품현재고.상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
            '
            If Not only상품마스터 Then
                상품현재고.상품현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품현재고")), "D"))
                상품현재고.상품AS현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품AS현재고")), "D"))
                상품현재고.상품데모현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품데모현재고")), "D"))
                상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품수탁현재고")), "D"))
                기초매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초매입가격")), "D"))
                상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초재고")), "D"))
                ' These aliases (상품AS현재고, 기초재고, AS기초재고 and the rest) must match the names produced
                ' by getSQL and getSQL_가져오기.
                AS상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("AS기초재고")), "D"))
                데모상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모입고기초재고")), "D"))
                수탁상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수탁입고기초재고")), "D"))
                데모상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모출고기초수량")), "D"))
                위탁상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("위탁출고기초수량")), "D"))
            Else
                상품현재고.initData()
                ' With only상품마스터, the stock object and opening-stock fields are reset, so no
                ' values are left over from an earlier read.
                Call init기초재고()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same mapping as get필드값, but it uses the 가져오기 field map and has no DB분리여부 check.
    ''' </summary>
    Private Sub get필드값_가져오기(ByVal odbcRd As OdbcDataReader, ByVal only상품마스터 As Boolean)

        Dim strDate As String

        Dim 상품마스터필드 As cls상품마스터_필드정보_가져오기

        상품마스터필드 = g_작업환경.m_cls상품마스터_필드정보_가져오기

        ' Columns are read under the names in the 가져오기 map, which must be the names under which
        ' getSQL_가져오기 returns them through 상품.*.
        With 상품마스터필드
            If .상품분류코드 <> "" Then
                상품분류코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품분류코드)), "S")
                상품분류명 = cls공통.checknull(odbcRd.Item("상품분류명"), "S")
            Else
                상품분류코드 = ""
                상품분류명 = ""
            End If
            If .상품코드 <> "" Then
                상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
            Else
                상품코드 = ""
            End If
            If .상품제조사 <> "" Then
                상품제조사 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사)), "S")
            Else
                상품제조사 = ""
            End If
            If .상품모델명 <> "" Then
                상품모델명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품모델명)), "S")
            Else
                상품모델명 = ""
            End If
            If .상품명 <> "" Then
                상품명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품명)), "S")
            Else
                상품명 = ""
            End If
            If .상품규격 <> "" Then
                상품규격 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품규격)), "S")
            Else
                상품규격 = ""
            End If
            If .상품단위 <> "" Then
                상품단위 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단위)), "S")
            Else
                상품단위 = ""
            End If
            If .상품설명 <> "" Then
                상품설명 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품설명)), "S")
            Else
                상품설명 = ""
            End If
            If .상품검색키워드 <> "" Then
                상품검색키워드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품검색키워드)), "S")
            Else
                상품검색키워드 = ""
            End If
            매입가격세액포함여부 = "Y"
            ' As in get필드값, only "N", in either case, marks the price as tax-free.
            If cls공통.checknull(odbcRd.Item("매입가격세액포함"), "S").ToUpper = "N" Then 매입가격세액포함여부 = "N"
            매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("매입가격")), "D"))
            If .상품도매출가격 <> "" Then
                상품도매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품도매출가격)), "D"))
            Else
                상품도매출가격 = 0
            End If
            If .상품소매출가격 <> "" Then
                상품소매출가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품소매출가격)), "D"))
            Else
                상품소매출가격 = 0
            End If
            If .상품참고링크 <> "" Then
                상품참고링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품참고링크)), "S")
            Else
                상품참고링크 = ""
            End If
            If .상품제조사상품링크 <> "" Then
                상품제조사상품링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사상품링크)), "S")
            Else
                상품제조사상품링크 = ""
            End If
            If .상품제조사링크 <> "" Then
                상품제조사링크 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품제조사링크)), "S")
            Else
                상품제조사링크 = ""
            End If
            If .상품매출계정코드 <> "" Then
                상품매출계정코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품매출계정코드)), "S")
            Else
                상품매출계정코드 = ""
            End If
            If .상품카드부가율 <> "" Then
                상품카드부가율 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품카드부가율)), "D"))
            Else
                상품카드부가율 = 0
            End If
            If .상품등록자 <> "" Then
                상품등록자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록자)), "S")
            Else
                상품등록자 = ""
            End If
            If .상품등록일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품등록일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")
                    Try
                        상품등록일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품등록일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            Else
                상품등록일자 = Nothing
            End If
            If .상품최종수정자 <> "" Then
                상품최종수정자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정자)), "S")
            Else
                상품최종수정자 = ""
            End If
            If .상품최종수정일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최종수정일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")
                    Try
                        상품최종수정일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품최종수정일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            Else
                상품최종수정일자 = Nothing
            End If
            If .상품단종여부 <> "" Then
                상품단종여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종여부)), "S")
            Else
                상품단종여부 = "N"
            End If
            If .상품단종자 <> "" Then
                상품단종자 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종자)), "S")
            Else
                상품단종자 = ""
            End If
            If .상품단종일자 <> "" Then
                strDate = Trim$(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품단종일자)), "S"))
                If strDate <> "" Then
                    strDate = strDate.Replace("/", "-")

                    Try
                        상품단종일자 = Date.Parse(strDate)
                    Catch ex As Exception
                        상품단종일자 = Date.Parse(Mid$(strDate, 1, 10))
                    End Try
                End If
            End If

            If .상품폐기여부 <> "" Then
                상품폐기여부 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품폐기여부)), "S")
            Else
                상품폐기여부 = "N"
            End If
            If .상품최대주문허용수량 <> "" Then
                상품최대주문허용수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품최대주문허용수량)), "D"))
            Else
                상품최대주문허용수량 = 0
            End If
            '
            상품현재고.상품코드 = cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal(.상품코드)), "S")
            '
            If Not only상품마스터 Then
                상품현재고.상품현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품현재고")), "D"))
                상품현재고.상품AS현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품AS현재고")), "D"))
                상품현재고.상품데모현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품데모현재고")), "D"))
                상품현재고.상품수탁현재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품수탁현재고")), "D"))
                기초매입가격 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초매입가격")), "D"))
                상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("기초재고")), "D"))
                AS상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("AS기초재고")), "D"))
                데모상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모입고기초재고")), "D"))
                수탁상품기초재고 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("수탁입고기초재고")), "D"))
                데모상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("데모출고기초수량")), "D"))
                위탁상품출고기초수량 = CDbl(cls공통.checknull(odbcRd.GetValue(odbcRd.GetOrdinal("위탁출고기초수량")), "D"))
            Else
                상품현재고.initData()
                ' As in get필드값, the stock object and the opening fields are reset when only the
                ' master was read.
                Call init기초재고()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Builds the single-product SELECT for the get레코드 methods, filtered by this instance's 상품코드
    ''' or, in name mode, by 상품명. Both branches build text only while DB분리여부_상품마스터 is set; otherwise
    ''' no statement is assigned.
    ''' </summary>
    Private Function getSQL(ByVal only상품마스터 As Boolean, Optional ByVal b상품명비교 As Boolean = False) As String

        Dim fld_품번 As String
        Dim fld_품명 As String
        Dim qt As String

        If g_작업환경.DB분리여부_상품마스터 Then
            fld_품번 = g_작업환경.m_cls상품마스터_필드정보.상품코드
            fld_품명 = g_작업환경.m_cls상품마스터_필드정보.상품명
        Else
            fld_품번 = "상품코드"
            fld_품명 = "상품명"
        End If
        qt = DbManager.DATE_QT
        If Not only상품마스터 Then
            If g_작업환경.DB분리여부_상품마스터 Then
                Dim fld As cls상품마스터_필드정보
                fld = g_작업환경.m_cls상품마스터_필드정보
                ' 상품.* returns the master columns under their configured names, which get필드값 looks
                ' up through the field map.
                getSQL = "select 상품.*, 재고.상품현재고,재고.상품AS현재고 , 재고.상품데모현재고, 재고.상품수탁현재고"
                getSQL = getSQL & ", 매가.매입가격, 매가.매입가격세액포함"
                ' get필드값 reads the aliases 기초재고, 기초매입가격, AS기초재고 and the rest by these exact names.
                getSQL = getSQL & ", 기1.수량 as 기초재고, 기1.단가 as 기초매입가격"
                getSQL = getSQL & ", 기2.수량 as AS기초재고"
                getSQL = getSQL & ", 기3.수량 AS 데모입고기초재고"
                getSQL = getSQL & ", 기4.수량 AS 수탁입고기초재고"
                getSQL = getSQL & ", 기5.수량 AS 데모출고기초수량"
                getSQL = getSQL & ", 기6.수량 AS 위탁출고기초수량"

                If fld.상품분류코드 <> "" Then getSQL = getSQL & ", 분류.상품분류명"


                getSQL = getSQL & " from " & TBLNAME_상품마스터 & " as 상품"


                ' 현재고
                getSQL = getSQL & " left join " & cls상품현재고.TBLNAME_상품현재고 & " as 재고"
                ' 재고구분 '4' and the 현재고 marker date select the current-stock row, as in the
                ' listings.
                getSQL = getSQL & " on 상품." & fld_품번 & "=재고.상품코드"
                getSQL = getSQL & "    and 재고.재고기준일자=" & qt & DbManager.cls기준일자종류.현재고 & qt
                getSQL = getSQL & "    AND 재고.재고구분='" & "4" & "'"

                ' 기초재고
                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기1 ON 상품." & fld_품번 & "=기1.상품코드"
                getSQL = getSQL & "           AND 기1.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기1.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기1.전표종류='" & cls전표종류.매입 & "'"

                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기2 ON 상품." & fld_품번 & "=기2.상품코드"
                getSQL = getSQL & "           AND 기2.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기2.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기2.전표종류='" & cls전표종류.AS입고 & "'"

                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기3 ON 상품." & fld_품번 & "=기3.상품코드"
                getSQL = getSQL & "           AND 기3.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기3.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기3.전표종류='" & cls전표종류.데모수탁 & "'"

                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기4 ON 상품." & fld_품번 & "=기4.상품코드"
                getSQL = getSQL & "           AND 기4.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기4.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기4.전표종류='" & cls전표종류.판매수탁 & "'"

                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기5 ON 상품." & fld_품번 & "=기5.상품코드"
                getSQL = getSQL & "           AND 기5.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기5.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기5.전표종류='" & cls전표종류.데모위탁 & "'"

                getSQL = getSQL & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기6 ON 상품." & fld_품번 & "=기6.상품코드"
                getSQL = getSQL & "           AND 기6.자료종류='" & "1" & "'"
                getSQL = getSQL & "           AND 기6.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
                getSQL = getSQL & "           AND 기6.전표종류='" & cls전표종류.판매위탁 & "'"

                ' 매입가격
                getSQL = getSQL & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 ON 상품." & fld_품번 & "=매가.상품코드"
                ' Only the purchase-price row not marked 폐기 is joined.
                getSQL = getSQL & "           and 매가.폐기여부='N'"

                If fld.상품분류코드 <> "" Then
                    getSQL = getSQL & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & fld.상품분류코드 & "=분류.상품분류코드"
                End If


                ' In name mode the first row with that exact name is read.
                If b상품명비교 Then
                    getSQL = getSQL & " where 상품." & fld_품명 & "='" & sqlText(상품명) & "'"
                Else
                    ' The code comes from this instance's 상품코드, so it must be set before the read.
                    getSQL = getSQL & " where 상품." & fld_품번 & "='" & sqlText(상품코드) & "'"
                End If
            End If
        Else

            If g_작업환경.DB분리여부_상품마스터 Then
                Dim fld As cls상품마스터_필드정보
                fld = g_작업환경.m_cls상품마스터_필드정보
                ' With only상품마스터, the stock and ledger joins are left out, and get필드값 resets those
                ' fields instead of reading them.
                getSQL = "select 상품.*"
                getSQL = getSQL & ", 매가.매입가격, 매가.매입가격세액포함"
                If fld.상품분류코드 <> "" Then getSQL = getSQL & ", 분류.상품분류명"

                getSQL = getSQL & " from " & TBLNAME_상품마스터 & " as 상품"

                getSQL = getSQL & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 on 상품." & fld_품번 & "=매가.상품코드 and 매가.폐기여부='N'"

                If fld.상품분류코드 <> "" Then
                    getSQL = getSQL & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & fld.상품분류코드 & "=분류.상품분류코드"
                End If

                If b상품명비교 Then
                    getSQL = getSQL & " where 상품." & fld_품명 & "='" & sqlText(상품명) & "'"
                Else
                    getSQL = getSQL & " where 상품." & fld_품번 & "='" & sqlText(상품코드) & "'"
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Has the same shape as getSQL but reads from cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 with the 가져오기
    ''' field map. It always filters by code and does not check the mapping setting.
    ''' </summary>
    Private Function getSQL_가져오기(ByVal only상품마스터 As Boolean) As String

        Dim fld_품번 As String
        ' Every join and the WHERE take the code column name from the 가져오기 map.
        fld_품번 = g_작업환경.m_cls상품마스터_필드정보_가져오기.상품코드
        Dim qt As String
        qt = DbManager.DATE_QT

        If Not only상품마스터 Then
            Dim fld As cls상품마스터_필드정보_가져오기
            fld = g_작업환경.m_cls상품마스터_필드정보_가져오기
            getSQL_가져오기 = "select "
            Dim str분류 As String
            str분류 = ""
            ' The classification code is cast to char under its own name and listed before 상품.*,
            ' so the reader gets it as text.
            If fld.상품분류코드 <> "" Then str분류 = " cast(상품." & fld.상품분류코드 & " as char) as " & fld.상품분류코드
            getSQL_가져오기 = getSQL_가져오기 & str분류
            If str분류 <> "" Then getSQL_가져오기 = getSQL_가져오기 & ","
            getSQL_가져오기 = getSQL_가져오기 & " 상품.*, 재고.상품현재고,재고.상품AS현재고"
            getSQL_가져오기 = getSQL_가져오기 & ", 재고.상품데모현재고, 재고.상품수탁현재고, 매가.매입가격, 매가.매입가격세액포함"
            getSQL_가져오기 = getSQL_가져오기 & ", 기1.수량 as 기초재고, 기1.단가 as 기초매입가격"
            getSQL_가져오기 = getSQL_가져오기 & ", 기2.수량 as AS기초재고"
            getSQL_가져오기 = getSQL_가져오기 & ", 기3.수량 AS 데모입고기초재고"
            getSQL_가져오기 = getSQL_가져오기 & ", 기4.수량 AS 수탁입고기초재고"
            getSQL_가져오기 = getSQL_가져오기 & ", 기5.수량 AS 데모출고기초수량"
            getSQL_가져오기 = getSQL_가져오기 & ", 기6.수량 AS 위탁출고기초수량"

            If fld.상품분류코드 <> "" Then getSQL_가져오기 = getSQL_가져오기 & ", 분류.상품분류명"


            getSQL_가져오기 = getSQL_가져오기 & " from " & cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 & " as 상품"


            ' 현재고
            getSQL_가져오기 = getSQL_가져오기 & " left join " & cls상품현재고.TBLNAME_상품현재고 & " as 재고"
            getSQL_가져오기 = getSQL_가져오기 & " on 상품." & fld_품번 & "=재고.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "    and 재고.재고기준일자=" & qt & DbManager.cls기준일자종류.현재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "    AND 재고.재고구분='" & "4" & "'"

            ' 기초재고
            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기1 ON 상품." & fld_품번 & "=기1.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기1.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기1.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기1.전표종류='" & cls전표종류.매입 & "'"

            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기2 ON 상품." & fld_품번 & "=기2.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기2.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기2.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기2.전표종류='" & cls전표종류.AS입고 & "'"

            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기3 ON 상품." & fld_품번 & "=기3.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기3.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기3.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기3.전표종류='" & cls전표종류.데모수탁 & "'"

            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기4 ON 상품." & fld_품번 & "=기4.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기4.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기4.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기4.전표종류='" & cls전표종류.판매수탁 & "'"

            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기5 ON 상품." & fld_품번 & "=기5.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기5.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기5.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기5.전표종류='" & cls전표종류.데모위탁 & "'"

            getSQL_가져오기 = getSQL_가져오기 & " LEFT JOIN " & cls매입매출장.TBLNAME_매입매출장 & " 기6 ON 상품." & fld_품번 & "=기6.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기6.자료종류='" & "1" & "'"
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기6.거래일자=" & qt & DbManager.cls기준일자종류.기초재고 & qt
            getSQL_가져오기 = getSQL_가져오기 & "           AND 기6.전표종류='" & cls전표종류.판매위탁 & "'"

            ' 매입가격
            getSQL_가져오기 = getSQL_가져오기 & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 ON 상품." & fld_품번 & "=매가.상품코드"
            getSQL_가져오기 = getSQL_가져오기 & "           and 매가.폐기여부='N'"

            If fld.상품분류코드 <> "" Then
                getSQL_가져오기 = getSQL_가져오기 & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & fld.상품분류코드 & "=분류.상품분류코드"
            End If

            ' The code is taken from this instance's 상품코드.
            getSQL_가져오기 = getSQL_가져오기 & " where 상품." & fld_품번 & "='" & sqlText(상품코드) & "'"

        Else

            Dim fld As cls상품마스터_필드정보_가져오기
            fld = g_작업환경.m_cls상품마스터_필드정보_가져오기
            getSQL_가져오기 = "select "
            Dim str분류 As String
            str분류 = ""
            If fld.상품분류코드 <> "" Then str분류 = " cast(상품." & fld.상품분류코드 & " as char) as " & fld.상품분류코드
            getSQL_가져오기 = getSQL_가져오기 & str분류
            If str분류 <> "" Then getSQL_가져오기 = getSQL_가져오기 & ","
            getSQL_가져오기 = getSQL_가져오기 & " 상품.*, 매가.매입가격, 매가.매입가격세액포함"

            If fld.상품분류코드 <> "" Then getSQL_가져오기 = getSQL_가져오기 & ", 분류.상품분류명"


            getSQL_가져오기 = getSQL_가져오기 & " from " & cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 & " as 상품"


            getSQL_가져오기 = getSQL_가져오기 & " left join " & cls상품매입가격.TBLNAME_상품매입가격 & " 매가 on 상품." & fld_품번 & "=매가.상품코드 and 매가.폐기여부='N'"


            If fld.상품분류코드 <> "" Then
                getSQL_가져오기 = getSQL_가져오기 & " left join " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & fld.상품분류코드 & "=분류.상품분류코드"
            End If


            getSQL_가져오기 = getSQL_가져오기 & " where 상품." & fld_품번 & "='" & sqlText(상품코드) & "'"

        End If


    End Function

    Public Function read레코드(Optional ByVal only상품마스터 As Boolean = False) As Boolean
        ' Same as get레코드, which rethrows errors.
        read레코드 = get레코드(only상품마스터)
    End Function

    ''' <summary>
    ''' When no row matches, the fields stay unchanged and the result is True. Errors are rethrown,
    ''' so False never reaches the caller.
    ''' </summary>
    Public Function get레코드(Optional ByVal only상품마스터 As Boolean = False) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        get레코드 = True
        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandText = getSQL(only상품마스터)

            odbcRd = odbcCmd.ExecuteReader
            '
            If odbcRd.HasRows Then
                odbcRd.Read()
                Call get필드값(odbcRd, only상품마스터)
            End If
            odbcRd.Close()
        Catch ex As Exception
            get레코드 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        '
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Runs the same read on the caller's connection and transaction, so rows written earlier in
    ''' that transaction are visible to it.
    ''' </summary>
    Public Function get레코드(ByRef odbcConnection As Odbc.OdbcConnection, ByRef odbcTrans As Odbc.OdbcTransaction, Optional ByVal only상품마스터 As Boolean = False) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        get레코드 = True
        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            ' These assignments come after setodbcCmd and replace whatever connection and
            ' transaction it set.
            odbcCmd.Connection = odbcConnection
            odbcCmd.Transaction = odbcTrans

            odbcCmd.CommandText = getSQL(only상품마스터)

            odbcRd = odbcCmd.ExecuteReader
            '
            If odbcRd.HasRows Then
                odbcRd.Read()
                Call get필드값(odbcRd, only상품마스터)
            End If
            odbcRd.Close()
        Catch ex As Exception
            get레코드 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        '
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Runs the same read as get레코드, but first checks g_canDoQuery and that a code column is
    ''' mapped. Both refusals end with True and no read.
    ''' </summary>
    Public Function get레코드BY품번(Optional ByVal only상품마스터 As Boolean = False) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        get레코드BY품번 = True
        Dim fld_품번 As String = ""

        Try
            ' When g_canDoQuery refuses, this returns True without reading anything.
            If Not g_canDoQuery("") Then
                GoTo exitproc
            End If
            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            ' The jump to exitproc still releases the command prepared above.
            If fld.상품코드 = "" Then GoTo exitproc
            odbcCmd.CommandText = getSQL(only상품마스터)
            fld = Nothing

            odbcRd = odbcCmd.ExecuteReader
            If odbcRd.HasRows Then
                odbcRd.Read()
                Call get필드값(odbcRd, only상품마스터)
            End If
            odbcRd.Close()

        Catch ex As Exception
            get레코드BY품번 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

exitproc:
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Reads by name instead of code. getSQL is called with b상품명비교 True, so 상품명 must be set, and
    ''' the first row with that exact name is loaded.
    ''' </summary>
    Public Function get레코드BY품명(Optional ByVal only상품마스터 As Boolean = False) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        get레코드BY품명 = True
        Dim fld_품번 As String = ""

        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            Dim fld As cls상품마스터_필드정보
            fld = g_작업환경.m_cls상품마스터_필드정보
            ' Without a configured name column, this returns True without reading.
            If fld.상품명 = "" Then GoTo exitproc
            odbcCmd.CommandText = getSQL(only상품마스터, True)
            fld = Nothing

            odbcRd = odbcCmd.ExecuteReader
            If odbcRd.HasRows Then
                odbcRd.Read()
                Call get필드값(odbcRd, only상품마스터)
            End If
            odbcRd.Close()

        Catch ex As Exception
            get레코드BY품명 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
exitproc:
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    Public Function read레코드_가져오기(Optional ByVal only상품마스터 As Boolean = False) As Boolean
        read레코드_가져오기 = get레코드_가져오기(only상품마스터)
    End Function

    ''' <summary>
    ''' Import-side read, which uses getSQL_가져오기 and get필드값_가져오기 in place of getSQL and get필드값.
    ''' </summary>
    Public Function get레코드_가져오기(Optional ByVal only상품마스터 As Boolean = False) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        get레코드_가져오기 = True
        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            odbcCmd.CommandText = getSQL_가져오기(only상품마스터)

            odbcRd = odbcCmd.ExecuteReader
            '
            If odbcRd.HasRows Then
                odbcRd.Read()
                Call get필드값_가져오기(odbcRd, only상품마스터)
            End If
            odbcRd.Close()
        Catch ex As Exception
            get레코드_가져오기 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try
        '
        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

    ''' <summary>
    ''' Empties product data for the whole database, not just for 상품코드. It clears the master table
    ''' when that is the default local one, then classification, current stock, the purchase and
    ''' sales ledger, purchase prices, dated purchase prices and monthly closings, and the
    ''' product-account entries of the account ledger.
    ''' </summary>
    Public Function delete상품관련정보(ByVal scrid As String) As Boolean

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String
        ' The result stays False until the last delete has run.
        delete상품관련정보 = False

        Dim bOK삭제여부 As Boolean

        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            ' Several whole tables are cleared, so the timeout is raised to 300 seconds.
            odbcCmd.CommandTimeout = 300

            ' bOK삭제여부 becomes True only when the table name still equals the default for the
            ' current database type.
            bOK삭제여부 = False
            ' The master table is cleared only when it lives in the current database under the
            ' default name for that database type, the English name for MySQL. Otherwise a message
            ' is shown, but the tables below are still cleared.
            If g_작업환경.DB명 = g_작업환경.m_cls상품마스터_필드정보.DB명 Then
                Select Case g_작업환경.DB종류
                    Case "MYSQL"
                        If TBLNAME_상품마스터_기본_ENG = TBLNAME_상품마스터 Then
                            bOK삭제여부 = True
                        End If
                    Case Else
                        If TBLNAME_상품마스터_기본 = TBLNAME_상품마스터 Then
                            bOK삭제여부 = True
                        End If
                End Select
                ' The master table is deleted first, and the other tables follow whether or not it
                ' was.
                If bOK삭제여부 Then
                    strSql = "DELETE FROM " & TBLNAME_상품마스터
                    odbcCmd.CommandText = strSql
                    Call odbcCmd.ExecuteNonQuery()
                Else
                    Call MsgBox("상품정보는 다른 DB에 매핑되어 있으므로 삭제되지 않습니다.", MsgBoxStyle.Information)
                End If
            End If

            ' These deletes have no WHERE, so they remove all rows of each table.
            strSql = "DELETE FROM " & cls상품분류.TBLNAME_상품분류
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls상품현재고.TBLNAME_상품현재고
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls상품매입가격.TBLNAME_상품매입가격
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls상품월마감.TBLNAME_상품월마감
            odbcCmd.CommandText = strSql
            Call odbcCmd.ExecuteNonQuery()

            strSql = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            ' From the account ledger, only entries of the product account are removed.
            strSql = strSql & " WHERE 계정코드='" & cls계정코드.상품 & "'"
            odbcCmd.CommandText = strSql
            ' The statements run one after another. A failure stops the rest and is rethrown,
            ' after the earlier deletes have already been executed.
            Call odbcCmd.ExecuteNonQuery()

            delete상품관련정보 = True

        Catch ex As Exception
            delete상품관련정보 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)

    End Function

    Public Function exist상품거래내역(ByVal scrid As String, ByVal str상품코드 As String, ByRef b거래내역존재 As Boolean) As Boolean

        ' The return value says whether the query ran. Whether transactions exist is passed back
        ' in b거래내역존재.
        exist상품거래내역 = False

        Dim da As Odbc.OdbcDataAdapter
        ' The query result is loaded through a DataAdapter into a DataTable, and only its row
        ' count is used.
        da = New Odbc.OdbcDataAdapter

        Dim odbcCmd As Odbc.OdbcCommand
        Dim rsDataset As DataTable
        rsDataset = New DataTable

        Dim odbcRd As Odbc.OdbcDataReader

        Dim strSql As String
        Dim strSql_TOP As String
        Dim strSql_LIMIT As String

        Try
            ' The flag is reset first, so after an exception it stays False.
            b거래내역존재 = False
            Call setodbcCmd(odbcCmd, odbcRd)

            strSql_TOP = ""
            strSql_LIMIT = ""
            Select Case g_작업환경.DB종류
                ' One row is enough to prove a transaction exists.
                Case "MYSQL" : strSql_LIMIT = " LIMIT 1 "
                Case Else : strSql_TOP = " TOP 1"
            End Select

            ' TOP goes after SELECT and LIMIT goes at the end, the same split as in the listings.
            strSql = "SELECT " & strSql_TOP & " * FROM " & cls매입매출장.TBLNAME_매입매출장
            ' The code comes from the str상품코드 argument, not from this instance.
            strSql = strSql & " WHERE 상품코드='" & sqlText(str상품코드) & "'"
            ' Only rows of 자료종류 '0' that are not marked 폐기 count as transactions.
            strSql = strSql & " AND 자료종류='0'"
            strSql = strSql & " AND 폐기여부='N'"
            strSql = strSql & strSql_LIMIT
            '
            odbcCmd.CommandText = strSql
            da.SelectCommand = odbcCmd
            rsDataset.Clear()
            ' Fill runs the command and loads at most one row.
            Call da.Fill(rsDataset)
            '
            If rsDataset.Rows.Count > 0 Then b거래내역존재 = True
            rsDataset.Clear()
            exist상품거래내역 = True

        Catch ex As Exception
            exist상품거래내역 = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
    End Function

End Class
