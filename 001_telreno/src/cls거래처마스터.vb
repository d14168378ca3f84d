Imports System.Data.Odbc
''' <summary>
''' Holds one customer row in public fields and carries the data access for the customer table. That
''' covers table creation, single-row reads, spreadsheet listings, insert and update, the discard
''' flag, deletes and existence checks. Nearly every query takes its column names from
''' Common.g_작업환경.m_cls거래처마스터_필드정보. A field whose mapped name is empty is therefore left out of
''' SELECT lists, search conditions, INSERT lists and UPDATE assignments. Reads fill the public
''' fields and then the three helper objects. Writes send the fields back through the same mapping.
''' </summary>
Public Class cls거래처마스터
    ''' <summary>
    ''' clsName becomes scrid when the constructor receives an empty id. getMaxID거래처마스터 also uses it
    ''' as the serial-number key when the customer table is not mapped to a separate database.
    ''' </summary>
    Public Const clsName = "거래처마스터"

    ''' <summary>
    ''' Screen id for this instance. It is the constructor argument, or clsName when that argument
    ''' is empty. The three helper objects receive the raw argument, so they can get an empty string
    ''' where this field gets clsName.
    ''' </summary>
    Public scrid As String
    '<KEY>
    Public ID As Long
    Public 거래처구분 As String
    Public 거래처구분명 As String
    ''' <summary>
    ''' The primary key in create거래처마스터 and the lookup key for every read, write, delete and
    ''' existence check. When it is blank, write거래처마스터레코드 matches on 거래처명 instead, and an insert
    ''' generates a fresh code with get신규거래처코드.
    ''' </summary>
    Public 거래처코드 As String ' PRIMARY KEY
    '<DATA>
    Public 거래처명 As String
    Public 주민등록번호 As String ' -- NULL,
    Public 전화 As String ' -- NULL,
    Public 긴급전화 As String ' -- NULL,
    Public 팩스 As String ' -- NULL,
    Public 우편번호 As String ' -- NULL,
    Public 주소 As String ' -- NULL,
    Public 상가명_동 As String ' -- NULL,
    Public 전자우편 As String ' -- NULL,
    Public 사용자아이디 As String ' -- NULL,
    Public 사용자암호 As String ' -- NULL,
    Public 암호힌트1 As String ' -- NULL,
    Public 암호힌트2 As String ' -- NULL,
    Public 메일수신여부 As String
    Public 적립포인트 As Double
    Public 고객등급 As String
    ''' <summary>
    ''' Date fields use year 1 (the value of Nothing for Date) to mean no value. Reads store Nothing
    ''' when the column is empty or parses to year 1. The INSERT and UPDATE builders skip any date
    ''' whose Year is 1, so an unset date is never written.
    ''' </summary>
    Public 고객등급유효시작일자 As Date ' -- NULL,
    Public 고객등급유효종료일자 As Date ' -- NULL,
    Public 상태 As String ' -- NULL,
    Public 탈퇴일자 As Date ' -- NULL,
    Public 고객담당자 As String
    '<상세정보>
    Public 상호 As String ' -- NULL,
    Public 사업자번호 As String ' -- NULL,
    Public 대표자명 As String ' -- NULL,
    Public 대표자내선번호 As String ' -- NULL,
    Public 대표자긴급전화 As String ' -- NULL,
    Public 대표자전자우편 As String '--  NULL,
    Public 사업장우편번호 As String ' -- NULL,
    Public 사업장주소 As String ' -- NULL,
    Public 사업장상가명_동 As String ' -- NULL,
    Public 업태 As String ' -- NULL,
    Public 업종 As String ' -- NULL,
    Public 담당자명 As String '--  NULL,
    Public 담당자내선번호 As String ' -- NULL,
    Public 담당자긴급전화 As String ' -- NULL,
    Public 담당자전자우편 As String ' -- NULL,
    Public 주거래품목 As String ' -- NULL,
    ''' <summary>
    ''' Read from and written to the column spelled 상품DC율. Like 적립포인트, it is written as an unquoted
    ''' number, not a quoted string.
    ''' </summary>
    Public 상품dc율 As Double
    Public 홈페이지 As String ' -- NULL,
    Public 비고 As String ' -- NULL,
    ''' <summary>
    ''' Holds 'Y' or 'N'. Both listing methods filter on it when it is mapped, so a listing shows
    ''' either active or discarded customers, never both. update거래처마스터폐기 sets it directly without
    ''' loading the record.
    ''' </summary>
    Public 폐기여부 As String ' ('Y', 'N')
    '<INSERT/UPDATE>
    Public 등록일자 As Date ' -- NULL,
    Public 등록자 As String ' -- NULL,
    Public 최종수정일자 As Date
    Public 최종수정자 As String '  -- NULL
    ''' <summary>
    ''' Each of these three helper objects is created in the constructor. get레코드_internal sets each
    ''' one's 거래처코드 and loads it after the main row is read. 기초잔액 and 외상잔액 are loaded before 여신한도,
    ''' and loading stops at the first failure.
    ''' </summary>
    Public 기초잔액 As cls거래처원장
    Public 외상잔액 As cls거래처원장
    Public 여신한도 As cls거래처여신한도
    '<Odbc To member variables>
    Private odbcCmd As OdbcCommand
    Private odbcRd As OdbcDataReader

    ''' <summary>
    ''' These widths match the VARCHAR sizes in create거래처마스터: 32 for 거래처코드, 15 for 주민등록번호, 7 for
    ''' 우편번호, 12 for 사업자번호. check필드값 passes each string field through EStr with its matching
    ''' constant before a write. A column widened in the table must have its constant changed here
    ''' too.
    ''' </summary>
    Public Const LEN_거래처구분 As Integer = 1
    Public Const LEN_거래처코드 As Integer = 32
    Public Const LEN_거래처명 As Integer = 50
    Public Const LEN_주민등록번호 As Integer = 15
    Public Const LEN_전화 As Integer = 32
    Public Const LEN_긴급전화 As Integer = 32
    Public Const LEN_팩스 As Integer = 32
    Public Const LEN_우편번호 As Integer = 7
    Public Const LEN_주소 As Integer = 255
    Public Const LEN_상가명_동 As Integer = 50
    Public Const LEN_전자우편 As Integer = 128
    Public Const LEN_사용자아이디 As Integer = 32
    Public Const LEN_사용자암호 As Integer = 32
    Public Const LEN_암호힌트1 As Integer = 50
    Public Const LEN_암호힌트2 As Integer = 50
    Public Const LEN_메일수신여부 As Integer = 1
    Public Const LEN_고객등급 As Integer = 10
    Public Const LEN_상태 As Integer = 10
    Public Const LEN_고객담당자 As Integer = 32
    Public Const LEN_고객이전담당자 As Integer = 32
    Public Const LEN_상호 As Integer = 50
    Public Const LEN_사업자번호 As Integer = 12
    Public Const LEN_대표자명 As Integer = 32
    Public Const LEN_대표자내선번호 As Integer = 8
    Public Const LEN_대표자긴급전화 As Integer = 32
    Public Const LEN_대표자전자우편 As Integer = 128
    Public Const LEN_사업장우편번호 As Integer = 7
    Public Const LEN_사업장주소 As Integer = 255
    Public Const LEN_사업장상가명_동 As Integer = 50
    Public Const LEN_업태 As Integer = 50
    Public Const LEN_업종 As Integer = 255
    Public Const LEN_담당자명 As Integer = 32
    Public Const LEN_담당자내선번호 As Integer = 8
    Public Const LEN_담당자긴급전화 As Integer = 32
    Public Const LEN_담당자전자우편 As Integer = 128
    Public Const LEN_주거래품목 As Integer = 255
    Public Const LEN_홈페이지 As Integer = 128
    Public Const LEN_비고 As Integer = 128
    Public Const LEN_폐기여부 As Integer = 1

    Public Const LEN_등록자 As Integer = 32
    Public Const LEN_최종수정자 As Integer = 32


    ' CREATE TABLE 거래처마스터
    Public Const 거래처마스터레코드필드 As String = "거래처구분,거래처코드,거래처명,주민등록번호,전화,긴급전화,팩스,우편번호,주소,상가명_동,전자우편," & _
    "사용자아이디,사용자암호,암호힌트1,암호힌트2,메일수신여부,적립포인트,고객등급,고객등급유효시작일자,고객등급유효종료일자,상태,탈퇴일자,고객담당자," & _
    "폐기여부,상호,사업자번호,사업장우편번호,사업장주소,사업장상가명_동,업태,업종,주거래품목,상품dc율,홈페이지,비고," & _
    "대표자명,대표자내선번호,대표자긴급전화,대표자전자우편,담당자명,담당자내선번호,담당자긴급전화,담당자전자우편,등록일자,등록자"

    ''' <summary>
    ''' Shared and assignable. Every query in this class builds its table name from this value, so
    ''' reassigning it redirects all instances at once, including the Shared create and serial
    ''' methods.
    ''' </summary>
    Public Shared TBLNAME_거래처마스터 As String = "거래처마스터"
    ''' <summary>
    ''' The two default table names, Korean and English, are compared in delete거래처관련정보. MySQL is
    ''' checked against the English name and other databases against the Korean one. Only when the
    ''' current table name equals the default for its database type does the bulk delete clear the
    ''' customer table.
    ''' </summary>
    Public Shared TBLNAME_거래처마스터_기본 As String = "거래처마스터"
    Public Shared TBLNAME_거래처마스터_기본_ENG As String = "customer"

    ''' <summary>
    ''' The helper objects are built first and initAll runs last. Every new instance therefore
    ''' starts with ID 0, an empty code and the defaults from initData, and a read can fill it
    ''' straight away.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        기초잔액 = New cls거래처원장(scr_id)
        외상잔액 = New cls거래처원장(scr_id)
        여신한도 = New cls거래처여신한도(scr_id)
        ' With an empty scr_id, as when the class is used from library code, scrid falls back to
        ' clsName, so scrid is never empty after construction.
        If scr_id = "" Then '라이브러리 사용 단위 작업화면
            scrid = clsName
        Else
            scrid = scr_id
        End If
        Call initAll()

    End Sub
    ''' <summary>
    ''' Clears the key, then the data. get레코드_internal calls only initData, because it sets the code
    ''' itself before clearing.
    ''' </summary>
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub
    ''' <summary>
    ''' Resets only the two key fields. Everything else is left to initData, so the two can be
    ''' called separately.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .거래처코드 = ""
        End With
    End Sub
    ''' <summary>
    ''' Defaults for a new customer. 메일수신여부 'N', 고객등급 'A' and 폐기여부 'N' match the column DEFAULTs in
    ''' create거래처마스터. The dates are set to Now rather than year 1, so on a fresh instance they pass
    ''' the Year &lt;&gt; 1 checks in the builders and are written.
    ''' </summary>
    Public Sub initData()
        With Me
            .거래처구분 = ""
            .거래처구분명 = ""
            .거래처명 = ""
            .주민등록번호 = ""
            .전화 = ""
            .긴급전화 = ""
            .팩스 = ""
            .우편번호 = ""
            .주소 = ""
            .상가명_동 = ""
            .전자우편 = ""
            .사용자아이디 = ""
            .사용자암호 = ""
            .암호힌트1 = ""
            .암호힌트2 = ""
            .메일수신여부 = "N"
            .적립포인트 = 0
            .고객등급 = "A"
            .고객등급유효시작일자 = Date.Now
            ' The end date is 365 days after the moment of initialisation, not one calendar year.
            ' When that span crosses a 29 February, the result falls on the day before the same
            ' calendar date.
            .고객등급유효종료일자 = Date.Now.Add(New TimeSpan(365, 0, 0, 0))
            .상태 = "Active"
            .탈퇴일자 = Date.Now
            .고객담당자 = ""
            .상호 = ""
            .사업자번호 = ""
            .대표자명 = ""
            .대표자내선번호 = ""
            .대표자긴급전화 = ""
            .대표자전자우편 = ""
            .사업장우편번호 = ""
            .사업장주소 = ""
            .사업장상가명_동 = ""
            .업태 = ""
            .업종 = ""
            .담당자명 = ""
            .담당자내선번호 = ""
            .담당자긴급전화 = ""
            .담당자전자우편 = ""
            .주거래품목 = ""
            .상품dc율 = 0
            .홈페이지 = ""
            .비고 = ""
            .폐기여부 = "N"
            .등록일자 = Date.Now
            .등록자 = ""
            .최종수정일자 = Date.Now
            .최종수정자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Creates the customer table and its six secondary indexes through one command. It returns
    ''' True only if every statement runs. Any exception is swallowed and becomes False.
    ''' </summary>
    Public Shared Function create거래처마스터(ByVal scrid As String) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strQuery As String
        Try
            ' g_canDoQuery gates the work. When it refuses, the user is told to try again later
            ' and False is returned before any command is opened.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcRd)
            strQuery = "CREATE TABLE " & cls거래처마스터.TBLNAME_거래처마스터 & "("
            ' The identity column syntax depends on DB종류. MySQL gets AUTO_INCREMENT; every other
            ' type gets IDENTITY(1,1), which starts at 1 and steps by 1.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "거래처구분          VARCHAR(1)  NULL,"
            strQuery = strQuery & "거래처코드          VARCHAR(32) NOT NULL,"
            strQuery = strQuery & "거래처명            VARCHAR(50) NULL,"
            strQuery = strQuery & "주민등록번호        VARCHAR(15) NULL,"
            strQuery = strQuery & "전화                VARCHAR(32) NULL,"
            strQuery = strQuery & "긴급전화            VARCHAR(32) NULL,"
            strQuery = strQuery & "팩스                VARCHAR(32) NULL,"
            strQuery = strQuery & "우편번호            VARCHAR(7)  NULL,"
            strQuery = strQuery & "주소                VARCHAR(255) NULL,"
            strQuery = strQuery & "상가명_동           VARCHAR(50) NULL,"
            strQuery = strQuery & "전자우편            VARCHAR(128) NULL,"
            strQuery = strQuery & "사용자아이디        VARCHAR(32) NULL,"
            strQuery = strQuery & "사용자암호          VARCHAR(32) NULL,"
            strQuery = strQuery & "암호힌트1           VARCHAR(50) NULL,"
            strQuery = strQuery & "암호힌트2           VARCHAR(50) NULL,"
            strQuery = strQuery & "메일수신여부        VARCHAR(1)  NULL DEFAULT 'N',"
            ' No comma is appended after g_strFloat here, and the next fragment starts a new
            ' column directly. The column-type text in g_strFloat therefore has to end the
            ' definition itself. The same holds for 상품DC율 below.
            strQuery = strQuery & "적립포인트          " & g_strFloat
            strQuery = strQuery & "고객등급            VARCHAR(10) NULL DEFAULT 'A',"
            strQuery = strQuery & "고객등급유효시작일자 DATETIME   NULL,"
            strQuery = strQuery & "고객등급유효종료일자 DATETIME   NULL,"
            ' The column default comes from g_작업환경.거래처상태_활성, while initData sets the field to the
            ' literal "Active". The insert builder includes 상태 whenever it is mapped, so the
            ' column default applies only to rows inserted some other way.
            strQuery = strQuery & "상태                VARCHAR(10) NULL DEFAULT '" & g_작업환경.거래처상태_활성 & "',"
            strQuery = strQuery & "탈퇴일자            DATETIME     NULL,"
            strQuery = strQuery & "고객담당자          VARCHAR(32) NULL,"
            ' The class has no field for 고객이전담당자. The insert and update builders never name it, so
            ' rows written through this class leave it NULL.
            strQuery = strQuery & "고객이전담당자      VARCHAR(32) NULL,"

            strQuery = strQuery & "상호                VARCHAR(50) NULL,"
            strQuery = strQuery & "사업자번호          VARCHAR(12) NULL,"
            strQuery = strQuery & "대표자명            VARCHAR(32) NULL,"
            strQuery = strQuery & "대표자내선번호      VARCHAR(8)  NULL,"
            strQuery = strQuery & "대표자긴급전화      VARCHAR(32) NULL,"
            strQuery = strQuery & "대표자전자우편      VARCHAR(128) NULL,"

            strQuery = strQuery & "사업장우편번호      VARCHAR(7)  NULL,"
            strQuery = strQuery & "사업장주소          VARCHAR(255) NULL,"
            strQuery = strQuery & "사업장상가명_동     VARCHAR(50) NULL,"
            strQuery = strQuery & "업태                VARCHAR(50) NULL,"
            strQuery = strQuery & "업종                VARCHAR(255) NULL,"
            strQuery = strQuery & "담당자명            VARCHAR(32) NULL,"
            strQuery = strQuery & "담당자내선번호      VARCHAR(8)  NULL,"
            strQuery = strQuery & "담당자긴급전화      VARCHAR(32) NULL,"
            strQuery = strQuery & "담당자전자우편      VARCHAR(128) NULL,"
            strQuery = strQuery & "주거래품목          VARCHAR(255) NULL,"
            strQuery = strQuery & "상품DC율            " & g_strFloat
            strQuery = strQuery & "홈페이지            VARCHAR(128) NULL,"
            strQuery = strQuery & "비고                VARCHAR(128) NULL,"
            strQuery = strQuery & "폐기여부            VARCHAR(1)  NULL DEFAULT 'N',"

            strQuery = strQuery & "등록일자            DATETIME    NULL,"
            strQuery = strQuery & "등록자              VARCHAR(32) NULL,"
            strQuery = strQuery & "최종수정일자        DATETIME    NULL,"
            strQuery = strQuery & "최종수정자          VARCHAR(32) NULL,"
            ' The primary key is 거래처코드. ID gets a UNIQUE constraint because MySQL requires an
            ' AUTO_INCREMENT column to be indexed, and on other databases the constraint still
            ' keeps ID values distinct.
            strQuery = strQuery & "CONSTRAINT 거래처마스터_PK PRIMARY KEY (거래처코드),"

            strQuery = strQuery & "CONSTRAINT 거래처마스터_U1 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, where table options go.
            strQuery = strQuery & ")" & g_strCHARSET
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

            ' These indexes cover 거래처명, which get거래처코드 and write거래처마스터레코드 use for equality
            ' lookups, and several columns that the listings search. The statements run one by
            ' one, and nothing is undone if a later one fails.
            strQuery = "CREATE INDEX 거래처마스터_I2 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (거래처명)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I3 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (상호)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I4 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (대표자명)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I5 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (주소)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I6 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (전화)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            strQuery = "CREATE INDEX 거래처마스터_I7 ON " & cls거래처마스터.TBLNAME_거래처마스터 & " (긴급전화)"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            ' A failure after CREATE TABLE has succeeded leaves the table in place but returns
            ' False. Calling the method again will then fail at CREATE TABLE because the table
            ' already exists.
            b_ret = False
        End Try
        ' Reached after success and after a caught failure. The early return above exits before
        ' setodbcCmd is called, so in that case there is nothing to release.
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function

    ''' <summary>
    ''' Creates the 필드정보 table. It has one VARCHAR(64) column per customer field, alongside DB명,
    ''' DB소유자, 테이블명, 설정ID, 사용여부 and SEQ. The same names appear as members of m_cls거래처마스터_필드정보, whose
    ''' values the queries in this class use as column names. It has the same gate, error handling
    ''' and release as create거래처마스터.
    ''' </summary>
    Public Shared Function create거래처마스터_필드정보(ByVal scrid As String) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strQuery As String
        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcRd)
            strQuery = "CREATE TABLE " & cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 & "("
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "사용여부     CHAR(1),"
            strQuery = strQuery & "설정ID      varchar(50) null,"
            strQuery = strQuery & "DB명         VARCHAR(255),"
            strQuery = strQuery & "DB소유자     VARCHAR(64),"
            strQuery = strQuery & "테이블명     VARCHAR(64),"
            strQuery = strQuery & "거래처구분   VARCHAR(64),"
            strQuery = strQuery & "거래처코드   VARCHAR(64),"
            strQuery = strQuery & "거래처명     VARCHAR(64),"
            strQuery = strQuery & "주민등록번호 VARCHAR(64),"
            strQuery = strQuery & "전화         VARCHAR(64),"
            strQuery = strQuery & "긴급전화     VARCHAR(64),"
            strQuery = strQuery & "팩스         VARCHAR(64),"
            strQuery = strQuery & "우편번호     VARCHAR(64),"
            strQuery = strQuery & "주소         VARCHAR(64),"
            strQuery = strQuery & "상가명_동    VARCHAR(64),"
            strQuery = strQuery & "전자우편     VARCHAR(64),"
            strQuery = strQuery & "사용자아이디 VARCHAR(64),"
            strQuery = strQuery & "사용자암호   VARCHAR(64),"
            strQuery = strQuery & "암호힌트1    VARCHAR(64),"
            strQuery = strQuery & "암호힌트2    VARCHAR(64),"
            strQuery = strQuery & "메일수신여부 VARCHAR(64),"
            strQuery = strQuery & "적립포인트   VARCHAR(64),"
            strQuery = strQuery & "고객등급     VARCHAR(64),"
            strQuery = strQuery & "고객등급유효시작일자 VARCHAR(64),"
            strQuery = strQuery & "고객등급유효종료일자 VARCHAR(64),"
            strQuery = strQuery & "상태         VARCHAR(64),"
            strQuery = strQuery & "탈퇴일자     VARCHAR(64),"
            strQuery = strQuery & "고객담당자   VARCHAR(64),"
            strQuery = strQuery & "상호         VARCHAR(64),"
            strQuery = strQuery & "사업자번호   VARCHAR(64),"

            strQuery = strQuery & "대표자명     VARCHAR(64),"
            strQuery = strQuery & "대표자내선번호  VARCHAR(64),"
            strQuery = strQuery & "대표자긴급전화  VARCHAR(64),"
            strQuery = strQuery & "대표자전자우편  VARCHAR(64),"

            strQuery = strQuery & "사업장우편번호  VARCHAR(64),"
            strQuery = strQuery & "사업장주소       VARCHAR(64),"
            strQuery = strQuery & "사업장상가명_동  VARCHAR(64),"
            strQuery = strQuery & "업태         VARCHAR(64),"
            strQuery = strQuery & "업종         VARCHAR(64),"
            strQuery = strQuery & "담당자명     VARCHAR(64),"
            strQuery = strQuery & "담당자내선번호  VARCHAR(64),"
            strQuery = strQuery & "담당자긴급전화  VARCHAR(64),"
            strQuery = strQuery & "담당자전자우편  VARCHAR(64),"
            strQuery = strQuery & "주거래품목   VARCHAR(64),"
            strQuery = strQuery & "상품DC율     VARCHAR(64),"
            strQuery = strQuery & "홈페이지     VARCHAR(64),"
            strQuery = strQuery & "비고         VARCHAR(64),"
            strQuery = strQuery & "폐기여부     VARCHAR(64),"

            strQuery = strQuery & "등록일자     VARCHAR(64),"
            strQuery = strQuery & "등록자       VARCHAR(64),"
            strQuery = strQuery & "최종수정일자 VARCHAR(64),"
            strQuery = strQuery & "최종수정자   VARCHAR(64),"
            ' SEQ names the column that write거래처마스터레코드 reads back, aliased as ID, after an insert.
            ' When it is empty, that read-back uses a constant 0.
            strQuery = strQuery & "SEQ          VARCHAR(64),"

            ' This table has only a UNIQUE constraint on ID and no primary key, so several rows
            ' can exist for the same 설정ID.
            strQuery = strQuery & "CONSTRAINT 거래처마스터_필드정보_U1 UNIQUE (ID)"
            strQuery = strQuery & ")" & g_strCHARSET

            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            b_ret = False
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function

    ''' <summary>
    ''' Runs each string field through EStr with its LEN_ constant. Numeric fields (적립포인트, 상품dc율)
    ''' and dates are not passed. write거래처마스터레코드 calls it on the target object before building any
    ''' SQL, so the target's string fields are rewritten in place.
    ''' </summary>
    Public Sub check필드값()
        With Me
            .거래처코드 = EStr(.거래처코드, LEN_거래처코드)
            .거래처구분 = EStr(.거래처구분, LEN_거래처구분)
            .거래처명 = EStr(.거래처명, LEN_거래처명)
            .주민등록번호 = EStr(.주민등록번호, LEN_주민등록번호)
            .전화 = EStr(.전화, LEN_전화)
            .긴급전화 = EStr(.긴급전화, LEN_긴급전화)
            .팩스 = EStr(.팩스, LEN_팩스)
            .우편번호 = EStr(.우편번호, LEN_우편번호)
            .주소 = EStr(.주소, LEN_주소)
            .상가명_동 = EStr(.상가명_동, LEN_상가명_동)
            .전자우편 = EStr(.전자우편, LEN_전자우편)
            .사용자아이디 = EStr(.사용자아이디, LEN_사용자아이디)
            .사용자암호 = EStr(.사용자암호, LEN_사용자암호)
            .암호힌트1 = EStr(.암호힌트1, LEN_암호힌트1)
            .암호힌트2 = EStr(.암호힌트2, LEN_암호힌트2)
            .메일수신여부 = EStr(.메일수신여부, LEN_메일수신여부)
            .고객등급 = EStr(.고객등급, LEN_고객등급)
            .상태 = EStr(.상태, LEN_상태)
            .고객담당자 = EStr(.고객담당자, LEN_고객담당자)
            .상호 = EStr(.상호, LEN_상호)
            .사업자번호 = EStr(.사업자번호, LEN_사업자번호)
            .대표자명 = EStr(.대표자명, LEN_대표자명)
            .대표자내선번호 = EStr(.대표자내선번호, LEN_대표자내선번호)
            .대표자긴급전화 = EStr(.대표자긴급전화, LEN_대표자긴급전화)
            .대표자전자우편 = EStr(.대표자전자우편, LEN_대표자전자우편)

            .사업장우편번호 = EStr(.사업장우편번호, LEN_사업장우편번호)
            .사업장주소 = EStr(.사업장주소, LEN_사업장주소)
            .사업장상가명_동 = EStr(.사업장상가명_동, LEN_사업장상가명_동)
            .업태 = EStr(.업태, LEN_업태)
            .업종 = EStr(.업종, LEN_업종)
            .담당자명 = EStr(.담당자명, LEN_담당자명)
            .담당자내선번호 = EStr(.담당자내선번호, LEN_담당자내선번호)
            .담당자긴급전화 = EStr(.담당자긴급전화, LEN_담당자긴급전화)
            .담당자전자우편 = EStr(.담당자전자우편, LEN_담당자전자우편)
            .주거래품목 = EStr(.주거래품목, LEN_주거래품목)
            .홈페이지 = EStr(.홈페이지, LEN_홈페이지)
            .비고 = EStr(.비고, LEN_비고)
            .폐기여부 = EStr(.폐기여부, LEN_폐기여부)

            .등록자 = EStr(.등록자, LEN_등록자)
            .최종수정자 = EStr(.최종수정자, LEN_최종수정자)
        End With

    End Sub

    ''' <summary>
    ''' Builds a new customer code from the current date plus a serial number, retrying until no row
    ''' already uses it. It opens its own command and does not take part in any caller-supplied
    ''' transaction.
    ''' </summary>
    Public Shared Function get신규거래처코드() As String
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Call setodbcCmd(odbcCmd, odbcRd)
        Dim ID As Integer
        Dim strSQL As String
        Dim strID As String
        Dim strCode As String
        ' Each pass draws a fresh serial from getMaxID거래처마스터, so every collision uses up a number.
        ' The loop ends only when the lookup returns no row. An exception from the serial issuer
        ' propagates out of this method unhandled.
        Do While True
            ID = getMaxID거래처마스터()
            strID = Format(ID, "0000")
            ' The first letter is Chr((year − 1995) Mod 26 + 65) and the second is Chr(month +
            ' 64), followed by the two-digit day and the serial padded to four digits. Example: a
            ' year 29 after 1995 gives 29 Mod 26 = 3, so 68 = 'D'; month 3 gives 'C'; day 5 gives
            ' "05"; serial 42 gives "0042". The result is "DC050042". A serial of 10000 or more
            ' adds a fifth digit, which still fits the 32-character column.
            strCode = Chr((Date.Now.Year - 1995) Mod 26 + 65) & Chr(Date.Now.Month + 64) & Format(Date.Now.Day, "00") & strID
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' Looks the candidate up through the mapped code column, so it checks the mapped
                ' table rather than assuming the default column name.
                strSQL = "SELECT " & .거래처코드 & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                strSQL = strSQL & " WHERE " & .거래처코드 & "='" & SqlText(strCode) & "'"
            End With
            odbcCmd.CommandText = strSQL
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows = False Then
                odbcRd.Close()
                Exit Do
            Else
                odbcRd.Close()
            End If
        Loop
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return strCode
    End Function
    ''' <summary>
    ''' read레코드 → get레코드() → get레코드(Me.거래처코드) → get레코드_internal on the global connection and
    ''' transaction. All three give the same result and differ only in where the code and connection
    ''' come from.
    ''' </summary>
    Public Function read레코드() As Boolean
        Return get레코드()
    End Function

    Public Function get레코드() As Boolean
        Return get레코드(Me.거래처코드)
    End Function
    ''' <summary>
    ''' Uses g_odbcConnection and g_odbcTrans, so the read runs inside whatever global transaction
    ''' is open and can see its uncommitted rows.
    ''' </summary>
    Public Function get레코드(ByVal str거래처코드 As String) As Boolean
        Return get레코드_internal(g_odbcConnection, g_odbcTrans, str거래처코드)
    End Function
    ''' <summary>
    ''' Lets a caller run the main-row read on its own connection and transaction. The helper loads
    ''' that follow use their own methods and are not given this connection.
    ''' </summary>
    Public Function get레코드(ByRef odbcConnection As OdbcConnection, ByRef odbcTrans As OdbcTransaction, ByVal str거래처코드 As String) As Boolean
        Return get레코드_internal(odbcConnection, odbcTrans, str거래처코드)
    End Function
    ''' <summary>
    ''' Loads one customer into this instance. It sets the code, clears the data fields, reads the
    ''' row, then loads the opening balance, the credit balance and the credit limit. The return
    ''' value reflects only the helper loads: if no row matches, the fields keep their initData
    ''' defaults and True can still come back. Check ID or 거래처명 to tell whether the row exists.
    ''' </summary>
    Private Function get레코드_internal(ByRef odbcConnection As OdbcConnection, ByRef odbcTrans As OdbcTransaction, ByVal str거래처코드 As String) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            ' The code is stored before initData runs because initData does not touch key fields.
            ' The helper objects below receive the same str거래처코드.
            If Me.거래처코드 <> str거래처코드 Then
                Me.거래처코드 = str거래처코드
            End If
            Call initData() '자료를 클리어하고 다시 채움.
            Dim strQuery As String
            Dim strFields As String
            Dim strCondition As String
            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.Connection = odbcConnection
            odbcCmd.Transaction = odbcTrans
            ' In mapped mode the select list comes from the mapping with no prefix, and the mapped
            ' code column is compared. Otherwise the default table is read with select *. Either
            ' way, the reads below find columns by fixed names.
            If Common.g_작업환경.DB분리여부_거래처마스터 Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    strFields = .getSelectFields거래처마스터("")
                    strQuery = "select " & strFields & " from " & cls거래처마스터.TBLNAME_거래처마스터 & " where " & strCondition
                    strQuery = strQuery & .거래처코드 & "='" & SqlText(str거래처코드) & "'"
                End With
            Else
                strQuery = "select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " where 거래처코드='" & SqlText(str거래처코드) & "'"
            End If
            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader()

            Dim strDate As String

            If odbcRd.HasRows = True Then
                odbcRd.Read()
                ' GetOrdinal throws when a name is absent from the result. The select list must
                ' therefore expose columns under these exact names, including "id". CInt converts
                ' the text from checknull, so a non-numeric id raises and reaches the Catch.
                Me.ID = CInt(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("id")), "S"))
                Me.거래처구분 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처구분")), "S")
                Me.거래처코드 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처코드")), "S")
                Me.거래처명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처명")), "S")
                Me.주민등록번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주민등록번호")), "S")

                Me.전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전화")), "S")
                Me.긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("긴급전화")), "S")
                Me.팩스 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("팩스")), "S")
                Me.우편번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("우편번호")), "S")
                Me.주소 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주소")), "S")
                Me.상가명_동 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상가명_동")), "S")
                Me.전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전자우편")), "S")
                Me.사용자아이디 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사용자아이디")), "S")
                Me.사용자암호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사용자암호")), "S")
                Me.암호힌트1 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("암호힌트1")), "S")
                Me.암호힌트2 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("암호힌트2")), "S")
                Me.메일수신여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("메일수신여부")), "S")
                ' The two numeric columns go through checknull with the flags "N" and "D" and then
                ' CDbl. The string columns use "S".
                Me.적립포인트 = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("적립포인트")), "N"))
                Me.고객등급 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급")), "S")
                ' Dates are read as text and parsed back with Date.Parse under the current
                ' culture. Empty text, or text that parses to year 1, stores Nothing, which the
                ' builders treat as no date. Any other value is kept as parsed.
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급유효시작일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        Me.고객등급유효시작일자 = Date.Parse(strDate)
                    Else
                        Me.고객등급유효시작일자 = Nothing
                    End If
                Else
                    Me.고객등급유효시작일자 = Nothing
                End If

                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급유효종료일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        Me.고객등급유효종료일자 = Date.Parse(strDate)
                    Else
                        Me.고객등급유효종료일자 = Nothing
                    End If
                Else
                    Me.고객등급유효종료일자 = Nothing
                End If

                Me.상태 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상태")), "S")
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("탈퇴일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        Me.탈퇴일자 = Date.Parse(strDate)
                    Else
                        Me.탈퇴일자 = Nothing
                    End If
                Else
                    Me.탈퇴일자 = Nothing
                End If
                Me.상호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상호")), "S")
                Me.사업자번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업자번호")), "S")

                Me.대표자명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자명")), "S")
                Me.대표자내선번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자내선번호")), "S")
                Me.대표자긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자긴급전화")), "S")
                Me.대표자전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자전자우편")), "S")

                Me.사업장우편번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장우편번호")), "S")
                Me.사업장주소 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장주소")), "S")
                Me.사업장상가명_동 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장상가명_동")), "S")
                Me.업태 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("업태")), "S")
                Me.업종 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("업종")), "S")
                Me.담당자명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자명")), "S")
                Me.담당자내선번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자내선번호")), "S")
                Me.담당자긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자긴급전화")), "S")
                Me.담당자전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자전자우편")), "S")
                Me.주거래품목 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주거래품목")), "S")
                Me.상품dc율 = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품DC율")), "D"))
                Me.홈페이지 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("홈페이지")), "S")
                Me.비고 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("비고")), "S")
                ' 등록일자 has no year-1 check, unlike the dates above. 등록자 is read only inside this
                ' branch, so a row without 등록일자 keeps 등록자 at "" from initData. 최종수정일자 and 최종수정자
                ' below follow the same pairing.
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록일자")), "S")
                If strDate <> "" Then
                    Me.등록일자 = Date.Parse(strDate)
                    Me.등록자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록자")), "S")
                End If
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정일자")), "S")
                If strDate <> "" Then
                    Me.최종수정일자 = Date.Parse(strDate)
                    Me.최종수정자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정자")), "S")
                End If
                Me.폐기여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")
                Me.고객담당자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객담당자")), "S")
            End If
            ' The reader is closed before the helper loads, which each run their own queries.
            odbcRd.Close()
            Me.기초잔액.거래처코드 = str거래처코드
            ' A False from any helper load jumps straight to the release label. Later helpers are
            ' not loaded, and the method returns False.
            b_ret = Me.기초잔액.get기초잔액()
            If b_ret = False Then
                GoTo get레코드_ret
            End If
            b_ret = Me.외상잔액.get거래처외상잔액(str거래처코드)
            If b_ret = False Then
                GoTo get레코드_ret
            End If
            ' If a credit-limit record exists and the mapping has no 고객담당자 column, 고객담당자 is taken
            ' from that record. When the mapping does have the column, the value read from the
            ' master row is kept. This is because, as the existing note says, the credit manager
            ' can differ from the master's.
            With 여신한도
                .거래처코드 = str거래처코드
                If .read레코드() = True Then
                    '여신담당자는 거래처마스터의 고객담당자와 다를수 있다.
                    If Common.g_작업환경.m_cls거래처마스터_필드정보.고객담당자 = "" Then
                        Me.고객담당자 = .고객담당자
                    End If
                End If
            End With
        Catch ex As Exception
            ' On failure the command is released and a new Exception carrying only the original
            ' message is thrown. The original exception type and stack do not reach the caller.
            b_ret = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try
' Reached by normal completion or by the GoTo after a failed helper load. Resources are released
' here once. The Catch path releases and throws before it reaches this point.
get레코드_ret:
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function
    ''' <summary>
    ''' Fills a spreadsheet with customers. Column i shows the result column named
    ''' strFieldsArray(i), for i from 0 to COL_COUNT − 1. str거래처구분 of "" or "0" means all types,
    ''' n최대개수 of 0 means no row cap, and b폐기여부 True lists discarded rows instead of active ones.
    ''' n자료개수 returns the number of rows shown. Errors are shown in a message box and reported as
    ''' False rather than thrown.
    ''' </summary>
    Public Function loadSpread거래처마스터(ByRef spread거래처마스터 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal str거래처구분 As String, ByVal str검색문자 As String, ByVal n최대개수 As Integer, ByRef n자료개수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            Dim strFields As String
            Dim strQuery As String = ""
            Dim strCondition As String = ""
            Dim strTemp As String = ""
            Dim str폐기여부 As String = "N"
            Dim i As Integer
            ' The filter and search inputs are escaped once here, before they are pasted into LIKE
            ' and equality conditions.
            str거래처구분 = SqlText(str거래처구분)
            str검색문자 = SqlText(str검색문자)
            n자료개수 = 0
            If b폐기여부 = True Then
                str폐기여부 = "Y"
            End If
            ' The sheet is cleared, disabled and hidden while rows are added. The lines after the
            ' Try restore Enabled and Visible on both success and failure.
            spread거래처마스터.ActiveSheet.RowCount = 0
            spread거래처마스터.Enabled = False
            spread거래처마스터.Visible = False
            Call setodbcCmd(odbcCmd, odbcRd)
            strFields = ""
            strCondition = ""
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' The type filter is added only when the mapping has a type column and the caller
                ' passes a value other than "" or "0".
                If .거래처구분 <> "" Then
                    If str거래처구분 <> "" And str거래처구분 <> "0" Then
                        If strCondition <> "" Then
                            strCondition = strCondition & " and "
                        End If
                        strCondition = strCondition & " 거래처." & .거래처구분 & "='" & str거래처구분 & "'"
                    End If

                End If
                ' The search text becomes one OR group of LIKE '%text%' tests over every mapped
                ' text column. Example: with only 거래처명 and 전화 mapped and text "kim", the group is
                ' (거래처.<name> like '%kim%' or 거래처.<phone> like '%kim%'), ANDed with any type
                ' filter.
                If str검색문자 <> "" Then
                    strTemp = ""
                    If .거래처명 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .거래처명 & " like '%" & str검색문자 & "%'"
                    End If
                    If .주민등록번호 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .주민등록번호 & " like '%" & str검색문자 & "%'"
                    End If
                    If .전화 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .전화 & " like '%" & str검색문자 & "%'"
                    End If
                    If .긴급전화 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .긴급전화 & " like '%" & str검색문자 & "%'"
                    End If
                    If .팩스 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .팩스 & " like '%" & str검색문자 & "%'"
                    End If
                    If .주소 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .주소 & " like '%" & str검색문자 & "%'"
                    End If
                    If .상가명_동 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .상가명_동 & " like '%" & str검색문자 & "%'"
                    End If
                    If .전자우편 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .전자우편 & " like '%" & str검색문자 & "%'"
                    End If
                    If .사용자아이디 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .사용자아이디 & " like '%" & str검색문자 & "%'"
                    End If
                    If .고객등급 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .고객등급 & " like '%" & str검색문자 & "%'"
                    End If
                    If .상태 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .상태 & " like '%" & str검색문자 & "%'"
                    End If
                    If .상호 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .상호 & " like '%" & str검색문자 & "%'"
                    End If
                    If .사업자번호 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .사업자번호 & " like '%" & str검색문자 & "%'"
                    End If
                    If .사업장주소 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .사업장주소 & " like '%" & str검색문자 & "%'"
                    End If
                    If .사업장상가명_동 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .사업장상가명_동 & " like '%" & str검색문자 & "%'"
                    End If
                    If .업태 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .업태 & " like '%" & str검색문자 & "%'"
                    End If
                    If .업종 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .업종 & " like '%" & str검색문자 & "%'"
                    End If
                    If .주거래품목 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .주거래품목 & " like '%" & str검색문자 & "%'"
                    End If
                    If .대표자명 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .대표자명 & " like '%" & str검색문자 & "%'"
                    End If
                    If .담당자명 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .담당자명 & " like '%" & str검색문자 & "%'"
                    End If
                    If .홈페이지 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .홈페이지 & " like '%" & str검색문자 & "%'"
                    End If
                    If .비고 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .비고 & " like '%" & str검색문자 & "%'"
                    End If
                    If strCondition <> "" Then
                        strCondition = strCondition & " and "
                    End If
                    If strTemp <> "" Then
                        strCondition = strCondition & "(" & strTemp & ")"
                    End If
                End If
                ' Whenever the discard column is mapped, the filter compares it to 'N', or to 'Y'
                ' when b폐기여부 is True.
                If .폐기여부 <> "" Then
                    If strCondition <> "" Then
                        strCondition = strCondition & " and "
                    End If
                    strCondition = strCondition & " 거래처." & .폐기여부 & "='" & str폐기여부 & "'"
                End If
            End With

            Dim strCondition_cnt As String
            ' Example of the finished clause: " where  거래처.<type>='2' and (…) and
            ' 거래처.<discard>='N'". The counting copy below reuses it unchanged.
            If strCondition <> "" Then
                strCondition = " where " & strCondition
            End If
            strQuery = ""
            strCondition_cnt = ""
            strTemp = ""
            Dim strLimit As String = ""
            Dim strTop As String = ""
            ' With a cap of 100, MySQL gets " LIMIT 100 " appended after the conditions. Other
            ' databases get " TOP 100 " right after select.
            If n최대개수 <> 0 Then
                If g_작업환경.DB종류 = "MYSQL" Then
                    strLimit = " LIMIT " & CStr(n최대개수) & " "
                Else
                    strTop = " TOP " & CStr(n최대개수) & " "
                End If
            End If

            strCondition_cnt = strCondition

            Dim 거래처필드 As cls거래처마스터_필드정보
            거래처필드 = Common.g_작업환경.m_cls거래처마스터_필드정보
            ' The "거래처." prefix matches the table alias used in the FROM clause and in the
            ' conditions above.
            strFields = 거래처필드.getSelectFields거래처마스터("거래처.")
            strQuery = "select " & strTop & strFields & vbCrLf
            ' The balance is receivables minus payables. Example: 외상매출차변 500 and 외상매출대변 200 give
            ' 300; 외상매입대변 150 and 외상매입차변 50 give 100; the result is 외상잔액 200.
            strQuery = strQuery & ", ((원장.외상매출차변-원장.외상매출대변) - (원장.외상매입대변-원장.외상매입차변)) as 외상잔액" & vbCrLf
            strQuery = strQuery & " from " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처" & vbCrLf
            ' The LEFT JOIN keeps customers with no ledger row for the current base date
            ' (cls기준일자종류.현재) and 자료종류 '4'. Their 외상잔액 comes back NULL and goes through checknull
            ' with "D".
            strQuery = strQuery & " left join " & cls거래처원장.TBLNAME_거래처원장 & " 원장 on 거래처." & 거래처필드.거래처코드 & "=원장.거래처코드"
            strQuery = strQuery & "    and 원장.거래일자=" & DATE_QT & cls기준일자종류.현재 & DATE_QT
            strQuery = strQuery & "    and 원장.자료종류='4'" & vbCrLf
            ' spread의 필드명과 검색결과 테이블의 필드명은 같은 이름으로 부여하고 있음
            strQuery = strQuery & strCondition_cnt & strLimit

            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader
            Dim strFIELD_NAME As String
            Dim strVal As String
            Dim j As Integer = 0
            Dim 외상잔액 As Double
            Dim str외상잔액 As String
            Do While odbcRd.Read = True
                ' AddRows(j, 1) inserts at index j. Since j always equals the current row count,
                ' each row is appended at the end.
                spread거래처마스터.ActiveSheet.AddRows(j, 1)
                For i = 0 To COL_COUNT - 1
                    strFIELD_NAME = strFieldsArray(i)
                    ' The 외상잔액 column is formatted with format_internal and colored: red when
                    ' positive, blue when negative, default color at exactly 0. Every other column
                    ' is copied as text.
                    If strFIELD_NAME = "외상잔액" Then
                        외상잔액 = CDbl(checknull(odbcRd.Item(strFieldsArray(i)), "D"))
                        str외상잔액 = cls작업환경.format_internal(외상잔액)
                        If 외상잔액 > 0 Then
                            spread거래처마스터.ActiveSheet.Cells(j, i).ForeColor = Color.Red
                        ElseIf 외상잔액 < 0 Then
                            spread거래처마스터.ActiveSheet.Cells(j, i).ForeColor = Color.Blue
                        End If
                        strVal = str외상잔액
                    Else
                        strVal = checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S")
                    End If
                    spread거래처마스터.ActiveSheet.Cells(j, i).Text = strVal
                Next
                j = j + 1
            Loop
            ' n자료개수 counts rows actually added, which is at most n최대개수 when a cap is set.
            n자료개수 = j
            odbcRd.Close()
        Catch ex As Exception
            spread거래처마스터.Cursor = Cursors.Default
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            ' This catch shows the full exception text and returns False without rethrowing,
            ' unlike the other methods here.
            b_ret = False
        End Try
        ' This method releases the reader and command by hand rather than through resetodbcCmd. It
        ' closes the reader only if still open and disposes the command when one exists.
        If odbcRd Is Nothing = False Then
            If odbcRd.IsClosed = False Then
                odbcRd.Close()
            End If
        End If
        If odbcCmd Is Nothing = False Then
            odbcCmd.Dispose()
        End If
        spread거래처마스터.Enabled = True
        spread거래처마스터.Visible = True
        Return b_ret
    End Function
    ''' <summary>
    ''' Fills a lookup list sorted by the mapped 거래처명 column. It searches five columns, has no type
    ''' filter and no row cap, and fills special display columns. n결과_자료개수 returns the row count.
    ''' Failures are rethrown after the cursor is reset.
    ''' </summary>
    Public Function loadSpread거래처리스트(ByRef spread거래처리스트 As FarPoint.Win.Spread.FpSpread, ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, ByVal str검색문자 As String, ByRef n결과_자료개수 As Integer, Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            Dim strFields As String
            Dim strQuery As String
            Dim strCondition As String
            Dim strTemp As String
            Dim str폐기여부 As String = "N"
            Dim i As Integer, j As Integer
            Dim strVal As String
            str검색문자 = SqlText(str검색문자)
            If b폐기여부 = True Then
                str폐기여부 = "Y"
            End If
            spread거래처리스트.ActiveSheet.RowCount = 0
            n결과_자료개수 = 0
            spread거래처리스트.Cursor = Cursors.WaitCursor

            Call setodbcCmd(odbcCmd, odbcRd)
            strCondition = ""
            Dim FIELD_NAME As String
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                ' The search covers code, name, 상호, 사용자아이디 and 대표자명. Each is included only when
                ' mapped and combined with OR, as in loadSpread거래처마스터.
                If str검색문자 <> "" Then
                    strTemp = ""
                    If .거래처코드 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .거래처코드 & " like '%" & str검색문자 & "%'"
                    End If
                    If .거래처명 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .거래처명 & " like '%" & str검색문자 & "%'"
                    End If
                    If .상호 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .상호 & " like '%" & str검색문자 & "%'"
                    End If
                    If .사용자아이디 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .사용자아이디 & " like '%" & str검색문자 & "%'"
                    End If
                    If .대표자명 <> "" Then
                        If strTemp <> "" Then
                            strTemp = strTemp & " or "
                        End If
                        strTemp = strTemp & "거래처." & .대표자명 & " like '%" & str검색문자 & "%'"
                    End If
                    If strTemp <> "" Then
                        If strCondition <> "" Then
                            strCondition = strCondition & " and "
                        End If
                        strCondition = strCondition & "(" & strTemp & ")"
                    End If
                End If
                If .폐기여부 <> "" Then
                    If strCondition <> "" Then
                        strCondition = strCondition & " and "
                    End If
                    strCondition = strCondition & " 거래처." & .폐기여부 & "='" & str폐기여부 & "'"
                End If

                If strCondition <> "" Then
                    strCondition = " where " & strCondition
                End If
                Dim strCondition_cnt As String
                strCondition_cnt = strCondition
                strFields = .getSelectFields거래처마스터("거래처.")
                ' The type table is joined only when the mapping has a type column, which is what
                ' makes 거래처구분명 available in the result.
                If .거래처구분 <> "" Then
                    strQuery = "select " & strFields & ", 구분.거래처구분명, (원장.외상매출차변-원장.외상매출대변) as 외상매출잔액"
                    strQuery = strQuery & ", (원장.외상매입대변-원장.외상매입차변) as 외상매입잔액"
                    strQuery = strQuery & " from " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 "
                    strQuery = strQuery & " left join " & cls거래처구분.TBLNAME_거래처구분 & " as 구분 on 거래처." & .거래처구분 & "=구분.거래처구분"
                Else
                    strQuery = "select " & strFields & ", (원장.외상매출차변-원장.외상매출대변) as 외상매출잔액"
                    strQuery = strQuery & ", (원장.외상매입대변-원장.외상매입차변) as 외상매입잔액"
                    strQuery = strQuery & " from " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 "
                End If
                ' Both balances come from the ledger row for the current base date and 자료종류 '4'.
                ' 외상매출잔액 = 차변 − 대변 on sales, and 외상매입잔액 = 대변 − 차변 on purchases. Example: 매출차변 1000
                ' and 매출대변 400 give 600.
                strQuery = strQuery & " left join " & cls거래처원장.TBLNAME_거래처원장 & " 원장"
                strQuery = strQuery & "   on 거래처." & .거래처코드 & "=원장.거래처코드"
                strQuery = strQuery & "       and 원장.자료종류='4'"
                strQuery = strQuery & "       and 원장.거래일자=" & DATE_QT & cls기준일자종류.현재 & DATE_QT
                strQuery = strQuery & strCondition_cnt
                strQuery = strQuery & " ORDER BY 거래처." & .거래처명
            End With
            odbcCmd.CommandText = strQuery

            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows = True Then
                ' If no rows come back, the sheet stays empty and the count stays 0 from the reset
                ' above.
                j = 0
                Do While odbcRd.Read()
                    spread거래처리스트.ActiveSheet.AddRows(j, 1)
                    For i = 0 To COL_COUNT - 1
                        strVal = ""
                        FIELD_NAME = strFieldsArray(i)
                        ' The type cell shows "name=code", e.g. "Retail=1". In mapped mode with no
                        ' type column the cell is left blank. Otherwise 거래처구분명 must be present in
                        ' the result.
                        If FIELD_NAME = "거래처구분" Then
                            If Common.g_작업환경.DB분리여부_거래처마스터 = True Then
                                If Common.g_작업환경.m_cls거래처마스터_필드정보.거래처구분 <> "" Then
                                    strVal = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처구분명")), "S") & "=" & checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S")
                                Else
                                    strVal = ""
                                End If
                            Else
                                strVal = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처구분명")), "S") & "=" & checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S")
                            End If
                        ElseIf FIELD_NAME = "외상매출금" Then
                            ' The spreadsheet names 외상매출금 and 외상매입금 are taken from the computed
                            ' columns 외상매출잔액 and 외상매입잔액, formatted with format_internal.
                            strVal = cls작업환경.format_internal(CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매출잔액")), "D")))
                        ElseIf FIELD_NAME = "외상매입금" Then
                            strVal = cls작업환경.format_internal(CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("외상매입잔액")), "D")))
                        ElseIf FIELD_NAME = "긴급전화" Then
                            strVal = checknull(odbcRd.Item(strFieldsArray(i)), "S")
                            If strVal = "" Then
                                strVal = checknull(odbcRd.Item("전화"), "S")
                            End If
                        Else
                            ' An empty name in strFieldsArray leaves that cell blank, so a
                            ' spreadsheet column need not correspond to a result column.
                            If strFieldsArray(i) <> "" Then
                                strVal = checknull(odbcRd.GetValue(odbcRd.GetOrdinal(strFieldsArray(i))), "S")
                            End If
                        End If
                        spread거래처리스트.ActiveSheet.Cells(j, i).Text = strVal
                    Next
                    j = j + 1
                Loop
                n결과_자료개수 = j
            End If
            odbcRd.Close()
        Catch ex As Exception
            b_ret = False
            spread거래처리스트.Cursor = Cursors.Default
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)
        spread거래처리스트.Cursor = Cursors.Default
        Return b_ret
    End Function
    ''' <summary>
    ''' Loads the customer named by 거래처.거래처코드 into the object passed in, not into this instance. It
    ''' runs the same column reads and date rules as get레코드_internal on the command's default
    ''' connection. It loads 기초잔액 and 외상잔액, but not 여신한도 or the 고객담당자 fallback.
    ''' </summary>
    Public Function get거래처마스터레코드(ByRef 거래처 As cls거래처마스터) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim b_ret As Boolean = True

        Try
            거래처.initData()

            Call setodbcCmd(odbcCmd, odbcRd)
            Dim strQuery As String
            Dim strFields As String
            Dim strDate As String
            If Common.g_작업환경.DB분리여부_거래처마스터 = True Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    strFields = .getSelectFields거래처마스터("")
                    strQuery = "select " & strFields & " from " & cls거래처마스터.TBLNAME_거래처마스터 & " where " & .거래처코드 & "='" & SqlText(거래처.거래처코드) & "'"
                End With
            Else
                strQuery = "select * from " & cls거래처마스터.TBLNAME_거래처마스터 & " where 거래처코드='" & SqlText(거래처.거래처코드) & "'"
            End If
            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader()

            If odbcRd.HasRows = True Then
                odbcRd.Read()
                거래처.ID = CInt(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("id")), "S"))
                거래처.거래처구분 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처구분")), "S")
                거래처.거래처코드 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처코드")), "S")
                거래처.거래처명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("거래처명")), "S")
                거래처.주민등록번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주민등록번호")), "S")

                거래처.전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전화")), "S")
                거래처.긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("긴급전화")), "S")
                거래처.팩스 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("팩스")), "S")
                거래처.우편번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("우편번호")), "S")
                거래처.주소 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주소")), "S")
                거래처.상가명_동 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상가명_동")), "S")
                거래처.전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("전자우편")), "S")
                거래처.사용자아이디 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사용자아이디")), "S")
                거래처.사용자암호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사용자암호")), "S")
                거래처.암호힌트1 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("암호힌트1")), "S")
                거래처.암호힌트2 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("암호힌트2")), "S")
                거래처.메일수신여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("메일수신여부")), "S")
                거래처.적립포인트 = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("적립포인트")), "N"))
                거래처.고객등급 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급")), "S")
                ' Same rule as the instance read: an empty or year-1 date becomes Nothing, and any
                ' other value is parsed under the current culture.
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급유효시작일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        거래처.고객등급유효시작일자 = Date.Parse(strDate)
                    Else
                        거래처.고객등급유효시작일자 = Nothing
                    End If
                Else
                    거래처.고객등급유효시작일자 = Nothing
                End If

                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객등급유효종료일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        거래처.고객등급유효종료일자 = Date.Parse(strDate)
                    Else
                        거래처.고객등급유효종료일자 = Nothing
                    End If
                Else
                    거래처.고객등급유효종료일자 = Nothing
                End If

                거래처.상태 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상태")), "S")
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("탈퇴일자")), "S")
                If strDate <> "" Then
                    If Date.Parse(strDate).Year <> 1 Then
                        거래처.탈퇴일자 = Date.Parse(strDate)
                    Else
                        거래처.탈퇴일자 = Nothing
                    End If
                Else
                    거래처.탈퇴일자 = Nothing
                End If
                거래처.상호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상호")), "S")
                거래처.사업자번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업자번호")), "S")

                거래처.대표자명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자명")), "S")
                거래처.대표자내선번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자내선번호")), "S")
                거래처.대표자긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자긴급전화")), "S")
                거래처.대표자전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("대표자전자우편")), "S")

                거래처.사업장우편번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장우편번호")), "S")
                거래처.사업장주소 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장주소")), "S")
                거래처.사업장상가명_동 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("사업장상가명_동")), "S")
                거래처.업태 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("업태")), "S")
                거래처.업종 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("업종")), "S")
                거래처.담당자명 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자명")), "S")
                거래처.담당자내선번호 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자내선번호")), "S")
                거래처.담당자긴급전화 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자긴급전화")), "S")
                거래처.담당자전자우편 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("담당자전자우편")), "S")
                거래처.주거래품목 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("주거래품목")), "S")
                거래처.상품dc율 = CDbl(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("상품DC율")), "D"))
                거래처.홈페이지 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("홈페이지")), "S")
                거래처.비고 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("비고")), "S")
                ' 등록자 and 최종수정자 are read only when their date columns have text, as in
                ' get레코드_internal.
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록일자")), "S")
                If strDate <> "" Then
                    거래처.등록일자 = Date.Parse(strDate)
                    거래처.등록자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("등록자")), "S")
                End If
                strDate = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정일자")), "S")
                If strDate <> "" Then
                    거래처.최종수정일자 = Date.Parse(strDate)
                    거래처.최종수정자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("최종수정자")), "S")
                End If
                거래처.폐기여부 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("폐기여부")), "S")
                거래처.고객담당자 = checknull(odbcRd.GetValue(odbcRd.GetOrdinal("고객담당자")), "S")
            End If
            odbcRd.Close()
            거래처.기초잔액.거래처코드 = 거래처.거래처코드
            ' Helper loads run on the target object's own helpers. A False result jumps to the
            ' release label, as in the instance read.
            b_ret = 거래처.기초잔액.get기초잔액()
            If b_ret = False Then
                GoTo get거래처마스터레코드_ret
            End If
            b_ret = 거래처.외상잔액.get거래처외상잔액(거래처.거래처코드)
            If b_ret = False Then
                GoTo get거래처마스터레코드_ret
            End If
        Catch ex As Exception
            b_ret = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try
