Imports System.Data.Odbc
Imports MySql.Data.MySqlClient

''' <summary>
''' The database schema: creates the database and every table with its default rows, and runs the
''' start-up patches (frmMain.initForms, cls작업환경.getDBConfig). Table names are the TBLNAME_ fields
''' set by cls작업환경.테이블명변경. On MYSQL the patches run on the MySql.Data connection that
''' openMySQL opens; without it they run on the ODBC connection.
''' </summary>
Public Class cls데이터테이블
    ''' <summary>
    ''' Screen id that disErrMsg gets from instance methods that take no scrid of their own, such as
    ''' add계정과목 and createTable상품마스터_필드정보_가져오기.
    ''' </summary>
    Private scrid As String
    ''' <summary>
    ''' Only openMySQL sets this and only closeMySQL clears it. While it is open, 실행 sends every
    ''' statement to it instead of ODBC, but 조회 and 필드목록 still read through ODBC.
    ''' </summary>
    Private m_conn As MySqlConnection

    ' 화면번호 / 화면제목 of the screens registered in 화면정보.
    Private Shared ReadOnly 기본화면() As String = {
        "0094-다나와 매출자료 가져오기", "1100-견적관리", "1110-견적서 등록", "1115-견적서 출력", "1120-견적서 유형",
        "1200-발주관리", "2010-매입전표 일괄처리", "2020-매출전표 일괄처리", "2030-카드매출 일괄입금",
        "2100-전표입력 및 조회", "2101-전표 속성", "2105-거래명세서 인쇄", "2110-입출금전표", "2113-어음거래",
        "2115-대체전표 입력", "2120-매입/매출 전표 입력", "2200-A/S 관리대장", "2510-결산보고서",
        "2810-디어몰 매출관리", "2910-G마켓 매출관리", "2920-다나와 매출관리", "2930-에누리 매출관리",
        "3005-일마감 일괄처리", "4100-상품 재고장", "5100-거래처정보 관리", "5300-거래처 외상잔액",
        "5310-거래처원장", "6100-상품정보 관리", "6500-직원정보 관리", "7010-환경설정", "8004-차기이월 작업"}

    ' 변수=값 of the shared settings (the defaults of the 공용환경 sheet).
    Private Shared ReadOnly 기본환경설정() As String = {
        "필드_날짜구분문자='", "부가세계산여부_매입=True", "부가세계산여부=True", "부가세율=10",
        "부가세포함매입단가=True", "부가세포함단가=True", "매입단가처리방법=매출가격/요율=2", "매입단가요율=1.06",
        "일반거래처코드=$$일반$$", "일반거래처명=$$일반$$", "재고조정거래처코드=$$재고조정$$",
        "재고조정거래처명=$$재고조정$$", "한글IME=True", "단일계좌사용=True", "단일카드사용=True", "사내게시판_사용여부=False"}

    ' 은행코드=은행명 of the default banks.
    Private Shared ReadOnly 기본은행() As String = {
        "02=산업은행", "03=기업은행", "04=국민은행", "05=외환은행", "07=수협", "11=농협", "20=우리은행",
        "23=SC제일은행", "27=씨티은행", "31=대구은행", "32=부산은행", "34=광주은행", "35=제주은행",
        "37=전북은행", "39=경남은행", "45=새마을금고", "48=신협", "71=우체국", "81=하나은행", "88=신한은행"}

    ' 계정대분류=식별자=상위식별자 of the account classes that the reports (결산보고서) and the carry-over
    ' (차기이월) read: 자산, 부채 and 자본 and the income classes under 손익.
    Private Shared ReadOnly 기본계정대분류() As String = {
        "11=당좌자산=자산", "12=재고자산=자산", "13=고정자산=자산", "14=이연자산=자산",
        "21=유동부채=부채", "22=고정부채=부채", "23=이연부채=부채",
        "31=자본금=자본", "32=자본잉여금=자본", "33=이익잉여금=자본", "34=자본조정=자본",
        "41=매출액=손익", "42=매출원가=손익", "43=판관비=손익", "44=영업외수익=손익", "45=영업외비용=손익"}

    ' 계정코드=계정대분류=그룹식별자 of the default accounts (cls계정과목.strDefault계정코드 and 잡실), then,
    ' with =계정명=차대변구분, the accounts that the postings (cls계정코드, 예금종류) use and the default
    ' chart lacks. The reports read the groups they name, and an empty group (not NULL) keeps the other
    ' accounts in their 기타 sums, which test 그룹식별자<>'...'.
    Private Shared ReadOnly 기본계정분류() As String = {
        "현금=11=현금및등가물", "받어=11=", "지어=21=매입채무", "차입=21=단기차입금", "대여=11=단기대여금", "비품=13=",
        "부가=11=", "매입=12=", "외입=21=매입채무", "매출=41=", "매할=41=", "매에=41=", "외출=11=",
        "보예=11=현금및등가물", "부예=21=예수금", "지수=43=", "미비=21=", "미수=11=", "운반=43=", "잡익=44=", "잡실=45=",
        "부대=11==부가세대급금=차", "매원=42==상품매출원가=차", "재평익=12==재고자산평가이익=대",
        "재평실=12==재고자산평가손실=차", "송금수수료=43==송금수수료=차", "당예=11=현금및등가물=당좌예금=차",
        "단금=11==단기금융상품=차", "단차=21=단기차입금=단기차입금=대", "장차=22==장기차입금=대"}

    ''' <summary>
    ''' Opens no connection, so until openMySQL runs, 실행 goes through the ODBC command from
    ''' setodbcCmd.
    ''' </summary>
    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>Called before a class creates its table: the SQL pieces must follow DB종류.</summary>
    Public Shared Sub initFirst()
        ' Sets the charset clause at most once per run, and only for MYSQL. 테이블생성 appends
        ' g_strCHARSET to every CREATE TABLE, so this must run before the first one. On other DB
        ' kinds the clause stays as it was.
        If g_작업환경.DB종류 = "MYSQL" And g_strCHARSET = "" Then
            g_strCHARSET = " DEFAULT CHARSET=" & clsCharSet.euckr & " COLLATE " & clsCollate.euckr
        End If
    End Sub

