' Holds the working environment for a session: database connection settings, rounding, pricing,
' print and display options, operator details, and the cached account, bank account and card lists
' that fill combo boxes. Setup runs in stages. getDBServerInfo loads the connection fields.
' check환경설정 loads the stored options. getDBConfig then sets SQL dialect tokens, assigns default
' table names for the engine, points master, buy and sale tables to qualified names, and loads the
' three lists from the server. The Shared rounding and formatting helpers read their decimal place
' counts from the global g_작업환경 instance, so that object must be built and loaded before they are
' used. The class also moves unencoded credentials to encoded config keys, caches screen titles on
' first use and keeps the update dialog from opening twice at once.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.IO
Imports System.Data.OleDb
Imports System.IO.Compression

Public Class cls작업환경

    ''' <summary>
    ''' Connection, command and reader used only by setCmd and resetCmd; setCmd needs oleConn
    ''' assigned before it is called.
    ''' </summary>
    Private oleConn As OleDbConnection
    Private oleCmd As OleDbCommand
    Private oleRd As OleDbDataReader
    ''' <summary>
    ''' Re-entry guard for checkUpdate: it is 1 while the update dialog is open and 0 otherwise.
    ''' </summary>
    Private nRunCount As Integer

    ''' <summary>
    ''' OLE DB provider names for each engine; the MySQL entry is an empty string.
    ''' </summary>
    Public Const PROVIDER_MSSQL = "SQLOLEDB"
    Public Const PROVIDER_ORACLE = "MSDAORA"
    Public Const PROVIDER_MDB = "Microsoft.Jet.OLEDB.4.0"
    Public Const PROVIDER_MYSQL = ""

    ''' <summary>
    ''' ODBC driver names in the braced form an ODBC connection string expects.
    ''' </summary>
    Public Const DRIVER_MDB = "{Microsoft Access Driver (*.mdb)}"
    Public Const DRIVER_DBF = "{Microsoft dBase Driver (*.dbf)}"
    Public Const DRIVER_VFP = "{Microsoft Visual FoxPro Driver}"
    Public Const DRIVER_EXCEL = "{Microsoft Excel Driver (*.xls)}"
    Public Const DRIVER_MSSQL = "{SQL Server}"
    Public Const DRIVER_ORACLE = "{Microsoft ODBC for Oracle}"
    Public Const DRIVER_MYSQL = "{MySQL ODBC 3.51 Driver}"

    ''' <summary>
    ''' Engine codes; isDB_MDB, isDB_MSSQL, isDB_MYSQL and isDB_ORACLE compare DB종류 with the same
    ''' literals, and the DB종류_ set below repeats these values.
    ''' </summary>
    Public Const DBKIND_MDB = "MDB"
    Public Const DBKIND_DBF = "DBF"
    Public Const DBKIND_VFP = "VFP"
    Public Const DBKIND_MYSQL = "MYSQL"
    Public Const DBKIND_MSSQL = "MSSQL"
    Public Const DBKIND_ORACLE = "ORACLE"

    Public Const DB종류_MDB = "MDB"
    Public Const DB종류_DBF = "DBF"
    Public Const DB종류_VFP = "VFP"
    Public Const DB종류_MYSQL = "MYSQL"
    Public Const DB종류_MSSQL = "MSSQL"
    Public Const DB종류_ORACLE = "ORACLE"

    Public 사업장코드 As String
    ''' <summary>
    ''' Settings object; check환경설정 sets its scrid and loads the stored values into this instance
    ''' through get환경설정값.
    ''' </summary>
    Public 환경설정 As cls환경설정
    ''' <summary>
    ''' Each entry is a delimited string read with getsplitvalue; get계정 treats field 0 as the code
    ''' and field 1 as the name, and load카드리스트 filters cards on field 0.
    ''' </summary>
    Public str계정리스트 As System.Collections.ArrayList
    Public str계좌리스트 As System.Collections.ArrayList
    Public str카드리스트 As System.Collections.ArrayList
    Public 설정ID As String

    ''' <summary>
    ''' Shared code and name pairs, each pair holding the same string, so every instance and caller
    ''' sees one value.
    ''' </summary>
    Public Shared 일반거래처코드 As String = "$$일반$$"
    Public Shared 일반거래처명 As String = "$$일반$$"
    Public Shared 재고조정거래처코드 As String = "$$재고조정$$"
    Public Shared 재고조정거래처명 As String = "$$재고조정$$"
    Public Shared 자체거래_거래처코드 As String = "$$자체$$"
    Public Shared 자체거래_거래처명 As String = "$$자체$$"
    Public Shared 자체소모_거래처코드 As String = "$$자소$$"
    Public Shared 자체소모_거래처명 As String = "$$자소$$"
    Public Shared G마켓_거래처코드 As String = "$$G마켓$$"
    Public Shared G마켓_거래처명 As String = "$$G마켓$$"
    Public Shared 다나와_거래처코드 As String = "$$다나와$$"
    Public Shared 다나와_거래처명 As String = "$$다나와$$"
    Public Shared 에누리_거래처코드 As String = "$$에버몰$$"
    Public Shared 에누리_거래처명 As String = "$$에버몰$$"
    Public Shared 디어몰_거래처코드 As String = "$$디어몰$$"
    Public Shared 디어몰_거래처명 As String = "$$디어몰$$"

    ''' <summary>
    ''' Fixed output and backup folders; getDBConfigETC tries to create 출력문서폴더 on every
    ''' configuration load.
    ''' </summary>
    Public Shared 출력문서폴더 As String = "c:\만상출력문서"
    Public Shared 백업저장폴더 As String = "c:\만상백업저장폴더"

    Public Shared bDataModified As Boolean = False
    Public Shared bMSDE서비스존재 As Boolean = False

    ''' <summary>
    ''' Last update value seen by checkUpdate; while canUpdate keeps returning this value, the
    ''' dialog is not shown again.
    ''' </summary>
    Private m_str검사버전 As String
    ''' <summary>
    ''' Screen numbers and titles, filled together by cls화면정보.load리스트 on the first get화면제목 call,
    ''' with the same index in both lists naming one screen; m_bLoaded화면리스트 records that the load
    ''' succeeded.
    ''' </summary>
    Private m_array화면번호 As ArrayList
    Private m_array화면제목 As ArrayList
    Private m_bLoaded화면리스트 As Boolean

    ''' <summary>
    ''' Creates the settings, company, update-history and field-info objects and the account, bank
    ''' account and card lists that the settings reads (check환경설정, getDBConfig) fill.
    ''' </summary>
    Public Sub New()
        환경설정 = New cls환경설정
        회사정보 = New cls회사정보
        m_cls업데이트이력 = New cls업데이트이력
        m_cls상품마스터_필드정보 = New cls상품마스터_필드정보
        m_cls상품마스터_필드정보_가져오기 = New cls상품마스터_필드정보_가져오기
        m_cls거래처마스터_필드정보 = New cls거래처마스터_필드정보
        m_cls상품분류_필드정보_가져오기 = New cls상품분류_필드정보_가져오기
        str계정리스트 = New ArrayList
        str계좌리스트 = New ArrayList
        str카드리스트 = New ArrayList
    End Sub

    ''' <summary>
    ''' Replaces any current command with a new one from oleConn, closing an open reader first
    ''' through resetCmd.
    ''' </summary>
    Private Sub setCmd()
        resetCmd()
        oleCmd = oleConn.CreateCommand
    End Sub

    Private Sub resetCmd()
        ' When no command has been created yet, oleCmd is Nothing and calling Dispose throws; the
        ' error is swallowed so the first call still works.
        Try
            oleCmd.Dispose()
        Catch ex As Exception
            'do nothing
        End Try
        ' An open reader keeps the connection busy, so it is closed before the command is dropped.
        If Not oleRd Is Nothing Then
            If Not oleRd.IsClosed Then
                oleRd.Close()
            End If
        End If
        oleCmd = Nothing
    End Sub