get거래처마스터레코드_ret:
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function

    ''' <summary>
    ''' Finds the code of the first row whose name equals str거래처명. str거래처코드 is cleared first, so no
    ''' match returns True with "". When several customers share a name, the row returned is
    ''' whichever the database yields first.
    ''' </summary>
    Public Function get거래처코드(ByVal str거래처명 As String, ByRef str거래처코드 As String) As Boolean
        Dim b_ret As Boolean = True
        str거래처코드 = ""
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            Dim strQuery As String
            If Common.g_작업환경.DB분리여부_거래처마스터 = True Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    strQuery = "select " & .거래처코드
                    ' When the mapped column name differs, it is aliased as 거래처코드 so that
                    ' Item("거래처코드") below works under any mapping.
                    If .거래처코드 <> "거래처코드" Then
                        strQuery = strQuery & " as 거래처코드"
                    End If
                    strQuery = strQuery & " from " & cls거래처마스터.TBLNAME_거래처마스터
                    strQuery = strQuery & " where " & .거래처명 & "='" & SqlText(str거래처명) & "'"
                End With
            Else
                strQuery = "select 거래처코드 from " & cls거래처마스터.TBLNAME_거래처마스터 & " where 거래처명='" & SqlText(str거래처명) & "'"
            End If
            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows = True Then
                odbcRd.Read()
                str거래처코드 = checknull(odbcRd.Item("거래처코드"), "S")
            End If
            odbcRd.Close()

        Catch ex As Exception
            b_ret = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function
    'Public member변수를 읽어서 필드명열(INSERT필드명열)과 값열을 구성
    Private Function getInsertFields거래처마스터(ByVal strPrefix As String, ByRef 거래처 As cls거래처마스터, ByRef strValues As String)
        Dim strFields As String = ""
        Try
            Dim 거래처필드 As cls거래처마스터_필드정보
            ' ID필드는 자동일련번호가 부여된다
            거래처필드 = Common.g_작업환경.m_cls거래처마스터_필드정보
            strFields = ""
            strValues = ""
            ' Each block adds a comma only when its list is not empty, and appends to both lists
            ' together. A field skipped because it is unmapped therefore never shifts the
            ' column/value pairing.
            If 거래처필드.거래처구분 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.거래처구분

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.거래처구분) & "'"
            End If
            If 거래처필드.거래처코드 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.거래처코드

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.거래처코드) & "'"
            End If
            If 거래처필드.거래처명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.거래처명

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.거래처명) & "'"
            End If
            If 거래처필드.주민등록번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.주민등록번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.주민등록번호) & "'"
            End If
            If 거래처필드.전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.전화

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.전화) & "'"
            End If
            If 거래처필드.긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.긴급전화

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.긴급전화) & "'"
            End If
            If 거래처필드.팩스 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.팩스

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.팩스) & "'"
            End If
            If 거래처필드.우편번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.우편번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.우편번호) & "'"
            End If
            If 거래처필드.주소 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.주소

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.주소) & "'"
            End If
            If 거래처필드.상가명_동 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.상가명_동

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.상가명_동) & "'"
            End If
            If 거래처필드.전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.전자우편

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.전자우편) & "'"
            End If
            If 거래처필드.사용자아이디 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사용자아이디

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사용자아이디) & "'"
            End If

            If 거래처필드.사용자암호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사용자암호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사용자암호) & "'"
            End If

            If 거래처필드.암호힌트1 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.암호힌트1

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.암호힌트1) & "'"
            End If

            If 거래처필드.암호힌트2 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.암호힌트2

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.암호힌트2) & "'"
            End If

            If 거래처필드.메일수신여부 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.메일수신여부

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.메일수신여부) & "'"
            End If
            If 거래처필드.적립포인트 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.적립포인트

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                ' Numbers go through checknull with "N" and are concatenated without quotes, so
                ' their text must be a valid SQL numeric literal.
                strValues = strValues & checknull(거래처.적립포인트, "N")
            End If
            If 거래처필드.고객등급 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.고객등급

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.고객등급) & "'"
            End If
            ' Dates are included only when mapped and not year 1. These two grade dates use
            ' ToShortDateString on every database type. 탈퇴일자 and 등록일자 below switch format by DB종류.
            If 거래처필드.고객등급유효시작일자 <> "" And 거래처.고객등급유효시작일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.고객등급유효시작일자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & DATE_QT & 거래처.고객등급유효시작일자.ToShortDateString & DATE_QT

            End If
            If 거래처필드.고객등급유효종료일자 <> "" And 거래처.고객등급유효종료일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.고객등급유효종료일자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & DATE_QT & 거래처.고객등급유효종료일자.ToShortDateString & DATE_QT

            End If
            If 거래처필드.상태 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.상태

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.상태) & "'"
            End If
            If 거래처필드.탈퇴일자 <> "" And 거래처.탈퇴일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.탈퇴일자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                ' MySQL gets the culture's short date. Other databases get ToString("u"), the
                ' sortable yyyy-MM-dd HH:mm:ssZ pattern with the time unconverted, with Z removed
                ' to leave yyyy-MM-dd HH:mm:ss.
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strValues = strValues & DATE_QT & 거래처.탈퇴일자.ToShortDateString & DATE_QT
                Else
                    strValues = strValues & DATE_QT & 거래처.탈퇴일자.ToString("u").Replace("Z", "") & DATE_QT
                End If
            End If
            If 거래처필드.고객담당자 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.고객담당자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.고객담당자) & "'"
            End If
            If 거래처필드.폐기여부 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.폐기여부

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.폐기여부) & "'"
            End If
            ' 상호 is skipped when it maps to the same column as 거래처명, so one column is not named
            ' twice in the same INSERT. The three 사업장 fields below apply the same check against
            ' their non-business counterparts.
            If 거래처필드.상호 <> "" And 거래처필드.상호 <> 거래처필드.거래처명 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.상호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.상호) & "'"
            End If
            If 거래처필드.사업자번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사업자번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사업자번호) & "'"
            End If
            If 거래처필드.사업장우편번호 <> "" And 거래처필드.사업장우편번호 <> 거래처필드.우편번호 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사업장우편번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사업장우편번호) & "'"
            End If
            If 거래처필드.사업장주소 <> "" And 거래처필드.사업장주소 <> 거래처필드.주소 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사업장주소

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사업장주소) & "'"
            End If
            If 거래처필드.사업장상가명_동 <> "" And 거래처필드.사업장상가명_동 <> 거래처필드.상가명_동 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.사업장상가명_동

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.사업장상가명_동) & "'"
            End If
            If 거래처필드.업태 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.업태

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.업태) & "'"
            End If
            If 거래처필드.업종 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.업종

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.업종) & "'"
            End If
            If 거래처필드.주거래품목 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.주거래품목

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.주거래품목) & "'"
            End If
            If 거래처필드.상품dc율 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.상품dc율

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & checknull(거래처.상품dc율, "N")
            End If
            If 거래처필드.홈페이지 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.홈페이지

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.홈페이지) & "'"
            End If
            If 거래처필드.비고 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.비고

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.비고) & "'"
            End If
            If 거래처필드.대표자명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.대표자명

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.대표자명) & "'"
            End If
            If 거래처필드.대표자내선번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.대표자내선번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.대표자내선번호) & "'"
            End If
            If 거래처필드.대표자긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.대표자긴급전화

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.대표자긴급전화) & "'"
            End If
            If 거래처필드.대표자전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.대표자전자우편

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.대표자전자우편) & "'"
            End If
            If 거래처필드.담당자명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.담당자명

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.담당자명) & "'"
            End If
            If 거래처필드.담당자내선번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.담당자내선번호

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.담당자내선번호) & "'"
            End If
            If 거래처필드.담당자긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.담당자긴급전화

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.담당자긴급전화) & "'"
            End If
            If 거래처필드.담당자전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.담당자전자우편

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.담당자전자우편) & "'"
            End If
            ' 등록일자 and 등록자 are written only here. The update builder never touches them, so they
            ' keep their insert values.
            If 거래처필드.등록일자 <> "" And 거래처.등록일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.등록일자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strValues = strValues & DATE_QT & 거래처.등록일자.ToShortDateString & DATE_QT
                Else
                    strValues = strValues & DATE_QT & 거래처.등록일자.ToString("u").Replace("Z", "") & DATE_QT
                End If
            End If
            If 거래처필드.등록자 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & strPrefix & 거래처필드.등록자

                If strValues <> "" Then
                    strValues = strValues & ","
                End If
                strValues = strValues & "'" & SqlText(거래처.등록자) & "'"
            End If
        Catch ex As Exception
            strFields = ""
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return strFields
    End Function

    ''' <summary>
    ''' Builds "column='value'" assignments for UPDATE from the same mapping and skip rules as the
    ''' insert builder. 거래처코드 is left out because it is the WHERE key, 등록일자/등록자 are left out, and
    ''' 최종수정일자/최종수정자 are added. Example: "거래처명='ABC',전화='0212'". On an exception the message is
    ''' shown and the partial text is returned.
    ''' </summary>
    Private Function getUpdateFields거래처마스터(ByVal 거래처 As cls거래처마스터) As String
        Dim strFields As String = ""
        Try
            Dim 거래처필드 As cls거래처마스터_필드정보
            거래처필드 = Common.g_작업환경.m_cls거래처마스터_필드정보
            strFields = ""
            If 거래처필드.거래처구분 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.거래처구분 & "='" & SqlText(거래처.거래처구분) & "'"
            End If
            If 거래처필드.거래처명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.거래처명 & "='" & SqlText(거래처.거래처명) & "'"
            End If
            If 거래처필드.주민등록번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.주민등록번호 & "='" & SqlText(거래처.주민등록번호) & "'"
            End If

            If 거래처필드.전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.전화 & "='" & SqlText(거래처.전화) & "'"
            End If
            If 거래처필드.긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.긴급전화 & "='" & SqlText(거래처.긴급전화) & "'"
            End If

            If 거래처필드.팩스 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.팩스 & "='" & SqlText(거래처.팩스) & "'"
            End If
            If 거래처필드.우편번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.우편번호 & "='" & SqlText(거래처.우편번호) & "'"
            End If
            If 거래처필드.주소 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.주소 & "='" & SqlText(거래처.주소) & "'"
            End If
            If 거래처필드.상가명_동 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.상가명_동 & "='" & SqlText(거래처.상가명_동) & "'"
            End If
            If 거래처필드.전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.전자우편 & "='" & SqlText(거래처.전자우편) & "'"
            End If
            If 거래처필드.사용자아이디 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사용자아이디 & "='" & SqlText(거래처.사용자아이디) & "'"
            End If
            If 거래처필드.사용자암호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사용자암호 & "='" & SqlText(거래처.사용자암호) & "'"
            End If
            If 거래처필드.암호힌트1 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.암호힌트1 & "='" & SqlText(거래처.암호힌트1) & "'"
            End If
            If 거래처필드.암호힌트2 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.암호힌트2 & "='" & SqlText(거래처.암호힌트2) & "'"
            End If
            If 거래처필드.메일수신여부 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.메일수신여부 & "='" & SqlText(거래처.메일수신여부) & "'"
            End If
            If 거래처필드.적립포인트 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                ' CStr formats the Double with the current culture, and the result is pasted
                ' unquoted as the numeric literal.
                strFields = strFields & 거래처필드.적립포인트 & " = " & CStr(거래처.적립포인트)
            End If
            If 거래처필드.고객등급 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.고객등급 & "='" & SqlText(거래처.고객등급) & "'"
            End If
            If 거래처필드.고객등급유효시작일자 <> "" And 거래처.고객등급유효시작일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                ' The update builder picks the date format by DB종류 for every date, including the
                ' two grade dates that the insert builder always writes as short dates.
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strFields = strFields & 거래처필드.고객등급유효시작일자 & "=" & DATE_QT & 거래처.고객등급유효시작일자.ToShortDateString & DATE_QT
                Else
                    strFields = strFields & 거래처필드.고객등급유효시작일자 & "=" & DATE_QT & 거래처.고객등급유효시작일자.ToString("u").Replace("Z", "") & DATE_QT
                End If
            End If
            If 거래처필드.고객등급유효종료일자 <> "" And 거래처.고객등급유효종료일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strFields = strFields & 거래처필드.고객등급유효종료일자 & "=" & DATE_QT & 거래처.고객등급유효종료일자.ToShortDateString & DATE_QT
                Else
                    strFields = strFields & 거래처필드.고객등급유효종료일자 & "=" & DATE_QT & 거래처.고객등급유효종료일자.ToString("u").Replace("Z", "") & DATE_QT
                End If

            End If
            If 거래처필드.상태 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.상태 & "='" & SqlText(거래처.상태) & "'"
            End If
            If 거래처필드.탈퇴일자 <> "" And 거래처.탈퇴일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strFields = strFields & 거래처필드.탈퇴일자 & "=" & DATE_QT & 거래처.탈퇴일자.ToShortDateString & DATE_QT
                Else
                    strFields = strFields & 거래처필드.탈퇴일자 & "=" & DATE_QT & 거래처.탈퇴일자.ToString("u").Replace("Z", "") & DATE_QT
                End If

            End If
            If 거래처필드.고객담당자 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.고객담당자 & "='" & SqlText(거래처.고객담당자) & "'"
            End If
            If 거래처필드.폐기여부 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.폐기여부 & "='" & SqlText(거래처.폐기여부) & "'"
            End If

            ' The same duplicate-column guard as the insert builder keeps one column from being
            ' assigned twice in the SET list.
            If 거래처필드.상호 <> "" And 거래처필드.상호 <> 거래처필드.거래처명 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.상호 & "='" & SqlText(거래처.상호) & "'"
            End If
            If 거래처필드.사업자번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사업자번호 & "='" & SqlText(거래처.사업자번호) & "'"
            End If
            If 거래처필드.사업장우편번호 <> "" And 거래처필드.사업장우편번호 <> 거래처필드.우편번호 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사업장우편번호 & "='" & SqlText(거래처.사업장우편번호) & "'"
            End If
            If 거래처필드.사업장주소 <> "" And 거래처필드.사업장주소 <> 거래처필드.주소 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사업장주소 & "='" & SqlText(거래처.사업장주소) & "'"
            End If
            If 거래처필드.사업장상가명_동 <> "" And 거래처필드.사업장상가명_동 <> 거래처필드.상가명_동 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.사업장상가명_동 & "='" & SqlText(거래처.사업장상가명_동) & "'"
            End If
            If 거래처필드.업태 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.업태 & "='" & SqlText(거래처.업태) & "'"
            End If
            If 거래처필드.업종 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.업종 & "='" & SqlText(거래처.업종) & "'"
            End If
            If 거래처필드.주거래품목 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.주거래품목 & "='" & SqlText(거래처.주거래품목) & "'"
            End If
            If 거래처필드.상품dc율 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.상품dc율 & "=" & CStr(거래처.상품dc율)
            End If
            If 거래처필드.홈페이지 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.홈페이지 & "='" & SqlText(거래처.홈페이지) & "'"
            End If
            If 거래처필드.비고 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.비고 & "='" & SqlText(거래처.비고) & "'"
            End If
            If 거래처필드.대표자명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.대표자명 & "='" & SqlText(거래처.대표자명) & "'"
            End If
            If 거래처필드.대표자내선번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.대표자내선번호 & "='" & SqlText(거래처.대표자내선번호) & "'"
            End If
            If 거래처필드.대표자긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.대표자긴급전화 & "='" & SqlText(거래처.대표자긴급전화) & "'"
            End If

            If 거래처필드.대표자전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.대표자전자우편 & "='" & SqlText(거래처.대표자전자우편) & "'"
            End If
            If 거래처필드.담당자명 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.담당자명 & "='" & SqlText(거래처.담당자명) & "'"
            End If
            If 거래처필드.담당자내선번호 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.담당자내선번호 & "='" & SqlText(거래처.담당자내선번호) & "'"
            End If
            If 거래처필드.담당자긴급전화 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.담당자긴급전화 & "='" & SqlText(거래처.담당자긴급전화) & "'"
            End If
            If 거래처필드.담당자전자우편 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.담당자전자우편 & "='" & SqlText(거래처.담당자전자우편) & "'"
            End If
            If 거래처필드.최종수정일자 <> "" And 거래처.최종수정일자.Year <> 1 Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                If Common.g_작업환경.DB종류 = "MYSQL" Then
                    strFields = strFields & 거래처필드.최종수정일자 & "=" & DATE_QT & 거래처.최종수정일자.ToShortDateString & DATE_QT
                Else
                    strFields = strFields & 거래처필드.최종수정일자 & "=" & DATE_QT & 거래처.최종수정일자.ToString("u").Replace("Z", "") & DATE_QT
                End If
            End If
            If 거래처필드.최종수정자 <> "" Then
                If strFields <> "" Then
                    strFields = strFields & ","
                End If
                strFields = strFields & 거래처필드.최종수정자 & "='" & SqlText(거래처.최종수정자) & "'"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        Return strFields

    End Function

    ''' <summary>
    ''' Saves 거래처 as an insert or an update, depending on whether a row already exists. strMethod
    ''' matters only for rejecting a duplicate 추가. b오류표시 False turns that rejection into a silent
    ''' success. Other failures are rethrown with the message only.
    ''' </summary>
    Public Function write거래처마스터레코드(ByRef 거래처 As cls거래처마스터, ByVal strMethod As String, Optional ByVal b오류표시 As Boolean = True) As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim b_ret As Boolean = True
        Dim str거래처코드 As String
        Try
            Call 거래처.check필드값()
            Dim b_출력 As Boolean = True
            Dim strQuery As String
            Call setodbcCmd(odbcCmd, odbcRd)
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                strQuery = "select " & .거래처코드 & " from " & cls거래처마스터.TBLNAME_거래처마스터
                ' Existence is checked by code, or by name when the code is blank. With a blank
                ' code, an existing customer of the same name is treated as the same customer.
                If Trim(거래처.거래처코드) <> "" Then
                    strQuery = strQuery & " where " & .거래처코드 & "='" & SqlText(거래처.거래처코드) & "'"
                Else
                    strQuery = strQuery & " where " & .거래처명 & "='" & SqlText(거래처.거래처명) & "'"
                End If
            End With
            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader()

            ' b_출력 stays True only when no row matched, and True means the insert path below.
            If odbcRd.HasRows = True Then
                b_출력 = False
            End If
            odbcRd.Close()

            ' Adding an existing customer is refused. With b오류표시 the user is told to use the edit
            ' screen and False is returned; without it the call returns True and writes nothing.
            If strMethod = cls기록종류.추가 And b_출력 = False Then
                If b오류표시 = True Then
                    MsgBox("알림글!" & vbCrLf & vbCrLf & "거래처코드를 중복하여 추가할 수 없습니다." & vbCrLf & "거래처정보를 수정하려면 거래처수정 작업을" & vbCrLf & "이용하십시오.", MsgBoxStyle.Information)
                    b_ret = False
                Else
                    b_ret = True
                End If
                GoTo finished
            End If

            Dim strFIELD As String
            ' The insert path runs whenever no row matched, even if strMethod is not 추가, so saving
            ' an edit for a missing customer inserts it. A blank code is replaced by get신규거래처코드,
            ' and 등록자, 등록일자 and 탈퇴일자 are set before the lists are built.
            If b_출력 = True Then
                If Trim(거래처.거래처코드) = "" Then
                    거래처.거래처코드 = get신규거래처코드()
                End If
                거래처.등록자 = g_str직원아이디
                거래처.등록일자 = Date.Now
                거래처.탈퇴일자 = Date.Now
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    ' The VALUES list comes back through the ByRef third argument into str거래처코드,
                    ' which from here on holds the values text, not a code.
                    strFIELD = getInsertFields거래처마스터("", 거래처, str거래처코드)
                    strQuery = "insert into " & cls거래처마스터.TBLNAME_거래처마스터 & "(" & strFIELD & ")" & " values (" & str거래처코드 & ")"
                End With
                odbcCmd.CommandText = strQuery
            Else
                거래처.최종수정자 = g_str직원아이디
                거래처.최종수정일자 = Date.Now
                ' Dates read back as Nothing (year 1) are set to Now here. Otherwise the update
                ' builder would omit them and leave the stored NULLs untouched.
                If 거래처.탈퇴일자.Year = 1 Then
                    거래처.탈퇴일자 = Date.Now
                End If
                If 거래처.고객등급유효시작일자.Year = 1 Then
                    거래처.고객등급유효시작일자 = Date.Now
                End If
                If 거래처.고객등급유효종료일자.Year = 1 Then
                    거래처.고객등급유효종료일자 = Date.Now
                End If
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    ' When the code is blank the WHERE matches by name, so every row with that
                    ' name receives the same SET values.
                    strQuery = "update " & cls거래처마스터.TBLNAME_거래처마스터 & " set " & getUpdateFields거래처마스터(거래처)
                    If Trim(거래처.거래처코드) <> "" Then
                        strQuery = strQuery & " where " & .거래처코드 & "='" & SqlText(거래처.거래처코드) & "'"
                    Else
                        strQuery = strQuery & " where " & .거래처명 & "='" & SqlText(거래처.거래처명) & "'"
                    End If
                End With
                odbcCmd.CommandText = strQuery
            End If
            odbcCmd.ExecuteNonQuery()

            ' After an insert, ID is read back through the column named by SEQ, aliased as ID.
            ' Without SEQ the query selects a constant 0 using the ID=0 alias form, and ID becomes
            ' 0.
            If b_출력 = True Then
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    If .SEQ <> "" Then
                        strQuery = "select " & .SEQ & " as ID from " & cls거래처마스터.TBLNAME_거래처마스터
                    Else
                        strQuery = "select ID=0 " & " from " & cls거래처마스터.TBLNAME_거래처마스터
                    End If
                    strQuery = strQuery & " where " & .거래처코드 & "='" & SqlText(거래처.거래처코드) & "'"
                End With
                odbcCmd.CommandText = strQuery
                odbcRd = odbcCmd.ExecuteReader()

                If odbcRd.HasRows = True Then
                    odbcRd.Read()
                    거래처.ID = CInt(checknull(odbcRd.GetValue(odbcRd.GetOrdinal("ID")), "N"))
                End If
                odbcRd.Close()
            End If
        Catch ex As Exception
            b_ret = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try