#Region " CONNECTION "

    Public Function openMySQL(ByVal scrid As String) As Boolean
        ' Uses the same server, port, database, user and password globals as the rest of the
        ' program, with the same 1800-second timeout that 실행 gives ODBC commands.
        m_conn = New MySqlConnection("Server=" & g_strDBServer & ";Port=" & g_strDBPort & ";Database=" & g_작업환경.DB명 &
                                     ";Uid=" & g_strID & ";Pwd=" & g_strPWD & ";CharSet=utf8mb4;Default Command Timeout=1800")
        ' A failed Open throws rather than returning False, so callers rely on their own Catch and
        ' the True result carries no information.
        m_conn.Open()
        Return True
    End Function

    Public Sub closeMySQL()
        ' Does nothing when no connection was opened, so a Finally can call it whether or not
        ' openMySQL ran.
        If m_conn IsNot Nothing Then m_conn.Close()
        m_conn = Nothing
    End Sub

    ' Runs one statement, with "?" values, on the MySQL connection when open, else on ODBC.
    Private Function 실행(ByVal strSQL As String, ByVal ParamArray values() As Object) As Integer
        ' Both tests are needed: m_conn may be Nothing, or it may be a connection that is no
        ' longer open, and either case falls through to ODBC.
        If m_conn IsNot Nothing AndAlso m_conn.State = ConnectionState.Open Then
            Dim mcmd As New MySqlCommand(strSQL, m_conn)
            Dim n As Integer = 0
            ' MySql.Data binds named parameters, so each ? is replaced in turn by @p0, @p1 and so
            ' on. For example "UPDATE t SET a=? WHERE b=?" becomes "UPDATE t SET a=@p0 WHERE
            ' b=@p1", with values(0) and values(1) bound to those names.
            Do While strSQL.Contains("?")
                strSQL = strSQL.Substring(0, strSQL.IndexOf("?")) & "@p" & n & strSQL.Substring(strSQL.IndexOf("?") + 1)
                ' Each ? needs a value at the same position in values; a statement with more ?
                ' marks than values throws IndexOutOfRangeException here.
                mcmd.Parameters.AddWithValue("@p" & n, values(n))
                n += 1
            Loop
            ' The command was created with the original text, so the rewritten text must be set
            ' before it runs.
            mcmd.CommandText = strSQL
            Return mcmd.ExecuteNonQuery()
        End If
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)
            ' Only this ODBC write path sets the long timeout; 조회 and 필드목록 keep the command's
            ' default timeout.
            cmd.CommandTimeout = 1800
            cmd.CommandText = strSQL
            ' ODBC binds ? markers by position, so values are added in the order the markers
            ' appear, and the "?" name given to each carries no meaning.
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            Return cmd.ExecuteNonQuery()
        Finally
            ' Runs on success and on error, so the command taken by setodbcCmd is always handed
            ' back through resetodbcCmd.
            resetodbcCmd(cmd, dr)
        End Try
    End Function

    ' First column of the first row, or Nothing.
    Private Function 조회(ByVal strSQL As String, ByVal ParamArray values() As Object) As Object
        ' Always reads through ODBC, even while m_conn is open.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = strSQL
            For Each v As Object In values
                cmd.Parameters.AddWithValue("?", v)
            Next
            ' ExecuteScalar gives Nothing when the query returns no row at all.
            Dim o As Object = cmd.ExecuteScalar()
            ' Mapping DBNull to Nothing lets callers test one value for both "no row" and SQL
            ' NULL, as 최초거래월 does for MIN over an empty table.
            If IsDBNull(o) Then o = Nothing
            Return o
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

    ' Column names of a table.
    Private Function 필드목록(ByVal tbl As String) As ArrayList
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim list As New ArrayList
        Try
            setodbcCmd(cmd, dr)
            ' WHERE 1=0 returns no rows, but the reader still carries the column schema, so the
            ' names come back even for an empty table; a missing table throws instead.
            cmd.CommandText = "SELECT * FROM " & tbl & " WHERE 1=0"
            dr = cmd.ExecuteReader()
            For i As Integer = 0 To dr.FieldCount - 1
                list.Add(dr.GetName(i))
            Next
            dr.Close()
        Finally
            resetodbcCmd(cmd, dr)
        End Try
        Return list
    End Function

    ' Adds each "이름 형식" column that the table lacks.
    Private Sub 필드추가(ByVal tbl As String, ByVal ParamArray 필드() As String)
        ' ADD COLUMN IF NOT EXISTS leaves a column that is already there, so the same patch can
        ' run at every start-up. The first column that fails stops the loop, and the columns after
        ' it are not added.
        For Each f As String In 필드
            실행("ALTER TABLE " & tbl & " ADD COLUMN IF NOT EXISTS " & f)
        Next
    End Sub

    ' Changes each column to the given type.
    Private Sub 필드형식변경(ByVal tbl As String, ByVal 형식 As String, ByVal ParamArray 필드() As String)
        ' MODIFY runs whether or not the column already has the type, converting stored values
        ' each time. A missing column throws, and the columns after it are left unchanged.
        For Each f As String In 필드
            실행("ALTER TABLE " & tbl & " MODIFY " & f & " " & 형식)
        Next
    End Sub

    Private Shared Function 실수형식() As String
        ' Drops a trailing comma, if g_strFloat has one, so the type text can follow a column name
        ' at the end of a list or in MODIFY.
        Return g_strFloat.Trim().TrimEnd(","c)
    End Function

    Private Shared Function 수량형식() As String
        ' Same trimming for the quantity type kept in g_strFloatQty.
        Return g_strFloatQty.Trim().TrimEnd(","c)
    End Function

    ' CREATE TABLE with an AUTO_INCREMENT ID; a table that exists already is left as it is.
    Private Function 테이블생성(ByVal tbl As String, ByVal 필드 As String) As Boolean
        ' Every table made here gets an AUTO_INCREMENT ID kept unique, so 필드 must not declare its
        ' own ID; any primary key wanted is given inside 필드.
        Try
            실행("CREATE TABLE " & tbl & " (ID INTEGER NOT NULL AUTO_INCREMENT," & 필드 & ", UNIQUE (ID)) " & g_strCHARSET)
        Catch ex As Exception
            ' Any failure, typically that the table exists already, is judged by whether the table
            ' can be read afterwards. An existing table gives True and is not altered; a missing
            ' one gives False.
            Return existTable(tbl)
        End Try
        Return True
    End Function

    Private Function existTable(ByVal tbl As String) As Boolean
        Try
            조회("SELECT COUNT(*) FROM " & tbl & " WHERE 1=0")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region " DATABASE "

    Public Shared Function createDatabase(ByVal scrid As String, ByVal DB명 As String) As Boolean
        Try
            ' A fresh instance has no MySQL connection, so the statement runs through the ODBC
            ' command.
            Dim dt As New cls데이터테이블(scrid)
            ' The database name goes into the SQL text as given, with the same euckr charset and
            ' collation that initFirst gives tables.
            dt.실행("CREATE DATABASE " & DB명 & " DEFAULT CHARACTER SET " & clsCharSet.euckr & " COLLATE " & clsCollate.euckr)
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "DB를 생성할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    Public Shared Function existDatabase(ByVal scrid As String, ByVal DB명 As String) As Boolean
        Try
            Dim dt As New cls데이터테이블(scrid)
            ' Any error, including a failing query, returns False, so it cannot be told apart from
            ' a missing database.
            Return dt.조회("SELECT SCHEMA_NAME FROM information_schema.SCHEMATA WHERE SCHEMA_NAME=?", DB명) IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Changes the password of the connected user, keeps it for the next connection and writes it
    ''' to 백업저장폴더\만상_보안이벤트.txt, as the caller tells the user.
    ''' </summary>
    Public Shared Function changePassword(ByVal scrid As String, ByVal pwd As String) As Boolean
        Try
            Dim dt As New cls데이터테이블(scrid)
            ' Backslashes and single quotes in the password are doubled before it is placed inside
            ' the quoted literal.
            dt.실행("SET PASSWORD = PASSWORD('" & pwd.Replace("\", "\\").Replace("'", "''") & "')")
            ' The steps run in order. The new password is kept only after the server accepted it,
            ' and if a later step throws, the earlier ones stay done while the function returns
            ' False.
            g_strPWD = pwd
            cls환경설정.setConfigString만상폴더WithEncode("DB_PWD2", pwd)
            IO.Directory.CreateDirectory(cls작업환경.백업저장폴더)
            IO.File.AppendAllText(cls작업환경.백업저장폴더 & "\만상_보안이벤트.txt",
                                  Now.ToString("yyyy-MM-dd HH:mm:ss") & " DB서버 암호 변경: " & g_strID & " / " & pwd & vbCrLf)
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "암호를 변경할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

#End Region

#Region " CREATE "

    ''' <summary>
    ''' Creates every table with its default rows. Tables that exist already are kept, so it can run
    ''' again on the same database.
    ''' </summary>
    Public Function create전체(ByVal scrid As String) As Boolean
        ' F and Q start with a space so they can be appended straight after a column name, as in
        ' "수량" & Q.
        Dim F As String = " " & 실수형식()
        Dim Q As String = " " & 수량형식()
        Try
            ' Must come first, because the charset clause it sets is appended to each CREATE TABLE
            ' below.
            initFirst()
            ' Tables that their classes create.
            cls환경설정_테이블생성()
            cls화면정보.create화면정보(scrid)
            cls예금종류.create예금종류(scrid)
            cls업데이트이력.create업데이트이력(scrid)
            cls전표.create전표(scrid)
            cls전표.create전표번호(scrid)
            cls전표종류.create전표종류(scrid)
            cls계정과목.create계정과목(scrid)
            cls계정원장.create계정원장(scrid)
            cls계정일계.create계정일계(scrid)
            cls거래처구분.create거래처구분(scrid)
            cls거래처마스터.create거래처마스터(scrid)
            cls거래처마스터.create거래처마스터_필드정보(scrid)
            cls거래처원장.create거래처원장(scrid)
            cls거래처원장.create거래처외상잔액_계산용(scrid)
            cls거래처여신한도.create거래처여신한도(scrid)
            cls상품분류.create상품분류(scrid)
            cls상품마스터.create상품마스터(scrid)
            cls상품현재고.create상품현재고(scrid)
            cls상품매입가격.create상품매입가격(scrid)
            cls상품일자별매입가격.create상품일자별매입가격(scrid)
            cls매입매출장.create매입매출장(scrid)
            cls직원마스터.create직원마스터(scrid)
            cls계산서발행대장.create계산서발행대장(scrid)
            cls계산서발행대장.createIndex거래일자(scrid)
            cls계산서품목리스트.create계산서품목리스트(scrid)
            cls고정자산관리대장.create고정자산관리대장(scrid)
            cls조립품정보.createTable(scrid)
            cls조립품구성.createTable(scrid)
            cls상품매출가격.createTable(scrid)
            cls사내게시판.create사내게시판(scrid)
            clsAS관리대장.createAS관리대장(scrid)
            cls상품분류_필드정보_가져오기.createTable(scrid)
            cls디어몰상점.createDB테이블(scrid)
            cls디어몰매출주문서.createDB테이블(scrid)
            cls디어몰매출주문상품.createDB테이블(scrid)
            cls디어몰상품정보.createDB테이블(scrid)
            cls디어몰상품분류.createDB테이블(scrid)
            cls디어몰거래처정보.createDB테이블(scrid)
            cls디어몰은행계좌.createDB테이블(scrid)
            cls디어몰신용카드.createDB테이블(scrid)

            ' Columns that the code writes but the class's CREATE lacks.
            필드추가(cls거래처여신한도.TBLNAME_거래처여신한도, "발주SMS발송여부 CHAR(1) NULL DEFAULT 'N'")
            필드추가(cls고정자산관리대장.TBLNAME_고정자산관리대장, "계정분류 VARCHAR(32) NULL", "관리번호 VARCHAR(32) NULL",
                    "명칭 VARCHAR(128) NULL", "수량" & Q, "잔존가액" & F, "내용연한 INT NULL DEFAULT 0", "감가상각률" & F,
                    "처분여부 CHAR(1) NULL DEFAULT 'N'", "처분일자 DATETIME NULL", "처분전표번호 INT NULL DEFAULT 0", "처분금액" & F)

            ' Tables that no class creates.
            테이블생성(cls계정대분류.TBLNAME_계정대분류, "계정대분류 VARCHAR(2) NOT NULL, 계정대분류명 VARCHAR(50) NULL, 분류레벨 INT NULL DEFAULT 0, 상위식별자 VARCHAR(5) NULL, 식별자 VARCHAR(5) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (계정대분류)")
            테이블생성(cls계정그룹식별자.TBLNAME_계정그룹식별자, "그룹식별자코드 VARCHAR(5) NOT NULL, 그룹식별자 VARCHAR(50) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (그룹식별자코드)")
            테이블생성(cls은행.TBLNAME_은행, "은행코드 VARCHAR(2) NOT NULL, 은행명 VARCHAR(50) NULL, 비고 VARCHAR(128) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (은행코드)")
            테이블생성(cls은행계좌.TBLNAME_은행계좌, "은행코드 VARCHAR(2) NULL, 개설번호 VARCHAR(2) NULL, 계좌번호 VARCHAR(32) NOT NULL, 계좌명 VARCHAR(50) NULL, 예금종류 CHAR(1) NULL DEFAULT '1', 계정코드 VARCHAR(24) NULL DEFAULT '보예', 예금주 VARCHAR(32) NULL, 비고 VARCHAR(128) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (계좌번호)")
            ' The main table and its 임시 copy are created from an identical column list; the card
            ' and 어음 pairs below follow the same pattern.
            For Each tbl As String In New String() {cls은행계좌내역.TBLNAME_계좌내역, cls은행계좌내역.TBLNAME_계좌내역임시}
                테이블생성(tbl, "사업장코드 VARCHAR(10) NULL, 거래일자 DATETIME NOT NULL, 자료종류 CHAR(1) NULL DEFAULT '0', 전표번호 INT NULL DEFAULT 0, 전표종류 VARCHAR(2) NULL, 거래처코드 VARCHAR(32) NULL, 은행코드 VARCHAR(2) NULL, 개설번호 VARCHAR(2) NULL, 계좌번호 VARCHAR(32) NULL, 적요 VARCHAR(1024) NULL, 입금액" & F & ", 출금액" & F & ", 잔액" & F & ", 비고 VARCHAR(255) NULL, 고객담당자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', INDEX (거래일자, 전표번호)")
            Next
            테이블생성(cls카드구분.TBLNAME_신용카드구분, "카드구분 CHAR(1) NOT NULL, 카드구분명 VARCHAR(50) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (카드구분)")
            테이블생성(cls신용카드.TBLNAME_신용카드, "카드구분 CHAR(1) NOT NULL DEFAULT '2', 카드번호 VARCHAR(24) NOT NULL, 카드명 VARCHAR(50) NULL, 거래은행코드 VARCHAR(2) NULL, 계좌번호 VARCHAR(32) NULL, 카드수수료율" & F & ", 정액수수료" & F & ", 비고 VARCHAR(128) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (카드구분, 카드번호)")
            For Each tbl As String In New String() {cls카드내역.TBLNAME_카드내역, cls카드내역.TBLNAME_카드내역임시}
                테이블생성(tbl, "사업장코드 VARCHAR(10) NULL, 거래일자 DATETIME NOT NULL, 자료종류 CHAR(1) NULL DEFAULT '0', 전표번호 INT NULL DEFAULT 0, 전표종류 VARCHAR(2) NULL, 거래처코드 VARCHAR(32) NULL, 카드구분 CHAR(1) NULL, 카드번호 VARCHAR(24) NULL, 카드거래종류 CHAR(1) NULL, 거래금액" & F & ", 카드수수료율" & F & ", 카드수수료" & F & ", 입출금액" & F & ", 입출금여부 CHAR(1) NULL DEFAULT 'N', 관련일자 DATETIME NULL, 관련전표번호 INT NULL DEFAULT 0, 적요 VARCHAR(1024) NULL, 비고 VARCHAR(255) NULL, 고객담당자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', INDEX (거래일자, 전표번호)")
            Next
            For Each tbl As String In New String() {TBLNAME_어음대장, TBLNAME_어음대장임시}
                테이블생성(tbl, "사업장코드 VARCHAR(10) NULL, 거래일자 DATETIME NOT NULL, 자료종류 CHAR(1) NULL DEFAULT '0', 전표번호 INT NULL DEFAULT 0, 전표종류 VARCHAR(2) NULL, 거래처코드 VARCHAR(32) NULL, 어음구분 CHAR(1) NULL, 어음번호 VARCHAR(32) NULL, 어음금액" & F & ", 발행일자 DATETIME NULL, 만기일자 DATETIME NULL, 발행인 VARCHAR(50) NULL, 지급은행 VARCHAR(50) NULL, 처리상태 CHAR(1) NULL, 처리일자 DATETIME NULL, 적요 VARCHAR(1024) NULL, 비고 VARCHAR(255) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', INDEX (거래일자, 전표번호)")
            Next
            테이블생성(cls상품분류단계.TBLNAME_상품분류단계, "상품분류단계 INT NOT NULL, 상품분류단계명 VARCHAR(50) NULL, 상품분류코드길이 INT NULL DEFAULT 0, PRIMARY KEY (상품분류단계)")
            테이블생성(cls상품실사재고.TBLNAME_상품실사재고, "사업장코드 VARCHAR(10) NULL, 조사일자 DATETIME NOT NULL, 상품코드 VARCHAR(128) NOT NULL, 실사재고" & Q & ", 조정수량" & Q & ", 조정여부 CHAR(1) NULL DEFAULT 'N', 비고 VARCHAR(255) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (조사일자, 상품코드)")
            테이블생성(cls상품월마감.TBLNAME_상품월마감, "사업장코드 VARCHAR(10) NULL, 거래일자 DATETIME NOT NULL, 상품코드 VARCHAR(128) NOT NULL, 수량" & Q & ", 매입금액" & F & ", 매출금액" & F & ", 현재고" & Q & ", 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (거래일자, 상품코드)")
            테이블생성(cls사용권한.TBLNAME_사용권한, "사용자아이디 VARCHAR(32) NOT NULL, 화면번호 VARCHAR(6) NOT NULL, 모든권한 CHAR(1) NULL DEFAULT 'N', 거부권한 CHAR(1) NULL DEFAULT 'N', 조회권한 CHAR(1) NULL DEFAULT 'Y', 추가권한 CHAR(1) NULL DEFAULT 'Y', 수정권한 CHAR(1) NULL DEFAULT 'Y', 폐기권한 CHAR(1) NULL DEFAULT 'Y', 출력권한 CHAR(1) NULL DEFAULT 'Y', 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (사용자아이디, 화면번호)")
            테이블생성(cls작업이벤트.TBLNAME_작업이벤트, "등록일시 DATETIME NULL, 화면ID VARCHAR(64) NULL, 사용자아이디 VARCHAR(32) NULL, 내용 VARCHAR(4000) NULL, 제목 VARCHAR(255) NULL, 이벤트종류 CHAR(1) NULL, 오류번호 INT NULL DEFAULT 0, 컴퓨터명 VARCHAR(64) NULL, IP주소 VARCHAR(64) NULL, INDEX (등록일시)")
            테이블생성(cls작업상태.TBLNAME_작업상태, "컴퓨터명 VARCHAR(64) NOT NULL, IP주소 VARCHAR(64) NULL, 사용자아이디 VARCHAR(32) NULL, 화면ID VARCHAR(64) NULL, 작업내용 VARCHAR(1024) NULL, 작업일시 DATETIME NULL, 접속일시 DATETIME NULL, INDEX (작업일시)")
            테이블생성(cls일련번호발행대장.TBLNAME_일련번호발행대장_default, "일련번호종류 VARCHAR(32) NOT NULL, 기준일자 DATETIME NOT NULL, 일련번호 INT NULL DEFAULT 0, 등록일시 DATETIME NULL, 등록자 VARCHAR(32) NULL, PRIMARY KEY (일련번호종류, 기준일자)")
            테이블생성(TBLNAME_견적서, "견적일자 DATETIME NOT NULL, 견적번호 INT NOT NULL DEFAULT 0, 거래처코드 VARCHAR(32) NULL, 고객담당자 VARCHAR(32) NULL, 출력여부 VARCHAR(1) NULL DEFAULT 'N', 매출여부 VARCHAR(1) NULL DEFAULT 'N', 유형번호 INT NULL DEFAULT 0, 제목 VARCHAR(255) NULL, 공급가액" & F & ", 세액" & F & ", 합계금액" & F & ", 비고 VARCHAR(1024) NULL, 세액표시 VARCHAR(1) NULL DEFAULT 'N', 등록일시 DATETIME NULL, 등록자 VARCHAR(32) NULL, 최종수정일자 DATETIME NULL, 최종수정자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', 폐기일자 DATETIME NULL, 폐기자 VARCHAR(32) NULL, 사업장코드 VARCHAR(10) NULL, PRIMARY KEY (견적일자, 견적번호)")
            테이블생성(cls견적서품목.TBLNAME_견적서품목, "견적일자 DATETIME NOT NULL, 견적번호 INT NOT NULL DEFAULT 0, 품목순서 INT NULL DEFAULT 0, 상품분류코드 VARCHAR(32) NULL, 상품코드 VARCHAR(128) NULL, 상품제조사 VARCHAR(32) NULL, 상품모델명 VARCHAR(32) NULL, 상품명 VARCHAR(255) NULL, 상품규격 VARCHAR(255) NULL, 상품단위 VARCHAR(32) NULL, 수량" & Q & ", 단가" & F & ", 공급가액" & F & ", 세액" & F & ", 합계금액" & F & ", INDEX (견적일자, 견적번호)")
            테이블생성(cls견적서유형.TBLNAME_견적서유형, "유형번호 INT NOT NULL DEFAULT 0, 유형명칭 VARCHAR(128) NULL, 사용여부 VARCHAR(1) NULL DEFAULT 'Y', 등록일자 DATETIME NULL, 등록자 VARCHAR(32) NULL, 최종수정일자 DATETIME NULL, 최종수정자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', 폐기일자 DATETIME NULL, 폐기자 VARCHAR(32) NULL, 사업장코드 VARCHAR(10) NULL, PRIMARY KEY (유형번호)")
            테이블생성(cls견적서유형항목.TBLNAME_견적서유형항목, "유형번호 INT NOT NULL DEFAULT 0, 순서 INT NULL DEFAULT 0, 상품분류코드 VARCHAR(32) NULL, 사용여부 VARCHAR(1) NULL DEFAULT 'Y', 등록일자 DATETIME NULL, 등록자 VARCHAR(32) NULL, 최종수정일자 DATETIME NULL, 최종수정자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', 폐기일자 DATETIME NULL, 폐기자 VARCHAR(32) NULL, 사업장코드 VARCHAR(10) NULL, INDEX (유형번호)")
            테이블생성(TBLNAME_보조부원장출력, "계정코드 VARCHAR(24) NOT NULL, 출력순서 INT NULL DEFAULT 0, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', PRIMARY KEY (계정코드)")
            테이블생성(TBLNAME_주문서_개별, "주문일자 DATETIME NOT NULL, 주문서번호 INT NOT NULL DEFAULT 0, 거래처코드 VARCHAR(32) NULL, 상품코드 VARCHAR(128) NULL, 수량" & Q & ", 단가" & F & ", 금액" & F & ", 비고 VARCHAR(255) NULL, 등록일시 DATETIME NULL, 등록자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', INDEX (주문일자, 주문서번호)")
            테이블생성(TBLNAME_주문서_집계, "주문일자 DATETIME NOT NULL, 주문서번호 INT NOT NULL DEFAULT 0, 거래처코드 VARCHAR(32) NULL, 상품코드 VARCHAR(128) NULL, 수량" & Q & ", 단가" & F & ", 금액" & F & ", 비고 VARCHAR(255) NULL, 등록일시 DATETIME NULL, 등록자 VARCHAR(32) NULL, 폐기여부 VARCHAR(1) NULL DEFAULT 'N', INDEX (주문일자, 주문서번호)")
            테이블생성(TBLNAME_주문서_관계, "주문서2_ID INT NOT NULL, 주문서_ID INT NOT NULL, 주문서번호 INT NULL DEFAULT 0, INDEX (주문서2_ID)")
            테이블생성(cls다나와상품정보.TBLNAME_다나와상품정보, "상품코드 VARCHAR(128) NOT NULL, 소매가격" & F & ", PRIMARY KEY (상품코드)")
            테이블생성(cls다나와매출주문서.TBLNAME_다나와매출주문서, "주문번호 VARCHAR(64) NOT NULL, 주문일자 DATETIME NULL, 거래처코드 VARCHAR(32) NULL, 합계금액" & F & ", PRIMARY KEY (주문번호)")
            테이블생성(cls다나와매출주문상품.TBLNAME_다나와매출주문상품, "주문번호 VARCHAR(64) NOT NULL, 상품코드 VARCHAR(128) NULL, 수량" & Q & ", 단가" & F & ", INDEX (주문번호)")
            ' Runs after 상품마스터 exists, because it copies that table's column names. createSaleBuy
            ' then adds the shop plug-in tables.
            create상품마스터_필드정보(cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보)
            createSaleBuy()

            ' Default rows.
            필드정보기본값복사(cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보, cls거래처마스터.TBLNAME_거래처마스터)
            필드정보기본값복사(cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보, cls상품마스터.TBLNAME_상품마스터)
            ' Creates and seeds the 가져오기 copy of the product field-info table; a False here ends
            ' the whole run, as it does for the 상품분류 seeding next.
            If Not createTable상품마스터_필드정보_가져오기() Then Return False
            If Not 기본상품분류_필드정보_가져오기복사(scrid) Then Return False
            ' COUNT(*) comes back as an Object and is compared late-bound with 0. Defaults are
            ' written only into an empty table, so rows the user changed survive a rerun.
            If 조회("SELECT COUNT(*) FROM " & cls전표종류.TBLNAME_전표종류) = 0 Then cls전표.writeDefault전표종류()
            Dim 계정과목 As New cls계정과목(scrid)
            If 조회("SELECT COUNT(*) FROM " & cls계정과목.TBLNAME_계정과목) = 0 Then 계정과목.writeDefault계정과목()
            ' Must come before 기본계정분류복사: that list puts 잡실 in class 45, and its UPDATE only
            ' touches accounts already in the chart. The False result of this call is not checked.
            add계정과목("잡실")
            If Not 기본계정분류복사(scrid) Then Return False
            cls예금종류.load예금종류(scrid, New ComboBox)
            ' Kind '1' is 구매카드 and '2' is 판매카드; '2' is also the 카드구분 default of the 신용카드 table.
            If 조회("SELECT COUNT(*) FROM " & cls카드구분.TBLNAME_신용카드구분) = 0 Then
                실행("INSERT INTO " & cls카드구분.TBLNAME_신용카드구분 & " (카드구분, 카드구분명) VALUES ('1','구매카드'),('2','판매카드')")
            End If
            ' False keeps the rows already in 은행 and only adds the missing codes.
            If Not 기본은행정보복사(scrid, False) Then Return False
            If Not 기본환경설정추가및기본값갱신(scrid) Then Return False
            ' The run's result is this last step's result, since every earlier False has already
            ' returned.
            Return 기본화면정보갱신(scrid)
        Catch ex As Exception
            ' Tables and rows made before the failure stay. A rerun skips them because every step
            ' checks what exists first.
            disErrMsg(scrid, "테이블을 생성할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 변수 is the key, so each setting name appears once; the 'False'/'True' defaults match what
    ''' 기본환경설정추가및기본값갱신 inserts.
    ''' </summary>
    Private Sub cls환경설정_테이블생성()
        테이블생성(cls환경설정.TBLNAME_환경설정, "변수 VARCHAR(128) NOT NULL, 값 VARCHAR(4000) NULL, isitlocal VARCHAR(5) NULL DEFAULT 'False', canwrite VARCHAR(5) NULL DEFAULT 'True', PRIMARY KEY (변수)")
    End Sub

    ' buy/buy_item/sale/sale_item of the shop plug-ins.
    Private Sub createSaleBuy()
        Dim F As String = " " & 실수형식()
        Dim Q As String = " " & 수량형식()
        ' sale and buy share one layout, so the buy table also uses the sale_date, cust_code and
        ' salesman names.
        For Each tbl As String In New String() {clsSale.TBLNAME_sale, clsBuy.TBLNAME_buy}
            테이블생성(tbl, "sale_date DATETIME NOT NULL, slip_no INT NOT NULL DEFAULT 0, cust_code VARCHAR(32) NULL, salesman VARCHAR(32) NULL, tot_amt" & F & ", tot_vat" & F & ", cash_amt" & F & ", credit_amt" & F & ", bank_open_amt" & F & ", card_amt" & F & ", card_type CHAR(1) NULL, card_code VARCHAR(24) NULL, bank_code VARCHAR(2) NULL, bank_open_no VARCHAR(32) NULL, remarks VARCHAR(1024) NULL, ref_no VARCHAR(64) NULL, del_yn CHAR(1) NULL DEFAULT 'N', PRIMARY KEY (sale_date, slip_no)")
        Next
        ' The item tables share a layout too, so buy_item also gets the 상품매출원가 column.
        For Each tbl As String In New String() {clsSaleItem.TBLNAME_sale_item, clsBuyItem.TBLNAME_buy_item}
            테이블생성(tbl, "sale_date DATETIME NOT NULL, slip_no INT NOT NULL DEFAULT 0, seq INT NOT NULL DEFAULT 0, prod_code VARCHAR(128) NULL, qty" & Q & ", price" & F & ", amt" & F & ", vat" & F & ", 상품매출원가" & F & ", remarks VARCHAR(255) NULL, PRIMARY KEY (sale_date, slip_no, seq)")
        Next
    End Sub

    ' The field-info table: one column per product field, holding the physical column name.
    Private Function create상품마스터_필드정보(ByVal tbl As String) As Boolean
        ' These are the fixed columns of each setting row. The columns added next hold, for each
        ' product field, the physical column name.
        Dim s As String = "사용여부 CHAR(1) NULL, 설정ID VARCHAR(50) NULL, DB명 VARCHAR(255) NULL, DB소유자 VARCHAR(64) NULL, 테이블명 VARCHAR(64) NULL"
        ' Adds one VARCHAR(64) column per 상품마스터 column except ID in any letter case. For example,
        ' a 상품마스터 with ID, 상품코드 and 상품명 gives 상품코드 and 상품명 columns, followed by SEQ.
        For Each f As String In 필드목록(cls상품마스터.TBLNAME_상품마스터)
            If f.ToUpper <> "ID" Then s &= ", " & f & " VARCHAR(64) NULL"
        Next
        ' An existing field-info table is kept as it is, so columns added to 상품마스터 later do not
        ' appear in it.
        Return 테이블생성(tbl, s & ", SEQ VARCHAR(64) NULL")
    End Function

    ''' <summary>
    ''' Adds the default row (사용여부 'Y') to a field-info table when it has none: the table is the
    ''' given one in the current database and every field keeps its own name.
    ''' </summary>
    Private Function 필드정보기본값복사(ByVal tbl필드정보 As String, ByVal tbl원본 As String) As Boolean
        ' Any row with 사용여부 'Y' counts as the default, so a rerun adds nothing and the user's
        ' edits are kept.
        If 조회("SELECT COUNT(*) FROM " & tbl필드정보 & " WHERE 사용여부='Y'") > 0 Then Return True
        Dim 원본 As ArrayList = 필드목록(tbl원본)
        Dim cols As String = "사용여부, DB명, DB소유자, 테이블명"
        Dim vals As String = "'Y', ?, '', ?"
        ' Values follow the order of the ? marks: first the database name, then the table name
        ' after its last dot. So "db1.상품마스터" gives "상품마스터", and a name with no dot is kept whole.
        Dim values As New ArrayList From {g_작업환경.DB명, tbl원본.Substring(tbl원본.LastIndexOf(".") + 1)}
        For Each f As String In 필드목록(tbl필드정보)
            ' A column qualifies only when the source table has it under the same, case-sensitive
            ' name and it is neither ID nor one of the fixed setting columns. Its value is its own
            ' name.
            If 원본.Contains(f) And f.ToUpper <> "ID" And Array.IndexOf(New String() {"사용여부", "설정ID", "DB명", "DB소유자", "테이블명"}, f) < 0 Then
                cols &= ", " & f
                vals &= ", ?"
                values.Add(f)
            End If
        Next
        ' SEQ gets the literal 'ID' only when the source has a column named exactly ID. Example:
        ' info columns 상품코드, 상품명 and SEQ over a source with ID, 상품코드 and 상품명 insert (사용여부, DB명,
        ' DB소유자, 테이블명, 상품코드, 상품명, SEQ) VALUES ('Y', ?, '', ?, ?, ?, 'ID'). The values bound are
        ' DB명, 상품마스터, 상품코드 and 상품명.
        If 필드목록(tbl필드정보).Contains("SEQ") And 원본.Contains("ID") Then cols &= ", SEQ" : vals &= ", 'ID'"
        실행("INSERT INTO " & tbl필드정보 & " (" & cols & ") VALUES (" & vals & ")", values.ToArray())
        Return True
    End Function

    Public Function createTable상품마스터_필드정보_가져오기() As Boolean
        Try
            ' Uses the same layout as the main field-info table, under the 가져오기 name and seeded
            ' from 상품마스터; errors are reported under the instance's scrid.
            If Not create상품마스터_필드정보(cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기) Then Return False
            Return 필드정보기본값복사(cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기, cls상품마스터.TBLNAME_상품마스터)
        Catch ex As Exception
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

    Public Function 기본상품분류_필드정보_가져오기복사(ByVal scrid As String) As Boolean
        Try
            ' cls상품분류_필드정보_가져오기.createTable creates this table in create전체; this call only seeds
            ' it from the 상품분류 columns.
            Return 필드정보기본값복사(cls상품분류_필드정보_가져오기.TBLNAME_필드정보, cls상품분류.TBLNAME_상품분류)
        Catch ex As Exception
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
    End Function

#End Region

#Region " DEFAULT ROWS "

    ''' <summary>Adds each default shared setting that the config table lacks.</summary>
    Public Function 기본환경설정추가및기본값갱신(ByVal scrid As String) As Boolean
        Try
            ' Creates the settings table first, so the inserts below have a table even when this
            ' is called without create전체.
            cls환경설정_테이블생성()
            For Each s As String In 기본환경설정
                ' The name ends at the first =, and everything after it is the value. So
                ' "매입단가처리방법=매출가격/요율=2" gives the value "매출가격/요율=2".
                Dim 변수 As String = s.Substring(0, s.IndexOf("="))
                ' A setting that exists keeps its stored value. Only missing names are inserted,
                ' marked as shared (isitlocal 'False') and writable.
                If 조회("SELECT COUNT(*) FROM " & cls환경설정.TBLNAME_환경설정 & " WHERE 변수=?", 변수) = 0 Then
                    실행("INSERT INTO " & cls환경설정.TBLNAME_환경설정 & " (변수, 값, isitlocal, canwrite) VALUES (?, ?, 'False', 'True')",
                        변수, s.Substring(s.IndexOf("=") + 1))
                End If
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "환경설정을 갱신할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>Registers each screen that 화면정보 lacks and brings titles up to date.</summary>
    Public Function 기본화면정보갱신(ByVal scrid As String) As Boolean
        Try
            ' Creates the table only when it cannot be read, so this can run on an older database
            ' outside create전체.
            If Not existTable(cls화면정보.TBLNAME_화면정보) Then cls화면정보.create화면정보(scrid)
            For Each s As String In 기본화면
                ' Each entry is a four-digit number, a dash and the title, so "1110-견적서 등록" gives
                ' 1110 and 견적서 등록.
                Dim 번호 As String = s.Substring(0, 4)
                Dim 제목 As String = s.Substring(5)
                ' UPDATE can report 0 rows both for a missing screen and for one whose title is
                ' already the same. The COUNT runs only when the UPDATE reports nothing, and it
                ' decides whether to insert.
                If 실행("UPDATE " & cls화면정보.TBLNAME_화면정보 & " SET 화면제목=? WHERE 화면번호=?", 제목, 번호) = 0 AndAlso
                   조회("SELECT COUNT(*) FROM " & cls화면정보.TBLNAME_화면정보 & " WHERE 화면번호=?", 번호) = 0 Then
                    실행("INSERT INTO " & cls화면정보.TBLNAME_화면정보 & " (화면번호, 사용여부, 화면제목, 폐기여부) VALUES (?, 'Y', ?, 'N')", 번호, 제목)
                End If
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "화면정보를 갱신할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>Adds one account by its code when the chart lacks it.</summary>
    Public Function add계정과목(ByVal str계정코드 As String) As Boolean
        ' The name defaults to the code and the side to 차; only 잡실 gets its own name, 잡손실.
        Dim str계정명 As String = str계정코드
        Dim str차대변 As String = "차"
        Select Case str계정코드
            Case "잡실"
                str계정명 = "잡손실"
        End Select
        Try
            ' An existing account is left untouched, whatever its name or side.
            If 조회("SELECT COUNT(*) FROM " & cls계정과목.TBLNAME_계정과목 & " WHERE 계정코드=?", str계정코드) = 0 Then
                실행("INSERT INTO " & cls계정과목.TBLNAME_계정과목 & " (계정코드, 계정명, 차대변구분, 수정가능여부, 폐기여부) VALUES (?, ?, ?, 'N', 'N')",
                    str계정코드, str계정명, str차대변)
            End If
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "계정과목을 추가할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds the default account classes that 계정대분류 lacks and the posted accounts that the chart lacks,
    ''' and puts each account of 기본계정분류 that has no class yet in its class.
    ''' </summary>
    Private Function 기본계정분류복사(ByVal scrid As String) As Boolean
        Try
            ' Bound through ODBC here, a text holding 동 (유동부채) is stored with a NUL byte at its end, so on
            ' MYSQL the rows are written on the MySql.Data connection, as the patches are.
            If g_작업환경.DB종류 = "MYSQL" Then openMySQL(scrid)
            ' Each entry splits into code, name and 상위식별자, and the name is stored again as 식별자. So
            ' "21=유동부채=부채" becomes 계정대분류 21, 계정대분류명 유동부채, 상위식별자 부채 and 식별자 유동부채.
            For Each s As String In 기본계정대분류
                Dim f() As String = s.Split("="c)
                ' The COUNT checks go through ODBC via 조회, even while the inserts use the MySQL
                ' connection.
                If 조회("SELECT COUNT(*) FROM " & cls계정대분류.TBLNAME_계정대분류 & " WHERE 계정대분류=?", f(0)) = 0 Then
                    실행("INSERT INTO " & cls계정대분류.TBLNAME_계정대분류 & " (계정대분류, 계정대분류명, 상위식별자, 식별자, 폐기여부) VALUES (?, ?, ?, ?, 'N')", f(0), f(1), f(2), f(1))
                End If
            Next
            For Each s As String In 기본계정분류
                Dim f() As String = s.Split("="c)
                ' Only entries with a name have five parts. "당예=11=현금및등가물=당좌예금=차" adds 당예 as 당좌예금
                ' on the 차 side, while "받어=11=" splits into three parts and is only classified. An
                ' entry with exactly four parts would fail on f(4).
                If f.Length > 3 AndAlso 조회("SELECT COUNT(*) FROM " & cls계정과목.TBLNAME_계정과목 & " WHERE 계정코드=?", f(0)) = 0 Then
                    실행("INSERT INTO " & cls계정과목.TBLNAME_계정과목 & " (계정코드, 계정명, 차대변구분, 수정가능여부, 폐기여부) VALUES (?, ?, ?, 'N', 'N')", f(0), f(3), f(4))
                End If
                실행("UPDATE " & cls계정과목.TBLNAME_계정과목 & " SET 계정대분류=?, 그룹식별자=? WHERE 계정코드=? AND (계정대분류 IS NULL OR 계정대분류='')", f(1), f(2), f(0))
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "계정과목을 추가할 수 없습니다.", ex, 0)
            Return False
        Finally
            ' Runs on success and on failure, including a failed openMySQL; for other DB kinds no
            ' connection was opened and this does nothing.
            closeMySQL()
        End Try
    End Function

    ''' <summary>
    ''' Copies the default banks into 은행. b기존자료삭제 first removes the rows there; otherwise only
    ''' missing codes are added.
    ''' </summary>
    Public Function 기본은행정보복사(ByVal scrid As String, ByVal b기존자료삭제 As Boolean) As Boolean
        Try
            ' With True, every row goes, including banks the user added, and only the defaults
            ' come back.
            If b기존자료삭제 Then 실행("DELETE FROM " & cls은행.TBLNAME_은행)
            For Each s As String In 기본은행
                ' The code is the first two characters and the name starts after the =, so
                ' "02=산업은행" gives 02 and 산업은행. Every code must therefore be exactly two
                ' characters.
                If 조회("SELECT COUNT(*) FROM " & cls은행.TBLNAME_은행 & " WHERE 은행코드=?", s.Substring(0, 2)) = 0 Then
                    실행("INSERT INTO " & cls은행.TBLNAME_은행 & " (은행코드, 은행명, 폐기여부) VALUES (?, ?, 'N')", s.Substring(0, 2), s.Substring(3))
                End If
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "은행정보를 복사할 수 없습니다.", ex, 0)
            Return False
        End Try
    End Function

#End Region

#Region " PATCHES "

    ''' <summary>
    ''' This and every patch below swallow any error and return False without a message; columns
    ''' listed after a failing one are not added.
    ''' </summary>
    Public Function alterTable상품일자별매입가격(ByVal scrid As String) As Boolean
        Try
            필드추가(cls상품일자별매입가격.TBLNAME_상품일자별매입가격, "매출가격 " & 실수형식(), "매입가격세액미분리 " & 실수형식(),
                    "매입가격재계산가능 CHAR(1) NULL DEFAULT 'Y'", "매입최저가격 " & 실수형식(), "매입최고가격 " & 실수형식())
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existing vouchers take the column defaults: 카드거래종류 '1', 관련전표번호 0 and 관련전표종류 ''.
    ''' </summary>
    Public Function alterTable전표(ByVal scrid As String) As Boolean
        Try
            필드추가(cls전표.TBLNAME_전표, "카드거래종류 CHAR(1) NULL DEFAULT '1'", "카드수수료율 " & 실수형식(), "카드수수료 " & 실수형식(),
                    "내부전달사항 VARCHAR(1024) NULL", "관련일자 DATETIME NULL", "관련전표번호 INT NULL DEFAULT 0",
                    "관련전표종류 VARCHAR(2) NULL DEFAULT ''")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTableSaleBuy(ByVal scrid As String) As Boolean
        Try
            ' Comes first so a database without these tables gets them complete; on tables created
            ' just now, the 필드추가 calls then add nothing.
            createSaleBuy()
            For Each tbl As String In New String() {clsSale.TBLNAME_sale, clsBuy.TBLNAME_buy}
                필드추가(tbl, "card_type CHAR(1) NULL", "card_code VARCHAR(24) NULL", "bank_code VARCHAR(2) NULL", "bank_open_no VARCHAR(32) NULL")
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Existing sale and buy rows get del_yn 'N'. Only sale_item is given 상품매출원가 here.
    ''' </summary>
    Public Function alterTableSaleBuy2(ByVal scrid As String) As Boolean
        Try
            For Each tbl As String In New String() {clsSale.TBLNAME_sale, clsBuy.TBLNAME_buy}
                필드추가(tbl, "ref_no VARCHAR(64) NULL", "del_yn CHAR(1) NULL DEFAULT 'N'")
            Next
            필드추가(clsSaleItem.TBLNAME_sale_item, "상품매출원가 " & 실수형식())
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable조립품정보_부품수량(ByVal scrid As String) As Boolean
        Try
            필드추가(cls조립품정보.TBLNAME_조립품, "부품수량 " & 수량형식())
            필드형식변경(cls조립품정보.TBLNAME_조립품, 수량형식(), "부품수량")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Prices and amounts become decimals.</summary>
    Public Function alterTable단가금액(ByVal scrid As String) As Boolean
        ' F has no leading space here, because 필드형식변경 puts its own space between the column and
        ' the type.
        Dim F As String = 실수형식()
        Try
            필드형식변경(cls전표.TBLNAME_전표, F, "운반비", "매출원가", "공급가액", "부가세", "합계금액", "현금금액", "외상금액", "은행금액",
                      "카드금액", "카드수수료율", "카드수수료", "어음금액", "부가세율", "상대계정금액")
            필드형식변경(cls매입매출장.TBLNAME_매입매출장, F, "단가", "이전단가", "공급가", "부가세", "합계금액")
            필드형식변경(cls계정원장.TBLNAME_계정원장, F, "차변금액", "대변금액")
            필드형식변경(cls계정일계.TBLNAME_계정일계, F, "차변금액", "대변금액", "잔액")
            필드형식변경(cls거래처원장.TBLNAME_거래처원장, F, "매입금액", "매출금액", "외상매입차변", "외상매입대변", "외상매출차변",
                      "외상매출대변", "카드외상매출차변", "카드외상매출대변")
            필드형식변경(cls상품마스터.TBLNAME_상품마스터, F, "상품매입가격", "상품도매출가격", "상품소매출가격")
            필드형식변경(cls상품매입가격.TBLNAME_상품매입가격, F, "매입가격", "최저가격", "최고가격", "평균가격", "누적평균가격", "누적매입금액")
            필드형식변경(cls상품일자별매입가격.TBLNAME_상품일자별매입가격, F, "매출가격", "매입가격", "매입가격세액미분리", "매입최저가격", "매입최고가격")
            필드형식변경(cls계산서품목리스트.TBLNAME_계산서품목리스트, F, "단가", "공급가액", "세액")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Quantities become decimals.</summary>
    Public Function alterTable수량(ByVal scrid As String) As Boolean
        ' Follows the same pattern as alterTable단가금액, using the quantity type.
        Dim Q As String = 수량형식()
        Try
            필드형식변경(cls매입매출장.TBLNAME_매입매출장, Q, "수량", "현재고")
            필드형식변경(cls상품현재고.TBLNAME_상품현재고, Q, "상품현재고", "상품AS현재고", "상품데모현재고", "상품수탁현재고",
                      "상품데모출고수량", "상품위탁출고수량")
            필드형식변경(cls상품마스터.TBLNAME_상품마스터, Q, "상품기초재고")
            필드형식변경(cls상품매입가격.TBLNAME_상품매입가격, Q, "누적수량")
            필드형식변경(cls계산서품목리스트.TBLNAME_계산서품목리스트, Q, "수량")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable고객담당자(ByVal scrid As String) As Boolean
        Try
            ' Adds the same nullable 고객담당자 column to five tables; existing rows get NULL.
            For Each tbl As String In New String() {cls전표.TBLNAME_전표, cls계정원장.TBLNAME_계정원장, cls거래처원장.TBLNAME_거래처원장,
                                                    cls매입매출장.TBLNAME_매입매출장, cls거래처여신한도.TBLNAME_거래처여신한도}
                필드추가(tbl, "고객담당자 VARCHAR(32) NULL")
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable전표운반비부담(ByVal scrid As String) As Boolean
        Try
            필드추가(cls전표.TBLNAME_전표, "운반비부담 CHAR(1) NULL")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable전표명세서출력여부(ByVal scrid As String) As Boolean
        Try
            필드추가(cls전표.TBLNAME_전표, "명세서출력여부 CHAR(1) NULL", "계산서출력여부 CHAR(1) NULL")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTableAS관리대장_매출전표번호(ByVal scrid As String) As Boolean
        Try
            필드추가(clsAS관리대장.TBLNAME_AS관리대장, "매출전표번호 INT NULL DEFAULT 0")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable신용카드_정액수수료(ByVal scrid As String) As Boolean
        Try
            필드추가(cls신용카드.TBLNAME_신용카드, "정액수수료 " & 실수형식())
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable계산서발행대장_메모(ByVal scrid As String) As Boolean
        Try
            필드추가(cls계산서발행대장.TBLNAME_계산서발행대장, "메모 VARCHAR(255) NULL")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTableAS관리대장_방문예정일시(ByVal scrid As String) As Boolean
        Try
            필드추가(clsAS관리대장.TBLNAME_AS관리대장, "방문예정일시 DATETIME NULL")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Stock rows get their kind; rows from before it are current stock.</summary>
    Public Function alterTable상품현재고_재고구분(ByVal scrid As String) As Boolean
        ' Only rows still NULL are set to 현재고, so rows given a kind after the column appeared keep
        ' it, and the patch can run again.
        Try
            필드추가(cls상품현재고.TBLNAME_상품현재고, "재고구분 CHAR(1) NULL")
            실행("UPDATE " & cls상품현재고.TBLNAME_상품현재고 & " SET 재고구분=? WHERE 재고구분 IS NULL", cls재고구분.현재고)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable상품현재고_인덱스추가(ByVal scrid As String) As Boolean
        ' IF NOT EXISTS lets the statement run again without failing; the index covers 상품코드, 재고구분
        ' and 재고기준일자 in that order.
        Try
            실행("CREATE INDEX IF NOT EXISTS I1_상품현재고 ON " & cls상품현재고.TBLNAME_상품현재고 & " (상품코드, 재고구분, 재고기준일자)")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the partner-ledger rows of the consignment and demo vouchers (수탁/위탁) that have none.
    ''' </summary>
    Public Function 패치_위수탁전표2거래처원장(ByVal scrid As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim dt As New DataTable
        Try
            setodbcCmd(cmd, dr)
            ' Picks non-discarded vouchers of the four consignment and demo kinds that have no
            ' partner-ledger row with the same date, number and kind. The four values bind to the
            ' IN list in order.
            cmd.CommandText = "SELECT 전표.거래일자, 전표.전표번호, 전표.전표종류 FROM " & cls전표.TBLNAME_전표 & " 전표" _
                            & " WHERE 전표.전표종류 IN (?,?,?,?) AND 전표.폐기여부='N'" _
                            & " AND NOT EXISTS (SELECT 1 FROM " & cls거래처원장.TBLNAME_거래처원장 & " 원장" _
                            & " WHERE 원장.거래일자=전표.거래일자 AND 원장.전표번호=전표.전표번호 AND 원장.전표종류=전표.전표종류)"
            cmd.Parameters.AddWithValue("?", cls전표종류.데모수탁)
            cmd.Parameters.AddWithValue("?", cls전표종류.데모위탁)
            cmd.Parameters.AddWithValue("?", cls전표종류.판매수탁)
            cmd.Parameters.AddWithValue("?", cls전표종류.판매위탁)
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(dt)
            ' The ODBC command is handed back once the rows are in the DataTable, before the reads
            ' and writes in the loop run.
            resetodbcCmd(cmd, dr)
            ' One 자동분개 instance serves every row.
            Dim 분개 As New cls자동분개
            For Each row As DataRow In dt.Rows
                Dim 전표 As New cls전표(scrid)
                전표.거래일자 = row("거래일자")
                전표.전표번호 = row("전표번호")
                전표.전표종류 = row("전표종류")
                ' The first voucher that cannot be read or posted ends the patch with False. Rows
                ' posted before it stay, and a rerun skips them through the NOT EXISTS test.
                If Not 전표.read레코드() Then Return False
                If Not 분개.거래처원장기록(scrid, 전표, True) Then Return False
            Next
            Return True
        Catch ex As Exception
            resetodbcCmd(cmd, dr)
            Return False
        End Try
    End Function

    Public Function 패치_거래처원장_NULL검사(ByVal scrid As String) As Boolean
        Try
            ' The range 1900-01-01 to 9999-12-31 takes in every date the ledger can hold.
            Return New cls거래처원장(scrid).NULL검사및갱신(scrid, New Date(1900, 1, 1), New Date(9999, 12, 31))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' First day of the month of the oldest trade row in the table, or Nothing.
    Private Function 최초거래월(ByVal tbl As String) As Object
        ' Only rows with 자료종류 '0' count. An empty table gives NULL, which 조회 turns into Nothing.
        Dim o As Object = 조회("SELECT MIN(거래일자) FROM " & tbl & " WHERE 자료종류='0'")
        If o Is Nothing Then Return Nothing
        Dim d As Date = CDate(o)
        ' Example: an oldest row on 2019-03-17 gives 2019-03-01.
        Return New Date(d.Year, d.Month, 1)
    End Function

    ''' <summary>Builds the monthly totals of the partner ledger from the first trade month on.</summary>
    Public Function 패치_거래처원장_월마감(ByVal scrid As String) As Boolean
        Try
            Dim o As Object = 최초거래월(cls거래처원장.TBLNAME_거래처원장)
            ' A ledger with no trade rows has nothing to close, which counts as success.
            If o Is Nothing Then Return True
            Dim 원장 As New cls거래처원장(scrid)
            Dim d As Date = o
            ' The current month is included because its first day is never after Now. A first
            ' month of 2023-11, run in mid-January 2024, closes November, December and January:
            ' three calls.
            Do While d <= Now
                ' The first month that fails stops the loop; months closed before it stay closed.
                If Not 원장.월마감(scrid, d) Then Return False
                d = d.AddMonths(1)
            Loop
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Builds the monthly totals of the item ledger from the first trade month on.</summary>
    Public Function 패치_매입매출장_월마감(ByVal scrid As String) As Boolean
        Try
            Dim o As Object = 최초거래월(cls매입매출장.TBLNAME_매입매출장)
            If o Is Nothing Then Return True
            Dim 장부 As New cls매입매출장(scrid)
            Dim d As Date = o
            ' Uses the same month loop as 패치_거래처원장_월마감, with the same stop at the first failing
            ' month.
            Do While d <= Now
                If Not 장부.월마감(scrid, d) Then Return False
                d = d.AddMonths(1)
            Loop
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds only salesman to sale; a buy table created by createSaleBuy already has that column.
    ''' </summary>
    Public Function 패치_sale_salesman(ByVal scrid As String) As Boolean
        Try
            필드추가(clsSale.TBLNAME_sale, "salesman VARCHAR(32) NULL")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function 패치_거래처여신한도_계산서발행여부(ByVal scrid As String) As Boolean
        Try
            필드추가(cls거래처여신한도.TBLNAME_거래처여신한도, "계산서발행여부 CHAR(1) NULL DEFAULT 'N'")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function alterTable계산서발행대장_사업자번호(ByVal scrid As String) As Boolean
        ' Adding and then modifying brings an older 사업자번호 of another type or length to
        ' VARCHAR(32).
        Try
            필드추가(cls계산서발행대장.TBLNAME_계산서발행대장, "사업자번호 VARCHAR(32) NULL")
            필드형식변경(cls계산서발행대장.TBLNAME_계산서발행대장, "VARCHAR(32) NULL", "사업자번호")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function 패치_주문서_주문서2_주문서번호(ByVal scrid As String) As Boolean
        ' NOT NULL with DEFAULT 0 lets the column be added to tables that already have rows: each
        ' existing row gets 0.
        Try
            필드추가(TBLNAME_주문서_개별, "주문서번호 INT NOT NULL DEFAULT 0")
            필드추가(TBLNAME_주문서_집계, "주문서번호 INT NOT NULL DEFAULT 0")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function 패치_계산서발행대장_자료종류(ByVal scrid As String) As Boolean
        ' The columns must be added first, because the index created next names 거래일자 and 전표번호. If
        ' adding them fails, no index is made.
        Try
            필드추가(cls계산서발행대장.TBLNAME_계산서발행대장, "자료종류 CHAR(1) NULL", "거래일자 DATETIME NULL", "전표번호 INT NULL DEFAULT 0")
            실행("CREATE INDEX IF NOT EXISTS 계산서발행대장_IDX1 ON " & cls계산서발행대장.TBLNAME_계산서발행대장 & " (거래일자, 전표번호, ID)")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