#Region "data 선언"
    'Db관련 data
    Public DB종류 As String             '작업시 사용되는 db엔진종류(MDB,DBF,MYSQL,MSSQL)
    ''' <summary>
    ''' Quote character placed around date literals in SQL; getDBConfigETC falls back to a single
    ''' quote when this is empty.
    ''' </summary>
    Public str날짜구분문자 As String
    ''' <summary>
    ''' Filled by getDBServerInfo; getDBConfig tests it with IsLocalIP to set m_b로컬IP.
    ''' </summary>
    Public DB서버 As String             '작업시 사용되는 db서버주소
    Public DB포트 As String
    Public DB명 As String
    Public DB_UID As String
    Public DB_PWD As String

    ''' <summary>
    ''' Second connection settings, stored under the DB종류2 to DB명2 keys; its credentials use the
    ''' DB_UID3 and DB_PWD3 keys.
    ''' </summary>
    Public DB종류2 As String             '작업시 사용되는 db엔진종류(MDB,DBF,MYSQL,MSSQL)
    Public DB서버2 As String             '작업시 사용되는 db서버주소
    Public DB포트2 As String
    Public DB명2 As String
    Public DB_UID2 As String
    Public DB_PWD2 As String

    Public DB_TIMEOUT_기본 As Integer
    Public DB_TIMEOUT_집계 As Integer

    ''' <summary>
    ''' When True, getDBConfig prefixes the product and customer master table names with their
    ''' database, and owner if one is set; both flags start True.
    ''' </summary>
    Public DB분리여부_상품마스터 As Boolean = True
    Public DB분리여부_거래처마스터 As Boolean = True
    Public DB분리여부_상품분류 As Boolean
    Public DB명_상품마스터 As String
    Public DB명_상품마스터_가져오기 As String
    Public DB명_상품분류_가져오기 As String
    Public DB명_거래처마스터 As String
    Public DB소유자_상품마스터 As String
    Public DB소유자_상품마스터_가져오기 As String
    Public DB소유자_상품분류_가져오기 As String
    Public DB소유자_거래처마스터 As String
    Public 테이블명_상품마스터 As String
    Public 테이블명_상품마스터_가져오기 As String
    Public 테이블명_상품분류_가져오기 As String
    Public 테이블명_거래처마스터 As String
    ''' <summary>
    ''' Field-info readers created in New; getDBConfig reads their DB명, DB소유자 and 테이블명 to build the
    ''' qualified table names.
    ''' </summary>
    Public m_cls상품마스터_필드정보 As cls상품마스터_필드정보
    Public m_cls상품마스터_필드정보_가져오기 As cls상품마스터_필드정보_가져오기
    Public m_cls거래처마스터_필드정보 As cls거래처마스터_필드정보
    Public m_cls상품분류_필드정보_가져오기 As cls상품분류_필드정보_가져오기
    ''' <summary>
    ''' Inputs to the buy and sale table names built by getDBConfig, which sets both flags to True
    ''' before using them.
    ''' </summary>
    Public DB분리여부_buy As Boolean
    Public DB분리여부_sale As Boolean
    Public DB명_buy As String
    Public DB명_sale As String
    Public DB소유자_buy As String
    Public DB소유자_sale As String
    Public 테이블명_buy As String
    Public 테이블명_buy_item As String
    Public 테이블명_sale As String
    Public 테이블명_sale_item As String
    '회사정보
    Public 회사정보 As cls회사정보

    '작업자정보
    Public 작업자아이디 As String
    Public 작업자명 As String
    Public 작업자번호 As String
    Public 작업자보안레벨 As Integer
    Public 로그인일시 As Date
    Public 작업화면번호 As String
    Public 작업동작 As String
    Public 작업일자 As Date

    '계산관련설정
    Public 소수점자릿수_처리방법 As String
    Public 소수점자릿수_5포함반올림 As Boolean         '5포함반올림(FALSE로 설정시 5미만반올림)
    Public n소수점자릿수 As Integer
    Public n소수점자릿수_수량 As Integer
    Public n소수점자릿수_단가 As Integer
    Public n소수점자릿수_내부계산 As Integer
    Public n소수점자릿수_세금계산서 As Integer
    Public b부가세계산여부 As Boolean              '매출인경우 처리
    Public b부가세계산여부_매입 As Boolean              '매입인경우처리
    Public d부가세율 As Double
    Public b부가세포함매입단가 As Boolean
    Public b부가세포함단가 As Boolean
    Public n매입단가처리방법 As Integer                '0-검색안됨/1-매입금액/2-매입요율
    Public d매입단가요율 As Double                    'n매입단가처리방법=2일 경우 해당 요율로 매입단가를 결정한다.(0인경우-요율 = 1.06 로 처리)
    Public b매입단가_변경가능여부 As Boolean
    Public b매입일괄처리_단일품목사용여부 As Boolean
    Public b매출손익계산여부_매입단가0 As Boolean
    Public b매출손익계산여부_매출단가0 As Boolean
    Public b입출금전표_계정과목_보통예금사용여부 As Boolean
    Public b결산보고서_재고자산_재고장사용여부 As Boolean

    '화폐구분
    Public 화폐단위 As String

    '거래처 전체현황 - 상계설정
    Public 거래처외상잔액_b상계후잔액표시여부 As Boolean

    '거래처
    Public b거래처_최근단가사용 As Boolean
    Public b거래처_여신한도적용여부 As Boolean
    Public b거래처_여신한도0_사용여부 As Boolean
    Public b거래처_신규추가시_항목초기화여부 As Boolean

    Public 거래처상태_활성 As String = "Active"
    Public 거래처상태_비활성 As String = "Retired"

    '거래명세서 출력옵션
    Public 거래명세서_프린터명 As String
    Public 고객담당자_전자우편 As String
    Public 거래명세서_상단_주석 As String
    Public 거래명세서_하단_전달사항 As String
    Public 거래명세서_하단_주석1 As String
    Public 거래명세서_하단_주석2 As String
    Public 거래명세서_상품항목1 As String
    Public 거래명세서_상품항목2 As String
    Public 거래명세서_상품항목3 As String
    Public 거래명세서_여백_왼쪽 As Double
    Public 거래명세서_여백_위쪽 As Double
    Public 거래명세서_b외상잔액표시여부 As Boolean
    Public 거래명세서_b환출전표출력여부 As Boolean
    Public 거래명세서_b인감도장출력여부 As Boolean
    Public 거래명세서_b미리보기여부 As Boolean
    Public 거래명세서_외상잔액종류 As String
    Public 거래명세서_출력양식종류 As String
    Public 거래명세서_양식지여백_왼쪽 As Double
    Public 거래명세서_양식지여백_위쪽 As Double
    Public 거래명세서_공급받는자용 As String
    Public 거래명세서_b수량단위표시여부 As Boolean
    Public 거래명세서_b수량합계표시여부 As Boolean
    Public 거래명세서_b카드매출표시여부 As Boolean
    Public 거래명세서_공급받는자_1행 As String
    Public 거래명세서_공급받는자_2행 As String
    Public 거래명세서_공급받는자_3행 As String
    Public 거래명세서_공급받는자_4행 As String
    Public 거래명세서_거래처명_님 As String
    Public 거래명세서_b양식지레이블_출력여부 As Boolean
    Public 거래명세서_글꼴이름 As String
    Public 거래명세서_글꼴크기 As Double
    Public 거래명세서_수량글꼴크기 As Double
    Public 거래명세서_b조립부품_출력여부 As Boolean
    Public 거래명세서_b공급자용_출력여부 As Boolean
    Public 거래명세서_b운반비항목_출력여부 As Boolean
    Public 거래명세서_b전표번호표시여부 As Boolean
    Public 거래명세서_b출력일시_표시여부 As Boolean

    '세금계산서 출력옵션
    Public 세금계산서_프린터명 As String
    Public 세금계산서_여백_왼쪽 As Double
    Public 세금계산서_여백_위쪽 As Double
    Public 세금계산서_기본품목명 As String
    Public 세금계산서_b인감도장출력여부 As Boolean
    Public 세금계산서_결제내역_표시여부 As Boolean

    'AS접수증 출력옵션
    Public AS접수증_프린터명 As String
    Public AS접수증_b미리보기여부 As Boolean
    Public AS접수증_여백_왼쪽 As Double
    Public AS접수증_여백_위쪽 As Double
    Public AS접수증_하단_주석1 As String
    Public AS접수증_하단_주석2 As String
    Public AS접수증_제목_왼쪽 As String
    Public AS접수증_제목_오른쪽위 As String
    Public AS접수증_제목_오른쪽아래 As String
    Public AS접수증_용도_왼쪽 As String
    Public AS접수증_용도_오른쪽위 As String
    Public AS접수증_용도_오른쪽아래 As String
    
    '인감도장 출력옵션
    Public 인감도장_크기_가로 As Double
    Public 인감도장_크기_세로 As Double

    '일반보고서 출력옵션
    Public 일반보고서_여백_왼쪽 As Double
    Public 일반보고서_여백_위쪽 As Double
    Public 일반보고서_프린터명 As String
    Public 일반보고서_자료글꼴_크기 As Double = 3.2
    Public 일반보고서_자료글꼴_이름 As String

    'BUY ORDER
    Public 발주서_b라벨출력여부 As Boolean
    Public 발주서_라벨여백_왼쪽 As Double
    Public 발주서_라벨여백_위쪽 As Double
    Public 발주서_라벨프린터명 As String
    Public 발주서_라벨크기_가로 As Double
    Public 발주서_라벨크기_세로 As Double
    Public 발주서_라벨프린터_해상도 As Double
    Public 발주서_b라벨출력여부_상품부착용 As Boolean

    '화면보호기
    Public 화면보호기_시작시간 As Date
    Public 화면보호기_대기시간 As TimeSpan
    Public 화면보호기_사용여부 As Boolean

    '프로그램인증
    Public 인증키 As String         '인증키를 설정함으로서 만상Lite/BASIC와 구분한다.
    Public b한글IME As Boolean

    Public b단일계좌사용 As Boolean
    Public b단일카드사용 As Boolean

    Public b처음실행여부 As Boolean   '해당 컴퓨터에서 최초 실행여부
    Public b기초자료입력완료 As Boolean
    Public b백업자동실행여부 As Boolean
    Public 백업자동실행자ID As String

    Public b장돌뷰어_사용여부 As Boolean   '장돌뷰어 사용여부
    Public b사내게시판_사용여부 As Boolean  '사내게시판 사용여부
    Public 사내게시판_검색일수 As Integer

    Public 매출단가선택화면_b사용여부 As Boolean  '매출시 화면에 단가종류를 선택할 수 있는 선택상자를 표시할것인지 여부

    Public b일마감자동실행여부 As Boolean
    Public 매출일괄처리_신규거래처_자동등록여부 As Boolean
    Public 매출일괄처리_신규품목분류_자동등록여부 As Boolean
    Public 매출일괄처리_조립품_부품자동추가여부 As Boolean
    Public 매출일괄처리_신규품목_자동등록여부 As Boolean

    Public 상품제조사_필수입력여부 As Boolean

    Public 계정과목_검색방법 As String   '검색조건 입력란에 입력된 문자열을 검색하는 방법-"포함된문자열" 또는 "첫문자부터"

#Region "file dialog"
    ''' <summary>
    ''' Filter string in the file dialog Filter format: label and pattern pairs separated by |.
    ''' </summary>
    Public Const 파일명필터_엑셀 As String = "엑셀파일 (*.xls)|*.xls|엑셀통합문서 (*.xlw)|*.xlw"