finished:
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function

    ''' <summary>
    ''' Issues the next serial number from cls일련번호발행대장 and returns it. The key is the mapped table
    ''' name when the customer table is separated, otherwise clsName. A failed issue throws, with
    ''' the inner exception text wrapped in a new Exception.
    ''' </summary>
    Public Shared Function getMaxID거래처마스터() As Integer
        Dim tableName As String
        Dim b_ret As Boolean = False
        Dim ID As Integer = 0
        Dim b_출력 As Boolean = False
        Try
            If Common.g_작업환경.DB분리여부_거래처마스터 = True Then
                tableName = g_작업환경.테이블명_거래처마스터
            Else
                tableName = clsName
            End If
            b_ret = cls일련번호발행대장.get일련번호(tableName, ID)
            If b_ret = False Then
                Throw New Exception("일련번호를 발행하지 못했습니다.")
            End If
            b_ret = True
        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try
getMaxID거래처마스터_ret:
        getMaxID거래처마스터 = ID
    End Function

    ''' <summary>
    ''' Sets the discard flag for one code to 'Y' (bVal True) or 'N' without loading the record. If
    ''' the mapping has no discard column, nothing runs and True is returned.
    ''' </summary>
    Public Function update거래처마스터폐기(ByVal str거래처코드 As String, ByVal bVal As Boolean) As Boolean
        Dim b_ret As Boolean = True
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strQuery As String
        Dim str폐기여부 As String
        If bVal = True Then
            str폐기여부 = "Y"
        Else
            str폐기여부 = "N"
        End If
        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            strQuery = ""
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                If .폐기여부 <> "" Then
                    strQuery = "update " & cls거래처마스터.TBLNAME_거래처마스터
                    strQuery = strQuery & " set " & .폐기여부 & "='" & str폐기여부 & "'"
                    strQuery = strQuery & " where " & .거래처코드 & "='" & SqlText(str거래처코드) & "'"
                End If
            End With
            If strQuery <> "" Then
                odbcCmd.CommandText = strQuery
                odbcCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            b_ret = False
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret

    End Function

    ''' <summary>
    ''' Deletes the row for str거래처코드, or for Me.거래처코드 when the argument is empty. It returns False
    ''' without running anything when the mapped code column is blank, and True once the DELETE has
    ''' run, whether or not a row matched.
    ''' </summary>
    Public Function delete레코드(ByVal scrid As String, Optional ByVal str거래처코드 As String = "") As Boolean
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim b_ret As Boolean = False
        Dim strQuery As String
        Try
            Call setodbcCmd(odbcCmd, odbcRd)

            With Common.g_작업환경.m_cls거래처마스터_필드정보
                If Trim(.거래처코드) <> "" Then
                    If str거래처코드 = "" Then
                        str거래처코드 = Me.거래처코드
                    End If
                    strQuery = "DELETE FROM " & cls거래처마스터.TBLNAME_거래처마스터
                    strQuery = strQuery & " WHERE " & Trim(.거래처코드) & "='" & SqlText(str거래처코드) & "'"
                    odbcCmd.CommandText = strQuery
                    Call odbcCmd.ExecuteNonQuery()
                    b_ret = True
                End If
            End With

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret

    End Function

    ''' <summary>
    ''' Clears customer-related data in bulk. The command timeout is 5 × 60 = 300 seconds because
    ''' whole tables are deleted.
    ''' </summary>
    Public Function delete거래처관련정보(ByVal scrid As String) As Boolean
        Dim b_ret As Boolean = False
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strQuery As String
        Dim ins거래처마스터 As Boolean
        Try
            Call setodbcCmd(odbcCmd, odbcRd)
            odbcCmd.CommandTimeout = 5 * 60

            ins거래처마스터 = False
            ' The customer table is cleared only when it lives in the working database and still
            ' has its default name for the database type. With a non-default name the user is told
            ' it is mapped elsewhere. With a different DB명, it is skipped without a message.
            If Common.g_작업환경.DB명 = Common.g_작업환경.m_cls거래처마스터_필드정보.DB명 Then
                Select Case Common.g_작업환경.DB종류
                    Case "MYSQL"
                        If TBLNAME_거래처마스터_기본_ENG = cls거래처마스터.TBLNAME_거래처마스터 Then
                            ins거래처마스터 = True
                        End If
                    Case Else
                        If TBLNAME_거래처마스터_기본 = cls거래처마스터.TBLNAME_거래처마스터 Then
                            ins거래처마스터 = True
                        End If
                End Select
                If ins거래처마스터 = True Then
                    strQuery = "DELETE FROM " & cls거래처마스터.TBLNAME_거래처마스터
                    odbcCmd.CommandText = strQuery
                    Call odbcCmd.ExecuteNonQuery()
                Else
                    MsgBox("거래처정보는 다른 DB에 매핑되어 있으므로 삭제되지 않습니다.", MsgBoxStyle.Information)
                End If
            End If
            ' These deletes run whether or not the customer table was cleared. They empty the
            ' whole customer ledger, the 매입매출장 and the card history, and remove 계정원장 rows only for
            ' the 외상매입금 and 외상매출금 accounts.
            strQuery = "DELETE FROM " & cls거래처원장.TBLNAME_거래처원장
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

            strQuery = "DELETE FROM " & cls매입매출장.TBLNAME_매입매출장
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

            strQuery = "DELETE FROM " & cls계정원장.TBLNAME_계정원장
            strQuery = strQuery & " WHERE 계정코드='" & cls계정코드.외상매입금 & "'"
            strQuery = strQuery & " OR 계정코드='" & cls계정코드.외상매출금 & "'"
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()

            strQuery = "DELETE FROM " & cls카드내역.TBLNAME_카드내역
            odbcCmd.CommandText = strQuery
            Call odbcCmd.ExecuteNonQuery()
            b_ret = True

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcRd)
            Throw New Exception(ex.Message)
        End Try

        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function
    ''' <summary>
    ''' b존재 reports whether a row with the code exists; the return value reports only that the query
    ''' ran. An empty code argument falls back to Me.거래처코드. The alias keeps the result column named
    ''' 거래처코드 under any mapping.
    ''' </summary>
    Public Function exist레코드(ByRef b존재 As Boolean, Optional ByVal str거래처코드 As String = "") As Boolean
        Dim b_ret As Boolean = False
        Dim odbcCmd As OdbcCommand
        Dim odbcRd As OdbcDataReader
        Dim strQuery As String

        Try
            b존재 = False
            If str거래처코드 = "" Then
                str거래처코드 = Me.거래처코드
            End If
            Call setodbcCmd(odbcCmd, odbcRd)
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                strQuery = "SELECT " & .거래처코드
                If .거래처코드 <> "거래처코드" Then
                    strQuery = strQuery & " AS 거래처코드"
                End If
                strQuery = strQuery & " FROM " & cls거래처마스터.TBLNAME_거래처마스터
                strQuery = strQuery & " WHERE " & .거래처코드 & "='" & SqlText(str거래처코드) & "'"
            End With
            odbcCmd.CommandText = strQuery
            odbcRd = odbcCmd.ExecuteReader()
            If odbcRd.HasRows = True Then
                b존재 = True
            End If
            odbcRd.Close()
            b_ret = True

        Catch ex As Exception
            Call resetodbcCmd(odbcCmd, odbcRd)
            b_ret = False
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(odbcCmd, odbcRd)
        Return b_ret
    End Function

    ''' <summary>
    ''' Escapes text for single-quoted SQL literals. Nothing becomes "". Single quotes are doubled,
    ''' e.g. O'Brien → O''Brien. On MySQL backslashes are doubled first, e.g. a\b → a\\b, since
    ''' MySQL treats the backslash as an escape character inside strings.
    ''' </summary>
    Private Shared Function SqlText(ByVal strVal As String) As String
        If strVal Is Nothing Then
            Return ""
        End If
        If Common.g_작업환경.DB종류 = "MYSQL" Then
            strVal = strVal.Replace("\", "\\")
        End If
        Return strVal.Replace("'", "''")
    End Function

End Class