#End Region

    '사용자정보
    Public Const 미인증사용자명 As String = "[미인증사용자]"
    Public Const 미인증사업자번호 As String = "000-00-00000"

    '화면색상연출  
    Public 윈도우_배경색상 As System.Drawing.Color            '폼 화면의 배경색상
    Public 검색조건_배경색상 As System.Drawing.Color          '검색조건이 설정되어있는 색깔
    Public 스프레드_배경색상 As System.Drawing.Color          '스프레드 바탕색깔
    Public 커서_배경색상 As System.Drawing.Color
    Public 커서_전경색상 As System.Drawing.Color
    Public 커서_테두리두께 As Integer
    Public 편집가능열_배경색상 As System.Drawing.Color
    Public b로그기록여부_전표작업 As Boolean
    Public b로그기록여부_전표상세 As Boolean
    Public b로그기록여부_일괄처리 As Boolean
    Public b로그기록여부_등록 As Boolean
    Public b로그기록여부_폐기 As Boolean
    Public b로그기록여부_조회 As Boolean    
    Public 로그내용_보관일수 As Integer

    '서비스 인증키
    Public 플러그인_G마켓인증키 As String
    Public 플러그인_다나와인증키 As String
    Public 플러그인_에누리인증키 As String
    Public 플러그인_독립몰인증키 As String
    Public 플러그인_디어몰인증키 As String
    Public 플러그인_AS관리인증키 As String

    '연동몰 승인처리방법
    Public Const 연동몰승인처리방법_매출일괄처리사용 As Integer = 1
    Public Const 연동몰승인처리방법_전표에직접등록 As Integer = 2
    Public Const 연동몰승인처리방법명_매출일괄처리사용 As String = "매출일괄처리사용"
    Public Const 연동몰승인처리방법명_전표에직접등록 As String = "전표에직접등록"
    Public 다나와매출관리_b운반비추가여부 As Boolean
    Public 다나와매출관리_승인처리방법 As Integer
    Public 디어몰매출관리_b운반비추가여부 As Boolean
    Public 디어몰매출관리_승인처리방법 As Integer
    Public G마켓매출관리_b운반비추가여부 As Boolean
    Public G마켓매출관리_승인처리방법 As Integer
    Public 지정품목_가격적용여부 As Boolean
    Public m_b2100사용가능 As Boolean
    Public m_b네트워크사용가능 As Boolean

    '업데이트이력
    Public m_cls업데이트이력 As cls업데이트이력
    Public 제품명 As String
    Public 제품버전 As String
    Public 제품번호 As String
    Public 제품업데이트서버 As String
    Public 제품AS메일 As String
    ''' <summary>
    ''' Patch flags; getDBConfig tests 패치_상품분류_필드정보 and 패치_상품마스터_필드정보_가져오기, runs each schema step
    ''' while its flag is False, then sets the flag and writes 1 through write공용변수값.
    ''' </summary>
    Public 패치_ID As String
    Public 패치_상품일자별매입가격 As Boolean
    Public 패치_거래처여신한도 As Boolean
    Public 패치_사내게시판 As Boolean
    Public 패치_전표 As Boolean
    Public 패치_SALEBUY2 As Boolean
    Public 패치_품목매출가격 As Boolean
    Public 패치_SALEBUY As Boolean
    Public 패치_상품분류_필드정보 As Boolean
    Public 패치_조립품정보 As Boolean
    Public 패치_조립품구성 As Boolean
    Public 패치_조립품정보_부품수량 As Boolean
    Public 패치_계정과목_잡손실 As Boolean
    Public 패치_은행추가 As Boolean
    Public 패치_필드타입변경_단가금액 As Boolean
    Public 패치_필드타입변경_수량 As Boolean
    Public 패치_고객담당자 As Boolean
    Public 패치_디어몰테이블2 As Boolean
    Public 패치_AS관리대장 As Boolean
    Public 패치_상품마스터_필드정보_가져오기 As Boolean
    Public 패치_전표_운반비부담 As Boolean
    Public 패치_전표_명세서출력여부 As Boolean
    Public 패치_AS관리대장_매출전표번호 As Boolean
    Public 패치_신용카드_정액수수료 As Boolean
    Public 패치_계산서발행대장_메모 As Boolean
    Public 패치_AS관리대장_방문예정일시 As Boolean
    Public 패치_상품현재고_인덱스추가 As Boolean
    Public 패치_상품현재고_재고구분 As Boolean
    Public 패치_위수탁전표2거래처원장 As Boolean
    Public 패치_거래처원장_NULL검사 As Boolean
    Public 패치_거래처원장_월마감 As Boolean
    Public 패치_매입매출장_월마감 As Boolean
    Public 패치_SALE_SALESMAN As Boolean
    Public 패치_거래처여신한도_계산서발행여부 As Boolean
    Public 패치_계산서발행대장_사업자번호 As Boolean
    Public 패치_주문서_주문서2_주문서번호 As Boolean
    Public 패치_계산서발행대장_자료종류 As Boolean

    '상품분류정렬기준
    Public 상품분류정렬기준 As String = "상품분류코드"
    Public b상품선택화면_현재고표시여부 As Boolean
    Public 상품선택화면_자료최대개수 As Integer
    Public 조립품선택시_b부품포함여부 As Boolean

    '문자전송설정
    Public SMS_SERVER As String
    Public SMS_CALLER_ID As String
    Public SMS_CALLER_PWD As String
    Public SMS_CALLER_TEL As String
    Public SMS_CALLER_NAME As String
#End Region

    '환경설정의 읽기 및 설정
    Public m_b로컬IP As Boolean           'db서버가 로컬(Localhost또는 127.0.0.1 또는 IP)인지 여부

    ''' <summary>
    ''' Reads both connection settings from the config store and copies the main server, port, id
    ''' and password into the g_ globals. If any read or write throws, it returns False and shows
    ''' the exception text in a message box; fields assigned before the failure keep their new
    ''' values.
    ''' </summary>
    Public Function getDBServerInfo() As Boolean
        getDBServerInfo = True

        Try
            DB종류 = cls환경설정.getConfigString만상폴더("DB종류", "")
            DB서버 = cls환경설정.getConfigString만상폴더("DB서버", "")
            DB포트 = cls환경설정.getConfigString만상폴더("DB포트", "")
            DB명 = cls환경설정.getConfigString만상폴더("DB명", "")

            DB종류2 = cls환경설정.getConfigString만상폴더("DB종류2", "")
            DB서버2 = cls환경설정.getConfigString만상폴더("DB서버2", "")
            DB포트2 = cls환경설정.getConfigString만상폴더("DB포트2", "")
            DB명2 = cls환경설정.getConfigString만상폴더("DB명2", "")

            Dim str As String
            ' Credentials come from the encoded key first. When that is blank, the value is read
            ' from the old unencoded key, written back encoded, and the old key is blanked, so the
            ' next run finds it under the encoded key only. If both keys are blank, blanks are
            ' written and DB_UID ends up empty.
            str = cls환경설정.getConfigString만상폴더WithDecode("DB_UID2")
            If Trim(str) = "" Then
                str = cls환경설정.getConfigString만상폴더("DB_UID", "")
                cls환경설정.setConfigString만상폴더WithEncode("DB_UID2", str)
                cls환경설정.setConfigString만상폴더("DB_UID", "", "")
            End If
            DB_UID = str

            ' The second connection's user id is read from DB_UID3, with no fallback to an older
            ' key.
            DB_UID2 = cls환경설정.getConfigString만상폴더WithDecode("DB_UID3")

            str = cls환경설정.getConfigString만상폴더WithDecode("DB_PWD2")
            If Trim(str) = "" Then
                str = cls환경설정.getConfigString만상폴더("DB_PWD", "")
                cls환경설정.setConfigString만상폴더WithEncode("DB_PWD2", str)
                cls환경설정.setConfigString만상폴더("DB_PWD", "", "")
            End If
            DB_PWD = str

            DB_PWD2 = cls환경설정.getConfigString만상폴더WithDecode("DB_PWD3")

            ' Only the main connection is mirrored into the g_ globals; the second connection
            ' stays in the fields.
            g_strDBServer = DB서버
            g_strDBPort = DB포트
            g_strID = DB_UID
            g_strPWD = DB_PWD
        Catch ex As Exception
            getDBServerInfo = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Writes the fields back in the key layout getDBServerInfo reads. Main credentials go encoded
    ''' under DB_UID2 and DB_PWD2 with the unencoded keys blanked, and second-connection credentials
    ''' go under DB_UID3 and DB_PWD3. Returns False and shows a message box if a write throws.
    ''' </summary>
    Public Function setDBServerInfo() As Boolean
        setDBServerInfo = True

        Try
            cls환경설정.setConfigString만상폴더("DB종류", DB종류, "")
            cls환경설정.setConfigString만상폴더("DB서버", DB서버, "")
            cls환경설정.setConfigString만상폴더("DB포트", DB포트, "")
            cls환경설정.setConfigString만상폴더("DB명", DB명, "")

            cls환경설정.setConfigString만상폴더WithEncode("DB_UID2", DB_UID)
            cls환경설정.setConfigString만상폴더("DB_UID", "", "")
            cls환경설정.setConfigString만상폴더WithEncode("DB_PWD2", DB_PWD)
            cls환경설정.setConfigString만상폴더("DB_PWD", "", "")

            cls환경설정.setConfigString만상폴더("DB종류2", DB종류2, "")
            cls환경설정.setConfigString만상폴더("DB서버2", DB서버2, "")
            cls환경설정.setConfigString만상폴더("DB포트2", DB포트2, "")
            cls환경설정.setConfigString만상폴더("DB명2", DB명2, "")

            cls환경설정.setConfigString만상폴더WithEncode("DB_UID3", DB_UID2)
            cls환경설정.setConfigString만상폴더WithEncode("DB_PWD3", DB_PWD2)
        Catch ex As Exception
            setDBServerInfo = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' These four checks are exact, case-sensitive comparisons, so a lower-case or padded DB종류
    ''' matches none of them; 검사_MSDE사용여부 trims and upper-cases first.
    ''' </summary>
    Public Function isDB_MDB() As Boolean
        If DB종류 = "MDB" Then Return True
        Return False
    End Function

    Public Function isDB_MSSQL() As Boolean
        If DB종류 = "MSSQL" Then Return True
        Return False
    End Function

    Public Function isDB_MYSQL() As Boolean
        If DB종류 = "MYSQL" Then Return True
        Return False
    End Function

    Public Function isDB_ORACLE() As Boolean
        If DB종류 = "ORACLE" Then Return True
        Return False
    End Function


    ''' <summary>
    ''' Stores the work date and derives the report reference dates as yyyy-MM-dd text. For a work
    ''' date in year Y, 전기1월 is (Y-1)-01-01, 전기12월 is (Y-1)-12-01, 기초 and 기초재고 are Y-01-01, and 현재
    ''' and 현재고 are Y-12-31. Month and day of the work date do not change any of them.
    ''' </summary>
    Public Sub set작업일자(ByVal dt작업일자 As Date)
        Dim str년월 As String

        작업일자 = dt작업일자

        str년월 = Format(작업일자.Year - 1, "0000") & "-01-01"
        cls기준일자종류.전기1월 = str년월

        str년월 = Format(작업일자.Year - 1, "0000") & "-12-01"
        cls기준일자종류.전기12월 = str년월

        str년월 = Format(작업일자.Year, "0000") & "-01-01"
        cls기준일자종류.기초 = str년월
        cls기준일자종류.기초재고 = str년월

        str년월 = Format(작업일자.Year, "0000") & "-12-31"
        cls기준일자종류.현재 = str년월
        cls기준일자종류.현재고 = str년월
    End Sub

    ''' <summary>
    ''' Writes the logged-in employee globals onto the global g_작업환경 instance, not necessarily Me,
    ''' and clears the current screen and action.
    ''' </summary>
    Public Sub set작업자정보()
        g_작업환경.작업자아이디 = g_str직원아이디
        g_작업환경.작업자명 = g_str직원이름
        g_작업환경.작업자번호 = g_str직원번호
        g_작업환경.작업자보안레벨 = g_nSecurityLevel
        g_작업환경.작업화면번호 = ""
        g_작업환경.작업동작 = ""
    End Sub

    ''' <summary>
    ''' Year, month and day as zero-padded digits with no separators, four digits for the year and
    ''' two each for month and day.
    ''' </summary>
    Public Function getStr작업일자() As String
        Return Format(작업일자.Year, "0000") & Format(작업일자.Month, "00") & Format(작업일자.Day, "00")
    End Function

    ''' <summary>
    ''' Same layout as getStr작업일자, taken from the current system date.
    ''' </summary>
    Public Function getStr오늘() As String
        Return Format(Date.Now.Year, "0000") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00")
    End Function

    ''' <summary>
    ''' The Shared helpers read their digit count from the global g_작업환경, not from an instance, so
    ''' that object must exist and have its settings loaded.
    ''' </summary>
    Public Shared Function round_internal(ByVal dVal As Double) As Double
        Dim n As Integer
        n = g_작업환경.n소수점자릿수_내부계산
        Return round(dVal, n)
    End Function

    ''' <summary>
    ''' Overload that takes the decimal place count directly instead of reading it from settings.
    ''' </summary>
    Public Shared Function round_internal(ByVal dVal As Double, ByVal n소수점자릿수 As Integer) As Double
        Return round(dVal, n소수점자릿수)
    End Function

    ''' <summary>
    ''' Uses the tax invoice digit count, n소수점자릿수_세금계산서.
    ''' </summary>
    Public Shared Function round_internal_계산서(ByVal dVal As Double) As Double
        Dim n As Integer
        n = g_작업환경.n소수점자릿수_세금계산서
        Return round(dVal, n)
    End Function

    ''' <summary>
    ''' Picks a pattern with n decimal places and thousands separators, rounds through round to n
    ''' places, then formats. For n = 2, a value that rounds to 1234.57 comes out as 1,234.57. A
    ''' negative n uses the whole-number pattern #,##0.
    ''' </summary>
    Public Shared Function format_internal(ByVal dVal As Double) As String
        Dim n As Integer
        Dim str As String
        n = g_작업환경.n소수점자릿수
        Select Case n
            Case 0 : str = "#,##0"
            Case 1 : str = "#,##0.0"
            Case 2 : str = "#,##0.00"
            Case 3 : str = "#,##0.000"
            Case 4 : str = "#,##0.0000"
            Case 5 : str = "#,##0.00000"
            Case 6 : str = "#,##0.000000"
            Case Else
                If n < 0 Then
                    str = "#,##0"
                End If
        End Select
        Return Format(round(dVal, n), str)
    End Function

    ''' <summary>
    ''' Same steps as the overload above, with the digit count passed in.
    ''' </summary>
    Public Shared Function format_internal(ByVal dVal As Double, ByVal n소수점자릿수 As Integer) As String
        Dim str As String
        Select Case n소수점자릿수
            Case 0 : str = "#,##0"
            Case 1 : str = "#,##0.0"
            Case 2 : str = "#,##0.00"
            Case 3 : str = "#,##0.000"
            Case 4 : str = "#,##0.0000"
            Case 5 : str = "#,##0.00000"
            Case 6 : str = "#,##0.000000"
            Case Else
                If n소수점자릿수 < 0 Then
                    str = "#,##0"
                End If
        End Select
        Return Format(round(dVal, n소수점자릿수), str)
    End Function

    ''' <summary>
    ''' Same steps using the quantity digit count, n소수점자릿수_수량.
    ''' </summary>
    Public Shared Function format_internal_qty(ByVal dVal As Double) As String
        Dim n As Integer
        Dim str As String
        n = g_작업환경.n소수점자릿수_수량
        Select Case n
            Case 0 : str = "#,##0"
            Case 1 : str = "#,##0.0"
            Case 2 : str = "#,##0.00"
            Case 3 : str = "#,##0.000"
            Case 4 : str = "#,##0.0000"
            Case 5 : str = "#,##0.00000"
            Case 6 : str = "#,##0.000000"
            Case Else
                If n < 0 Then
                    str = "#,##0"
                End If
        End Select
        Return Format(round(dVal, n), str)
    End Function

    ''' <summary>
    ''' Same steps using the unit price digit count, n소수점자릿수_단가.
    ''' </summary>
    Public Shared Function format_internal_price(ByVal dVal As Double) As String
        Dim n As Integer
        Dim str As String
        n = g_작업환경.n소수점자릿수_단가
        Select Case n
            Case 0 : str = "#,##0"
            Case 1 : str = "#,##0.0"
            Case 2 : str = "#,##0.00"
            Case 3 : str = "#,##0.000"
            Case 4 : str = "#,##0.0000"
            Case 5 : str = "#,##0.00000"
            Case 6 : str = "#,##0.000000"
            Case Else
                If n < 0 Then
                    str = "#,##0"
                End If
        End Select
        Return Format(round(dVal, n), str)
    End Function

    ''' <summary>
    ''' Same steps using the tax invoice digit count, matching round_internal_계산서.
    ''' </summary>
    Public Shared Function format_internal_계산서(ByVal dVal As Double) As String
        Dim n As Integer
        Dim str As String
        n = g_작업환경.n소수점자릿수_세금계산서
        Select Case n
            Case 0 : str = "#,##0"
            Case 1 : str = "#,##0.0"
            Case 2 : str = "#,##0.00"
            Case 3 : str = "#,##0.000"
            Case 4 : str = "#,##0.0000"
            Case 5 : str = "#,##0.00000"
            Case 6 : str = "#,##0.000000"
            Case Else
                If n < 0 Then
                    str = "#,##0"
                End If
        End Select
        Return Format(round(dVal, n), str)
    End Function

    ''' <summary>
    ''' Divides by 0.254, so 25.4 mm gives 100 units; punit2mm multiplies back and is its inverse.
    ''' </summary>
    Public Shared Function mm2punit(ByVal mm As Single) As Single
        '1punit = 0.254 mm
        Return (mm / 0.254)
    End Function

    Public Shared Function punit2mm(ByVal unit As Single) As Single
        '1punit = 0.254 mm
        Return (unit * 0.254)
    End Function

    '매입단가 검사
    '- 정의 : 단가관련설정값을 고려하여 해당품목의 매입단가를 반환
    Public Function 매입단가검사(ByVal d매입단가 As Double, ByVal d매출단가 As Double) As Double
        매입단가검사 = d매입단가

        ' A purchase price is derived only when it is zero and b매출손익계산여부_매입단가0 is False. In every
        ' other case the given purchase price is returned unchanged.
        If d매입단가 = 0 And (Not b매출손익계산여부_매입단가0) Then
            Select Case n매입단가처리방법
                Case 1  '1-매입금액
                    매입단가검사 = d매출단가

                ' Method 2 divides the sale price by the rate. A sale price of 10600 with a stored
                ' rate of 0 uses 1.06 and gives 10000; with a rate of 1.1, 11000 gives 10000.
                Case 2  '2-매입요율
                    Dim d요율 As Double = d매입단가요율
                    If d요율 = 0 Then
                        d요율 = 1.06
                    End If
                    매입단가검사 = d매출단가 / d요율

                ' Any method other than 1 or 2, including 0, also takes the sale price as the
                ' purchase price.
                Case Else
                    매입단가검사 = d매출단가
            End Select
        End If
    End Function

    ''' <summary>
    ''' Returns the whole entry from str계정리스트 on the global g_작업환경 whose code or name first matches
    ''' the search word, or an empty string when none does. If 계정과목_검색방법 is 첫문자부터, the match is from
    ''' the first character; any other value uses substring matching.
    ''' </summary>
    Public Function get계정(ByVal str검색어 As String) As String
        Dim i, n검색어길이 As Integer
        Dim str As String
        Dim str계정과목, str코드, str계정명 As String
        Dim str검색방법 As String

        Try
            n검색어길이 = Len(str검색어)

            ' After Exit For, i holds the matching index. When the loop runs out, i equals Count,
            ' which the check below treats as no match. An empty list also ends with i = 0 =
            ' Count.
            For i = 0 To g_작업환경.str계정리스트.Count - 1
                str = Trim(g_작업환경.str계정리스트(i))
                str코드 = getsplitvalue(str, 0)
                str계정명 = getsplitvalue(str, 1)

                str검색방법 = g_작업환경.계정과목_검색방법
                '첫번째문자부터 일치
                If str검색방법 = "첫문자부터" Then
                    ' Mid takes the first n검색어길이 characters, so the search 10 matches code 101 but
                    ' not 210 here, while the InStr branch below matches both.
                    If (str코드 <> "" AndAlso Mid(str코드, 1, n검색어길이) = str검색어) OrElse _
                        (str계정명 <> "" AndAlso Mid(str계정명, 1, n검색어길이) = str검색어) Then
                        Exit For
                    End If
                    '문자열포함 검색(디폴트)
                Else
                    ' An empty search word matches the first entry with a non-empty code or name
                    ' in either mode, because Mid with length 0 gives an empty string and InStr
                    ' with an empty search string returns 1.
                    If (str코드 <> "" AndAlso InStr(str코드, str검색어) <> 0) OrElse _
                        (str계정명 <> "" AndAlso InStr(str계정명, str검색어) <> 0) Then
                        Exit For
                    End If
                End If
            Next

            If i = g_작업환경.str계정리스트.Count Then
                get계정 = ""
            Else
                get계정 = g_작업환경.str계정리스트(i)
            End If

        Catch ex As Exception
            ' Errors are rethrown as a plain Exception carrying the original text, so callers lose
            ' the original exception type.
            Throw New Exception(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Sets DbManager's SQL-building tokens for the current engine and returns True. On error it
    ''' reports through disErrMsg and returns the Boolean default, False.
    ''' </summary>
    Public Function getDBConfigETC() As Boolean
        Try
            DbManager.DATE_QT = str날짜구분문자
            If str날짜구분문자 = "" Then
                DbManager.DATE_QT = "'"
            End If
            DbManager.QT = "'"

            ' MDB gets iif syntax and every other engine gets CASE syntax. So strIF & cond &
            ' strTHEN & a & strELSE & b & strEND yields iif(cond,a,b) or case when cond then a
            ' else b end.
            Select Case DB종류
                Case "MDB"
                    DbManager.strIF = "iif("
                    DbManager.strTHEN = ","
                    DbManager.strELSE = ","
                    DbManager.strEND = ")"
                Case Else
                    DbManager.strIF = "case when "
                    DbManager.strTHEN = " then "
                    DbManager.strELSE = " else "
                    DbManager.strEND = " end"
            End Select

            Try
                ' MkDir throws when the folder already exists or cannot be made; either way the
                ' error is ignored and configuration goes on.
                MkDir(출력문서폴더)
            Catch ex As Exception
            End Try

            getDBConfigETC = True
        Catch ex As Exception
            disErrMsg("cls작업환경", "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Sets the Shared table-name fields of the data classes to the engine's defaults: ASCII names
    ''' for MYSQL, Korean names for every other engine. buy, sale, their item tables and the credit
    ''' limit table get the same names in both branches. getDBConfig calls this before replacing
    ''' some names with qualified ones, so a later call resets those replacements.
    ''' </summary>
    Public Sub 테이블명변경()
        Select Case DB종류
            Case "MYSQL"
                '테이블명 정의
                cls거래처구분.TBLNAME_거래처구분 = "customer_kind"
                cls거래처마스터.TBLNAME_거래처마스터 = "customer"
                cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 = "customer_field_info"
                cls거래처원장.TBLNAME_거래처외상잔액_계산용 = "customer_credit_calc"
                cls거래처원장.TBLNAME_거래처원장 = "customer_book"
                DbManager.TBLNAME_견적서 = "products_quote"
                cls계산서발행대장.TBLNAME_계산서발행대장 = "receipt_book"
                cls계산서품목리스트.TBLNAME_계산서품목리스트 = "receipt_item_list"
                cls계정과목.TBLNAME_계정과목 = "account"
                cls계정그룹식별자.TBLNAME_계정그룹식별자 = "account_class_id"
                cls계정대분류.TBLNAME_계정대분류 = "account_class1"
                cls계정원장.TBLNAME_계정원장 = "account_book"
                cls계정일계.TBLNAME_계정일계 = "account_day_sum"

                cls은행계좌내역.TBLNAME_계좌내역 = "bank_open_book"
                cls은행계좌내역.TBLNAME_계좌내역임시 = "bank_open_book_temp"
                cls고정자산관리대장.TBLNAME_고정자산관리대장 = "fixed_assets_book"
                cls매입매출장.TBLNAME_매입매출장 = "buy_sale_book"
                DbManager.TBLNAME_보조부원장출력 = "aux_book_list"
                cls사용권한.TBLNAME_사용권한 = "authority"
                cls상품마스터.TBLNAME_상품마스터 = "products"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보 = "products_field_info"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 = "products_field_info_for_fetch"
                cls상품매입가격.TBLNAME_상품매입가격 = "products_buying_price"
                cls상품일자별매입가격.TBLNAME_상품일자별매입가격 = "products_daily_buying_price"
                cls상품분류.TBLNAME_상품분류 = "products_class"
                cls상품분류단계.TBLNAME_상품분류단계 = "products_class_level"
                cls상품실사재고.TBLNAME_상품실사재고 = "products_take_stock"
                cls상품현재고.TBLNAME_상품현재고 = "products_stock"
                cls상품월마감.TBLNAME_상품월마감 = "products_monthly_close"
                cls신용카드.TBLNAME_신용카드 = "card"
                cls카드구분.TBLNAME_신용카드구분 = "card_type"
                DbManager.TBLNAME_어음대장 = "bill_book"
                DbManager.TBLNAME_어음대장임시 = "bill_book_temp"
                cls업데이트이력.TBLNAME_업데이트이력 = "revision_history"
                cls예금종류.TBLNAME_예금종류 = "bank_open_kind"
                cls은행.TBLNAME_은행 = "bank_info"
                cls은행계좌.TBLNAME_은행계좌 = "bank_account"
                cls일련번호발행대장.TBLNAME_일련번호발행대장 = "serial_no_book"
                ' The _default name is kept apart because getDBConfig rebuilds TBLNAME_일련번호발행대장
                ' from it with a database prefix.
                cls일련번호발행대장.TBLNAME_일련번호발행대장_default = "serial_no_book"
                cls작업이벤트.TBLNAME_작업이벤트 = "work_history"
                cls작업상태.TBLNAME_작업상태 = "work_status"
                cls전표.TBLNAME_전표 = "finance_slip"
                cls전표.TBLNAME_전표번호 = "finance_slip_no"
                cls전표종류.TBLNAME_전표종류 = "finance_slip_kind"

                DbManager.TBLNAME_주문서_집계 = "products_order2"
                DbManager.TBLNAME_주문서_개별 = "products_order"
                DbManager.TBLNAME_주문서_관계 = "products_order2_order"
                cls직원마스터.TBLNAME_직원마스터 = "staff"

                cls카드내역.TBLNAME_카드내역 = "card_book"
                cls카드내역.TBLNAME_카드내역임시 = "card_book_temp"
                cls화면정보.TBLNAME_화면정보 = "screen_info"
                clsAS관리대장.TBLNAME_AS관리대장 = "as_mgt_book"
                cls환경설정.TBLNAME_환경설정 = "config"

                clsBuy.TBLNAME_buy = "buy"
                clsBuyItem.TBLNAME_buy_item = "buy_item"
                clsSale.TBLNAME_sale = "sale"
                clsSaleItem.TBLNAME_sale_item = "sale_item"
                cls다나와매출주문서.TBLNAME_다나와매출주문서 = "danawa_sale_order"
                cls다나와매출주문상품.TBLNAME_다나와매출주문상품 = "danawa_sale_order_products"
                cls다나와상품정보.TBLNAME_다나와상품정보 = "danawa_products"
                cls다나와거래처정보.TBLNAME_다나와거래처정보 = "danawa_customer"
                cls다나와은행계좌.TBLNAME_다나와은행계좌 = "danawa_bank_open"
                cls다나와신용카드.TBLNAME_다나와신용카드 = "danawa_card"
                cls상품매출가격.TBLNAME_품목매출가격 = "products_sale_price"
                cls상품분류_필드정보_가져오기.TBLNAME_필드정보 = "products_class_field_info"
                cls조립품구성.TBLNAME_조립품구성 = "assembly_products_structure"
                cls조립품정보.TBLNAME_조립품 = "assembly_products"
                cls디어몰상점.TBLNAME_디어몰상점 = "dearmall_shop"
                cls디어몰매출주문서.TBLNAME_디어몰매출주문서 = "dearmall_sale_order"
                cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품 = "dearmall_sale_products"
                cls디어몰상품정보.TBLNAME_디어몰상품정보 = "dearmall_products"
                cls디어몰상품분류.TBLNAME_디어몰상품분류 = "dearmall_products_class"
                cls디어몰거래처정보.TBLNAME_디어몰거래처정보 = "dearmall_customer"
                cls디어몰은행계좌.TBLNAME_디어몰은행계좌 = "dearmall_bank_open"
                cls디어몰신용카드.TBLNAME_디어몰신용카드 = "dearmall_card"
                cls거래처여신한도.TBLNAME_거래처여신한도 = "customer_credit_limit"

            Case Else

                '테이블명 정의
                cls거래처구분.TBLNAME_거래처구분 = "거래처구분"
                cls거래처마스터.TBLNAME_거래처마스터 = "거래처마스터"
                cls거래처마스터_필드정보.TBLNAME_거래처마스터_필드정보 = "거래처마스터_필드정보"
                cls거래처원장.TBLNAME_거래처외상잔액_계산용 = "거래처외상잔액_계산용"
                cls거래처원장.TBLNAME_거래처원장 = "거래처원장"
                DbManager.TBLNAME_견적서 = "견적서"
                cls계산서발행대장.TBLNAME_계산서발행대장 = "계산서발행대장"
                cls계산서품목리스트.TBLNAME_계산서품목리스트 = "계산서품목리스트"
                cls계정과목.TBLNAME_계정과목 = "계정과목"
                cls계정그룹식별자.TBLNAME_계정그룹식별자 = "계정그룹식별자"
                cls계정대분류.TBLNAME_계정대분류 = "계정대분류"
                cls계정원장.TBLNAME_계정원장 = "계정원장"
                cls계정일계.TBLNAME_계정일계 = "계정일계"
                cls은행계좌내역.TBLNAME_계좌내역 = "계좌내역"
                cls은행계좌내역.TBLNAME_계좌내역임시 = "계좌내역_임시"
                cls고정자산관리대장.TBLNAME_고정자산관리대장 = "고정자산관리대장"
                cls매입매출장.TBLNAME_매입매출장 = "매입매출장"
                DbManager.TBLNAME_보조부원장출력 = "보조부원장출력"
                cls사용권한.TBLNAME_사용권한 = "사용권한"
                cls상품마스터.TBLNAME_상품마스터 = "상품마스터"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보 = "상품마스터_필드정보"
                cls상품마스터_필드정보.TBLNAME_상품마스터_필드정보_가져오기 = "상품마스터_필드정보_가져오기"
                cls상품매입가격.TBLNAME_상품매입가격 = "상품매입가격"
                cls상품일자별매입가격.TBLNAME_상품일자별매입가격 = "상품일자별매입가격"
                cls상품분류.TBLNAME_상품분류 = "상품분류"
                cls상품분류단계.TBLNAME_상품분류단계 = "상품분류단계"
                cls상품실사재고.TBLNAME_상품실사재고 = "상품실사재고"
                cls상품현재고.TBLNAME_상품현재고 = "상품현재고"
                cls상품월마감.TBLNAME_상품월마감 = "상품월마감"
                cls신용카드.TBLNAME_신용카드 = "신용카드"
                cls카드구분.TBLNAME_신용카드구분 = "신용카드구분"
                DbManager.TBLNAME_어음대장 = "어음대장"
                DbManager.TBLNAME_어음대장임시 = "어음대장_임시"
                cls업데이트이력.TBLNAME_업데이트이력 = "업데이트이력"
                cls예금종류.TBLNAME_예금종류 = "예금종류"
                cls은행.TBLNAME_은행 = "은행"
                cls은행계좌.TBLNAME_은행계좌 = "은행계좌"
                cls일련번호발행대장.TBLNAME_일련번호발행대장 = "일련번호발행대장"
                cls일련번호발행대장.TBLNAME_일련번호발행대장_default = "일련번호발행대장"
                cls작업이벤트.TBLNAME_작업이벤트 = "작업이벤트"
                cls작업상태.TBLNAME_작업상태 = "작업상태"
                cls전표.TBLNAME_전표 = "전표"
                cls전표.TBLNAME_전표번호 = "전표번호"
                cls전표종류.TBLNAME_전표종류 = "전표종류"

                DbManager.TBLNAME_주문서_집계 = "주문서2"
                DbManager.TBLNAME_주문서_개별 = "주문서"
                DbManager.TBLNAME_주문서_관계 = "주문서2_주문서"
                cls직원마스터.TBLNAME_직원마스터 = "직원마스터"

                cls카드내역.TBLNAME_카드내역 = "카드내역"
                cls카드내역.TBLNAME_카드내역임시 = "카드내역_임시"
                cls화면정보.TBLNAME_화면정보 = "화면정보"
                clsAS관리대장.TBLNAME_AS관리대장 = "AS관리대장"
                cls환경설정.TBLNAME_환경설정 = "환경설정"

                clsBuy.TBLNAME_buy = "buy"
                clsBuyItem.TBLNAME_buy_item = "buy_item"
                clsSale.TBLNAME_sale = "sale"
                clsSaleItem.TBLNAME_sale_item = "sale_item"
                cls다나와매출주문서.TBLNAME_다나와매출주문서 = "다나와매출주문서"
                cls다나와매출주문상품.TBLNAME_다나와매출주문상품 = "다나와매출주문상품"
                cls다나와상품정보.TBLNAME_다나와상품정보 = "다나와상품정보"
                cls다나와거래처정보.TBLNAME_다나와거래처정보 = "다나와거래처정보"
                cls다나와은행계좌.TBLNAME_다나와은행계좌 = "다나와은행계좌"
                cls다나와신용카드.TBLNAME_다나와신용카드 = "다나와신용카드"
                cls상품매출가격.TBLNAME_품목매출가격 = "품목매출가격"
                cls상품분류_필드정보_가져오기.TBLNAME_필드정보 = "상품분류_필드정보"
                cls조립품구성.TBLNAME_조립품구성 = "조립품구성"
                cls조립품정보.TBLNAME_조립품 = "조립품정보"
                cls디어몰상점.TBLNAME_디어몰상점 = "디어몰상점"
                cls디어몰매출주문서.TBLNAME_디어몰매출주문서 = "디어몰매출주문서"
                cls디어몰매출주문상품.TBLNAME_디어몰매출주문상품 = "디어몰매출주문상품"
                cls디어몰상품정보.TBLNAME_디어몰상품정보 = "디어몰상품정보"
                cls디어몰상품분류.TBLNAME_디어몰상품분류 = "디어몰상품분류"
                cls디어몰거래처정보.TBLNAME_디어몰거래처정보 = "디어몰거래처정보"
                cls디어몰은행계좌.TBLNAME_디어몰은행계좌 = "디어몰은행계좌"
                cls디어몰신용카드.TBLNAME_디어몰신용카드 = "디어몰신용카드"
                cls거래처여신한도.TBLNAME_거래처여신한도 = "customer_credit_limit"
        End Select
    End Sub

    ''' <summary>
    ''' Runs configuration in a fixed order: local-IP check, SQL tokens, default table names,
    ''' one-time schema patches, field-info reads that can move tables to other databases, buy and
    ''' sale name qualification, then the account, bank account and card list loads. A failed
    ''' field-info read jumps to FIN and returns False without loading the lists. Other exceptions
    ''' report through disErrMsg and return False.
    ''' </summary>
    Public Function getDBConfig(ByVal scrid As String) As Boolean
        Dim bRst As Boolean
        Dim cls데이터테이블 As New cls데이터테이블(scrid)

        getDBConfig = True

        Try
            '로컬 ip접근검사
            m_b로컬IP = cls환경설정.IsLocalIP(DB서버)

            '작업환경을 설정
            getDBConfig = getDBConfigETC()
            If getDBConfig = False Then Exit Function

            테이블명변경()
#Region "패치 처리"
            ' Creates the product-class field-info table and copies default rows, then records the
            ' flag. A failure leaves the flag False, so the step runs again on the next call.
            ' Exceptions are swallowed and configuration continues.
            Try
                If Not g_작업환경.패치_상품분류_필드정보 Then
                    getDBConfig = cls상품분류_필드정보_가져오기.createTable(scrid)
                    If Not getDBConfig Then
                        Exit Try
                    End If

                    getDBConfig = cls데이터테이블.기본상품분류_필드정보_가져오기복사(scrid)
                    If Not getDBConfig Then
                        Exit Try
                    End If

                    g_작업환경.패치_상품분류_필드정보 = True
                    cls환경설정.write공용변수값(scrid, "패치_상품분류_필드정보", "1")
                End If
            Catch ex As Exception
            End Try

#End Region
            '상품분류 정보(fieldinfo) 읽기
            bRst = m_cls상품분류_필드정보_가져오기.read레코드("Y")
            If bRst = False Then GoTo FIN

            DB명_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.DB명
            DB소유자_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.DB소유자
            테이블명_상품분류_가져오기 = m_cls상품분류_필드정보_가져오기.테이블명
            If DB소유자_상품분류_가져오기 <> "" And g_작업환경.DB종류 <> "MYSQL" Then
                cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = DB명_상품분류_가져오기 & "." & DB소유자_상품분류_가져오기 & "." & 테이블명_상품분류_가져오기
            Else
                cls상품분류_필드정보_가져오기.TBLNAME_상품분류_가져오기 = DB명_상품분류_가져오기 & "." & 테이블명_상품분류_가져오기
            End If

            '상품마스터 정보(fieldinfo) 읽기
            bRst = m_cls상품마스터_필드정보.get사용레코드()
            ' A False read ends configuration here through FIN, returning False.
            If bRst = False Then GoTo FIN

            DB명_상품마스터 = m_cls상품마스터_필드정보.DB명
            DB소유자_상품마스터 = m_cls상품마스터_필드정보.DB소유자
            테이블명_상품마스터 = m_cls상품마스터_필드정보.테이블명

            ' Unlike the import names, the owner here is used for every engine, MYSQL included,
            ' whenever it is non-empty.
            If DB분리여부_상품마스터 Then
                If DB소유자_상품마스터 = "" Then
                    cls상품마스터.TBLNAME_상품마스터 = DB명_상품마스터 & "." & 테이블명_상품마스터
                Else
                    cls상품마스터.TBLNAME_상품마스터 = DB명_상품마스터 & "." & DB소유자_상품마스터 & "." & 테이블명_상품마스터
                End If
            End If

            '상품마스터_필드정보_가져오기
            Try
                ' Same one-time patch pattern, for the product import field-info table.
                If Not g_작업환경.패치_상품마스터_필드정보_가져오기 Then
                    getDBConfig = cls데이터테이블.createTable상품마스터_필드정보_가져오기()
                    If Not getDBConfig Then
                        Exit Try
                    End If

                    '패치완료
                    g_작업환경.패치_상품마스터_필드정보_가져오기 = True
                    cls환경설정.write공용변수값(scrid, "패치_상품마스터_필드정보_가져오기", "1")
                End If

            Catch ex As Exception

            End Try

            bRst = m_cls상품마스터_필드정보_가져오기.get사용레코드()
            If bRst = False Then GoTo FIN

            DB명_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.DB명
            DB소유자_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.DB소유자
            테이블명_상품마스터_가져오기 = m_cls상품마스터_필드정보_가져오기.테이블명
            ' Same owner rule as the product-class import name above.
            If DB소유자_상품마스터_가져오기 <> "" And g_작업환경.DB종류 <> "MYSQL" Then
                cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 = DB명_상품마스터_가져오기 & "." & DB소유자_상품마스터_가져오기 & "." & 테이블명_상품마스터_가져오기
            Else
                cls상품마스터_필드정보.TBLNAME_상품정보_가져오기 = DB명_상품마스터_가져오기 & "." & 테이블명_상품마스터_가져오기
            End If

            '거래처마스터 정보(fieldinfo) 읽기
            bRst = m_cls거래처마스터_필드정보.get사용레코드()
            If bRst = False Then GoTo FIN

            DB명_거래처마스터 = m_cls거래처마스터_필드정보.DB명
            DB소유자_거래처마스터 = m_cls거래처마스터_필드정보.DB소유자
            테이블명_거래처마스터 = m_cls거래처마스터_필드정보.테이블명

            ' When the customer master is in another database, the serial number table moves to
            ' that same database. It is rebuilt from the _default name, so repeated calls do not
            ' stack prefixes, and is then checked by 테이블검사.
            If DB분리여부_거래처마스터 Then
                If DB소유자_거래처마스터 = "" Then
                    cls거래처마스터.TBLNAME_거래처마스터 = DB명_거래처마스터 & "." & 테이블명_거래처마스터
                Else
                    cls거래처마스터.TBLNAME_거래처마스터 = DB명_거래처마스터 & "." & DB소유자_거래처마스터 & "." & 테이블명_거래처마스터
                End If

                '일련번호 테이블명 재정의
                If DB소유자_거래처마스터 = "" Then
                    cls일련번호발행대장.TBLNAME_일련번호발행대장 = DB명_거래처마스터 & "." & cls일련번호발행대장.TBLNAME_일련번호발행대장_default
                Else
                    cls일련번호발행대장.TBLNAME_일련번호발행대장 = DB명_거래처마스터 & "." & DB소유자_거래처마스터 & "." & cls일련번호발행대장.TBLNAME_일련번호발행대장_default
                End If
                cls일련번호발행대장.테이블검사()
            End If


            'Buy
            DB분리여부_buy = True
            If DB분리여부_buy Then
                If DB소유자_buy <> "" Then
                    clsBuy.TBLNAME_buy = DB명_buy & "." & DB소유자_buy & "." & 테이블명_buy
                    clsBuyItem.TBLNAME_buy_item = DB명_buy & "." & DB소유자_buy & "." & 테이블명_buy_item
                Else
                    clsBuy.TBLNAME_buy = DB명_buy & "." & 테이블명_buy
                    clsBuyItem.TBLNAME_buy_item = DB명_buy & "." & 테이블명_buy_item
                End If
            Else
                clsBuy.TBLNAME_buy = 테이블명_buy
                clsBuyItem.TBLNAME_buy_item = 테이블명_buy_item
            End If

            'Sale
            DB분리여부_sale = True
            ' Same qualification rule as buy, applied to the sale and sale item tables.
            If DB분리여부_sale Then
                If DB소유자_sale <> "" Then
                    clsSale.TBLNAME_sale = DB명_sale & "." & DB소유자_sale & "." & 테이블명_sale
                    clsSaleItem.TBLNAME_sale_item = DB명_sale & "." & DB소유자_sale & "." & 테이블명_sale_item
                Else
                    clsSale.TBLNAME_sale = DB명_sale & "." & 테이블명_sale
                    clsSaleItem.TBLNAME_sale_item = DB명_sale & "." & 테이블명_sale_item
                End If
            Else
                clsSale.TBLNAME_sale = 테이블명_sale
                clsSaleItem.TBLNAME_sale_item = 테이블명_sale_item
            End If

            '계정과목 리스트를 서버로 부터 읽어온다.
            getDBConfig = load계정과목fromServer(scrid)
            If getDBConfig = False Then Exit Function

            '계정좌리스트를 서버로 부터 읽어온다.
            getDBConfig = load계좌리스트fromServer(scrid)
            If getDBConfig = False Then Exit Function

            '카드리스트를 서버로 부터 읽어온다.
            getDBConfig = load카드리스트fromServer(scrid)
            If getDBConfig = False Then Exit Function
        Catch ex As Exception
            getDBConfig = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            Exit Function
        End Try
        ' The normal path leaves here, so the FIN assignment runs only for the GoTo exits.
        Exit Function

FIN:
        getDBConfig = bRst
    End Function

    ''' <summary>
    ''' Fills str계정리스트 through cls계정과목.load계정과목2; the result is that call's return value.
    ''' </summary>
    Public Function load계정과목fromServer(ByVal scrid As String) As Boolean
        Return cls계정과목.load계정과목2(str계정리스트)
    End Function

    ''' <summary>
    ''' Fills str계좌리스트 through cls은행계좌.get은행계좌리스트, passing scrid on.
    ''' </summary>
    Public Function load계좌리스트fromServer(ByVal scrid As String) As Boolean
        Return cls은행계좌.get은행계좌리스트(scrid, str계좌리스트)
    End Function

    ''' <summary>
    ''' Fills str카드리스트 through cls신용카드.get신용카드리스트, passing scrid on.
    ''' </summary>
    Public Function load카드리스트fromServer(ByVal scrid As String) As Boolean
        Return cls신용카드.get신용카드리스트(scrid, str카드리스트)
    End Function


    ''' <summary>
    ''' Rebuilds the combo box from the cached list with no server call. Index 0 is always the blank
    ''' item, so list entry i sits at combo index i + 1. Always returns True.
    ''' </summary>
    Public Function load계정과목(ByRef cb As ComboBox) As Boolean
        Dim i As Integer

        '초기화
        cb.Items.Clear()

        '빈문자열 최초에 삽입
        cb.Items.Add("")

        For i = 0 To str계정리스트.Count - 1
            cb.Items.Add(str계정리스트(i))
        Next
        load계정과목 = True
    End Function

    ''' <summary>
    ''' Same layout as load계정과목 for the bank account list: a blank item at index 0, then every
    ''' cached entry in order.
    ''' </summary>
    Public Function load계좌리스트(ByRef cb As ComboBox) As Boolean
        Dim i As Integer

        '초기화
        cb.Items.Clear()

        '빈문자열 최초에 삽입
        cb.Items.Add("")

        For i = 0 To str계좌리스트.Count - 1
            cb.Items.Add(str계좌리스트(i))
        Next
        load계좌리스트 = True
    End Function

    ''' <summary>
    ''' When a card type is given, only entries whose first field equals it are added, so combo
    ''' indexes no longer line up with list indexes. An empty type adds every card.
    ''' </summary>
    Public Function load카드리스트(ByRef cb As ComboBox, Optional ByVal str카드구분 As String = "") As Boolean
        Dim i As Integer

        '초기화
        cb.Items.Clear()

        '빈문자열 최초에 삽입
        cb.Items.Add("")

        For i = 0 To str카드리스트.Count - 1
            If str카드구분 <> "" Then
                If getsplitvalue(str카드리스트(i), 0) = str카드구분 Then
                    cb.Items.Add(str카드리스트(i))
                End If
            Else
                cb.Items.Add(str카드리스트(i))
            End If
        Next
        load카드리스트 = True
    End Function

    ''' <summary>
    ''' Asks m_cls업데이트이력.canUpdate for a pending update; an empty result means there is none. A
    ''' result equal to m_str검사버전 is skipped, so the dialog does not repeat for the same value.
    ''' nRunCount stops a second dialog opening while ShowDialog is still running, such as from a
    ''' call made during its modal loop.
    ''' </summary>
    Public Sub checkUpdate(ByVal scrid As String, ByVal str프로그램명 As String)
        '업데이트 사전점검 후 대상이 있을 경우 창을 닫는다.
        Dim str게시파일명 As String
        Dim dlg As frm0098

        str게시파일명 = m_cls업데이트이력.canUpdate(scrid, Date.Now, str프로그램명)
        If str게시파일명 <> "" Then
            If m_str검사버전 = str게시파일명 Then GoTo FIN

            m_str검사버전 = m_cls업데이트이력.최종버전
            If nRunCount = 0 Then
                nRunCount = 1
                ' 게시일자 and 프로그램명 are set and get레코드 runs before frm0098 opens.
                m_cls업데이트이력.게시일자 = Date.Now
                m_cls업데이트이력.프로그램명 = str프로그램명
                m_cls업데이트이력.get레코드()
                dlg = New frm0098
                dlg.ShowDialog()
                dlg.Dispose()
                nRunCount = 0
            End If
        End If
FIN:
    End Sub

    ''' <summary>
    ''' bIsFirstRun stays True for every result except 0. Results -1 and 1 return False, and any
    ''' other value returns True without loading anything. Only when the folder already exists are
    ''' the settings loaded into Me through get환경설정값.
    ''' </summary>
    Public Function check환경설정(ByVal scrid As String, ByRef bIsFirstRun As Boolean) As Boolean
        'scrid의 폴더속의 각 설정파일이 존재하는지 검사하여 없으면 default로 새로 생성
        check환경설정 = True

        환경설정.scrid = scrid
        bIsFirstRun = True

        Select Case 환경설정.isFirstTimeRun()
            Case -1	'DB access error
                check환경설정 = False
            Case 1  '폴더존재하지않아서 생성
                check환경설정 = False
            Case 0  '폴더이미존재
                'load 환경설정
                bIsFirstRun = False
                check환경설정 = 환경설정.get환경설정값(Me, False, True)
        End Select

    End Function

    ''' <summary>
    ''' Loads the screen lists once and caches them. A failed load returns an empty title and leaves
    ''' the flag False, so the next call tries again. An unknown screen number also gives an empty
    ''' string, and if a number appears twice the first title is returned.
    ''' </summary>
    Public Function get화면제목(ByVal str화면번호 As String) As String
        Dim n화면개수 As Integer
        Dim i As Integer
        Dim str화면제목 As String

        '화면리스트 로드
        If Not m_bLoaded화면리스트 Then
            If Not cls화면정보.load리스트("cls작업환경", m_array화면번호, m_array화면제목) Then
                Return ""
            End If
            m_bLoaded화면리스트 = True
        End If

        str화면제목 = ""
        n화면개수 = m_array화면번호.Count
        For i = 0 To n화면개수 - 1
            If m_array화면번호(i) = str화면번호 Then
                str화면제목 = m_array화면제목(i)
                Exit For
            End If
        Next

        Return str화면제목
    End Function

    ''' <summary>
    ''' DB종류 is trimmed and upper-cased first, so mssql counts here even though isDB_MSSQL would not
    ''' match it. A server written as host\instance passes the second check, while a plain host name
    ''' returns False.
    ''' </summary>
    Public Function 검사_MSDE사용여부() As Boolean
        '클라이언트DB종류가 MSSQL이고 DB서버명에 인스턴스명이 있으면 MSDE사용, 그렇지 않으면 아님으로 처리
        If Trim(DB종류).ToUpper <> "MSSQL" Then Return False
        If getsplitvalue(DB서버, "\", 1) = "" Then Return False
        Return True
    End Function
End Class
