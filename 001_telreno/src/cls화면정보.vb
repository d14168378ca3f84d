' Holds the configuration key strings, the two account-search mode values, and a row mapper for
' the 화면정보 table. cls화면정보 can create that table with SQL that depends on the database type. It can
' fill a FarPoint spread with the active rows, load one row into its own fields by 화면번호, and fill
' two parallel lists. Every query method gets its ODBC command and reader from setodbcCmd and
' gives them back through resetodbcCmd. create화면정보 and loadSpread화면리스트 first check g_canDoQuery
' and stop when it returns False.
Imports System.Data.Odbc
''' <summary>
''' Callers use the value of each constant as the key, not its name. Most values repeat their names,
''' but a few do not, so renaming a constant is safe while editing its value changes which key is
''' looked up.
''' </summary>
Public Class cls환경변수명
    '문자열
    Public Const 인감도장_크기_가로 As String = "인감도장_크기_가로"
    Public Const 인감도장_크기_세로 As String = "인감도장_크기_세로"
    Public Const 거래명세서_글꼴이름 As String = "거래명세서_글꼴이름"
    Public Const 거래명세서_글꼴크기 As String = "거래명세서_글꼴크기"
    Public Const 거래명세서_상단_주석 As String = "거래명세서_상단_주석"
    Public Const 거래명세서_상품제조사포함여부 As String = "거래명세서_상품제조사포함여부"
    Public Const 거래명세서_하단_주석1 As String = "거래명세서_하단_주석1"
    Public Const 거래명세서_하단_주석2 As String = "거래명세서_하단_주석2"
    Public Const 거래명세서_양식지여백_왼쪽 As String = "거래명세서_양식지여백_왼쪽"
    Public Const 거래명세서_양식지여백_위쪽 As String = "거래명세서_양식지여백_위쪽"
    Public Const 거래명세서_인감도장출력여부 As String = "거래명세서_인감도장출력여부"
    Public Const 거래명세서_공급받는자용 As String = "거래명세서_공급받는자용"
    Public Const 거래명세서_수량단위표시여부 As String = "거래명세서_수량단위표시여부"
    Public Const 거래명세서_수량합계표시여부 As String = "거래명세서_수량합계표시여부"
    Public Const 거래명세서_카드매출표시여부 As String = "거래명세서_카드매출표시여부"
    Public Const 거래명세서_공급받는자_1행 As String = "거래명세서_공급받는자_1행"
    Public Const 거래명세서_공급받는자_2행 As String = "거래명세서_공급받는자_2행"
    Public Const 거래명세서_공급받는자_3행 As String = "거래명세서_공급받는자_3행"
    Public Const 거래명세서_공급받는자_4행 As String = "거래명세서_공급받는자_4행"
    Public Const 거래명세서_상품항목1 As String = "거래명세서_상품항목1"
    Public Const 거래명세서_상품항목2 As String = "거래명세서_상품항목2"
    Public Const 거래명세서_상품항목3 As String = "거래명세서_상품항목3"
    Public Const 거래명세서_거래처명_님 As String = "거래명세서_거래처명_님"
    Public Const 거래명세서_양식지레이블_출력여부 As String = "거래명세서_양식지레이블_출력여부"
    Public Const 거래명세서_환출전표출력여부 As String = "거래명세서_환출전표출력여부"
    Public Const 거래명세서_외상잔액종류 As String = "거래명세서_외상잔액종류"
    Public Const 거래명세서_외상잔액표시여부 As String = "거래명세서_외상잔액표시여부"
    Public Const 거래명세서_수량글꼴크기 As String = "거래명세서_수량글꼴크기"
    Public Const 거래명세서_프린터명 As String = "거래명세서_프린터명"
    Public Const 거래명세서_조립부품_출력여부 As String = "거래명세서_조립부품_출력여부"
    Public Const 거래명세서_공급자용_출력여부 As String = "거래명세서_공급자용_출력여부"
    Public Const 거래명세서_출력양식종류 As String = "거래명세서_출력양식종류"
    Public Const 거래명세서_미리보기여부 As String = "거래명세서_미리보기여부"
    Public Const 거래명세서_운반비항목_출력여부 As String = "거래명세서_운반비항목_출력여부"
    Public Const 거래명세서_전표번호표시여부 As String = "거래명세서_전표번호표시여부"
    Public Const 거래명세서_출력일시_표시여부 As String = "거래명세서_출력일시_표시여부"

    Public Const 세금계산서_인감도장출력여부 As String = "세금계산서_인감도장출력여부"
    Public Const 세금계산서_프린터명 As String = "세금계산서_프린터명"
    Public Const 세금계산서_결제내역_표시여부 As String = "세금계산서_결제내역_표시여부"
    Public Const 세금계산서_여백_왼쪽 As String = "세금계산서_여백_왼쪽"
    Public Const 세금계산서_여백_위쪽 As String = "세금계산서_여백_위쪽"
    Public Const 세금계산서_기본품목명 As String = "세금계산서_기본품목명"

    ''' <summary>
    ''' The names here begin with AS접수증 but the values begin with 접수증AS. Code that builds these keys
    ''' by hand must use the value form.
    ''' </summary>
    Public Const AS접수증_미리보기여부 As String = "접수증AS_미리보기여부"
    Public Const AS접수증_여백_왼쪽 As String = "접수증AS_여백_왼쪽"
    Public Const AS접수증_여백_위쪽 As String = "접수증AS_여백_위쪽"
    Public Const AS접수증_프린터명 As String = "접수증AS_프린터명"
    Public Const AS접수증_하단_주석1 As String = "접수증AS_하단_주석1"
    Public Const AS접수증_하단_주석2 As String = "접수증AS_하단_주석2"
    Public Const AS접수증_제목_왼쪽 As String = "접수증AS_제목_왼쪽"
    Public Const AS접수증_제목_오른쪽위 As String = "접수증AS_제목_오른쪽위"
    Public Const AS접수증_제목_오른쪽아래 As String = "접수증AS_제목_오른쪽아래"
    Public Const AS접수증_용도_왼쪽 As String = "접수증AS_용도_왼쪽"
    Public Const AS접수증_용도_오른쪽위 As String = "접수증AS_용도_오른쪽위"
    Public Const AS접수증_용도_오른쪽아래 As String = "접수증AS_용도_오른쪽아래"


    Public Const 백업자동실행여부 As String = "백업자동실행여부"
    Public Const 일마감자동실행여부 As String = "일마감자동실행여부"
    Public Const 한글IME As String = "한글IME"
    Public Const 고객담당자_전자우편 As String = "고객담당자_전자우편"
    Public Const 기초자료입력완료 As String = "기초자료입력완료"
    Public Const 긴급전화 As String = "긴급전화"
    Public Const 단일계좌사용 As String = "단일계좌사용"
    Public Const 단일카드사용 As String = "단일카드사용"

    Public Const DB분리_상품마스터 As String = "DB분리_상품마스터"
    Public Const DB분리_거래처마스터 As String = "DB분리_거래처마스터"
    Public Const DB분리_상품분류 As String = "DB분리_상품분류"

    Public Const 매입단가요율 As String = "매입단가요율"
    Public Const 매입단가처리방법 As String = "매입단가처리방법"

    Public Const 부가세계산여부_매입 As String = "부가세계산여부_매입"
    Public Const 부가세계산여부_매출 As String = "부가세계산여부_매출"
    Public Const 부가세율 As String = "부가세율"
    Public Const 부가세포함여부_매입단가 As String = "부가세포함여부_매입단가"
    Public Const 부가세포함여부_매출단가 As String = "부가세포함여부_매출단가"

    Public Const 다나와매출관리_운반비추가여부 As String = "다나와매출관리_운반비추가여부"
    Public Const 다나와매출관리_승인처리방법 As String = "다나와매출관리_승인처리방법"
    Public Const 디어몰매출관리_운반비추가여부 As String = "디어몰매출관리_운반비추가여부"
    Public Const 디어몰매출관리_승인처리방법 As String = "디어몰매출관리_승인처리방법"


    Public Const 인증키 As String = "인증키"

    Public Const 플러그인_G마켓인증키 As String = "플러그인_G마켓인증키"
    Public Const 플러그인_다나와인증키 As String = "플러그인_다나와인증키"
    Public Const 플러그인_에누리인증키 As String = "플러그인_에누리인증키"
    ''' <summary>
    ''' The value adds 연동 to the name. Lookups made through this constant use that longer text.
    ''' </summary>
    Public Const 플러그인_독립몰인증키 As String = "플러그인_독립몰연동인증키"
    Public Const 플러그인_디어몰인증키 As String = "플러그인_디어몰인증키"
    Public Const 플러그인_AS관리인증키 As String = "플러그인_AS관리인증키"

    Public Const 거래처외상잔액_상계후잔액표시여부 As String = "거래처외상잔액_상계후잔액표시여부"
    Public Const 거래처_최근단가사용 As String = "거래처_최근단가사용"
    Public Const 거래처_여신한도적용여부 As String = "거래처_여신한도적용여부"
    Public Const 거래처_여신한도0_사용여부 As String = "거래처_여신한도0_사용여부"
    Public Const 거래처_신규추가시_항목초기화여부 As String = "거래처_신규추가시_항목초기화여부"
    Public Const 매입일괄처리_단일품목사용여부 As String = "매입일괄처리_단일품목사용여부"

    Public Const 매입단가_변경가능여부 As String = "매입단가_변경가능여부"

    Public Const 장돌뷰어_사용여부 As String = "장돌뷰어_사용여부"
    Public Const 매출손익계산여부_매입단가0 As String = "매출손익계산여부_매입단가0"
    Public Const 매출손익계산여부_매출단가0 As String = "매출손익계산여부_매출단가0"
    Public Const 매출단가선택화면_사용여부 As String = "매출단가선택화면_사용여부"

    Public Const 발주서_라벨출력여부 As String = "발주서_라벨출력여부"
    Public Const 발주서_라벨프린터명 As String = "발주서_라벨프린터명"
    Public Const 발주서_라벨여백_왼쪽 As String = "발주서_라벨여백_왼쪽"
    Public Const 발주서_라벨여백_위쪽 As String = "발주서_라벨여백_위쪽"
    Public Const 발주서_라벨크기_가로 As String = "발주서_라벨크기_가로"
    Public Const 발주서_라벨크기_세로 As String = "발주서_라벨크기_세로"
    Public Const 발주서_라벨프린터_해상도 As String = "발주서_라벨프린터_해상도"
    Public Const 발주서_라벨출력여부_상품부착용 As String = "발주서_라벨출력여부_상품부착용"

    Public Const 사내게시판_사용여부 As String = "사내게시판_사용여부"
    Public Const 사내게시판_검색일수 As String = "사내게시판_검색일수"
    Public Const 로그내용_보관일수 As String = "로그내용_보관일수"

    Public Const 패치_ID As String = "패치_ID"
    Public Const 패치_상품일자별매입가격 As String = "패치_상품일자별매입가격"
    Public Const 패치_거래처여신한도 As String = "패치_거래처여신한도"
    Public Const 패치_사내게시판 As String = "패치_사내게시판"
    Public Const 패치_전표 As String = "패치_전표"
    Public Const 패치_SALEBUY2 As String = "패치_SALEBUY2"
    Public Const 패치_품목매출가격 As String = "패치_품목매출가격"
    Public Const 패치_SALEBUY As String = "패치_SALEBUY"
    Public Const 패치_상품분류_필드정보 As String = "패치_상품분류_필드정보"
    Public Const 패치_조립품정보 As String = "패치_조립품정보"
    Public Const 패치_조립품구성 As String = "패치_조립품구성"
    Public Const 패치_조립품정보_부품수량 As String = "패치_조립품정보_부품수량"
    Public Const 패치_계정과목_잡손실 As String = "패치_계정과목_잡손실"
    Public Const 패치_은행추가 As String = "패치_은행추가"
    Public Const 패치_필드타입변경_단가금액 As String = "패치_필드타입변경_단가금액"
    Public Const 패치_필드타입변경_수량 As String = "패치_필드타입변경_수량"
    Public Const 패치_고객담당자 As String = "패치_고객담당자"
    Public Const 패치_디어몰테이블2 As String = "패치_디어몰테이블2"
    Public Const 패치_AS관리대장 As String = "패치_AS관리대장"
    Public Const 패치_상품마스터_필드정보_가져오기 As String = "패치_상품마스터_필드정보_가져오기"
    Public Const 패치_전표_운반비부담 As String = "패치_전표_운반비부담"
    Public Const 패치_전표_명세서출력여부 As String = "패치_전표_명세서출력여부"
    Public Const 패치_AS관리대장_매출전표번호 As String = "패치_AS관리대장_매출전표번호"
    Public Const 패치_신용카드_정액수수료 As String = "패치_신용카드_정액수수료"
    Public Const 패치_계산서발행대장_메모 As String = "패치_계산서발행대장_메모"
    Public Const 패치_AS관리대장_방문예정일시 As String = "패치_AS관리대장_방문예정일시"
    Public Const 패치_상품현재고_인덱스추가 As String = "패치_상품현재고_인덱스추가"
    Public Const 패치_상품현재고_재고구분 As String = "패치_상품현재고_재고구분"
    Public Const 패치_위수탁전표2거래처원장 As String = "패치_위수탁전표2거래처원장"
    Public Const 패치_거래처원장_NULL검사 As String = "패치_거래처원장_NULL검사"
    Public Const 패치_거래처원장_월마감 As String = "패치_거래처원장_월마감"
    Public Const 패치_매입매출장_월마감 As String = "패치_매입매출장_월마감"
    Public Const 패치_SALE_SALESMAN As String = "패치_SALE_SALESMAN"
    Public Const 패치_거래처여신한도_계산서발행여부 As String = "패치_거래처여신한도_계산서발행여부"
    Public Const 패치_계산서발행대장_사업자번호 As String = "패치_계산서발행대장_사업자번호"
    Public Const 패치_주문서_주문서2_주문서번호 As String = "패치_주문서_주문서2_주문서번호"
    Public Const 패치_계산서발행대장_자료종류 As String = "패치_계산서발행대장_자료종류"

    Public Const 매출일괄처리_신규거래처_자동등록여부 As String = "매출일괄처리_신규거래처_자동등록여부"
    Public Const 매출일괄처리_신규품목분류_자동등록여부 As String = "매출일괄처리_신규품목분류_자동등록여부"
    Public Const 매출일괄처리_조립품_부품자동추가여부 As String = "매출일괄처리_조립품_부품자동추가여부"
    Public Const 매출일괄처리_신규품목_자동등록여부 As String = "매출일괄처리_신규품목_자동등록여부"
    Public Const 상품제조사_필수입력여부 As String = "상품제조사_필수입력여부"
    Public Const 조립품선택시_부품포함여부 As String = "조립품선택시_부품포함여부"
    Public Const 일반보고서_프린터명 As String = "일반보고서_프린터명"
    Public Const 소수점자릿수_내부계산 As String = "소수점자릿수_내부계산"
    Public Const 소수점자릿수_수량 As String = "소수점자릿수_수량"
    Public Const 소수점자릿수_단가 As String = "소수점자릿수_단가"
    Public Const 소수점자릿수_금액 As String = "소수점자릿수_금액"
    Public Const 소수점자릿수_세금계산서합계금액 As String = "소수점자릿수_세금계산서합계금액"
    Public Const 소수점자릿수_처리방법 As String = "소수점자릿수_처리방법"
    Public Const 소수점자릿수_5포함반올림 As String = "소수점자릿수_5포함반올림"

    Public Const 계정과목_검색방법 As String = "계정과목_검색방법"
    Public Const DB명_상품마스터 As String = "DB명_상품마스터"
    Public Const DB명_상품분류 As String = "DB명_상품분류"
    Public Const DB명_거래처마스터 As String = "DB명_거래처마스터"
    Public Const DB명_BUY As String = "DB명_BUY"
    Public Const DB명_SALE As String = "DB명_SALE"

    Public Const DB소유자_상품마스터 As String = "DB소유자_상품마스터"
    Public Const DB소유자_상품분류 As String = "DB소유자_상품분류"
    Public Const DB소유자_거래처마스터 As String = "DB소유자_거래처마스터"
    Public Const DB소유자_BUY As String = "DB소유자_BUY"
    Public Const DB소유자_SALE As String = "DB소유자_SALE"

    Public Const 테이블명_상품마스터 As String = "테이블명_상품마스터"
    Public Const 테이블명_거래처마스터 As String = "테이블명_거래처마스터"
    Public Const 세액표시 As String = "세액표시"
    Public Const 운반비표시 As String = "운반비표시"
    Public Const 매출손익표시 As String = "매출손익표시"

    Public Const 화면보호기_사용여부 As String = "화면보호기_사용여부"
    Public Const 화면보호기_대기시간 As String = "화면보호기_대기시간"

    Public Const 지정품목_가격적용여부 As String = "지정품목_가격적용여부"
    Public Const 상품선택화면_현재고표시여부 As String = "상품선택화면_현재고표시여부"
    Public Const 상품선택화면_자료최대개수 As String = "상품선택화면_자료최대개수"

    Public Const 결산보고서_재고자산_재고장사용여부 As String = "결산보고서_재고자산_재고장사용여부"

    Public Const SMS_SERVER As String = "SMS_SERVER"
    Public Const SMS_CALLER_ID As String = "SMS_CALLER_ID"
    Public Const SMS_CALLER_PWD As String = "SMS_CALLER_PWD"
    Public Const SMS_CALLER_TEL As String = "SMS_CALLER_TEL"
    Public Const SMS_CALLER_NAME As String = "SMS_CALLER_NAME"

    Public Const 툴팁표시여부 As String = "툴팁표시여부"
End Class

''' <summary>
''' Holds the two allowed values for the 계정과목_검색방법 setting. The values are stored as plain strings,
''' so a comparison must match the text exactly.
''' </summary>
Public Class cls계정과목_검색방법
    Public Const 첫문자부터 As String = "첫문자부터"
    Public Const 임의문자 As String = "임의문자"
End Class
''' <summary>
''' Maps one row of the 화면정보 table. Instance fields hold the row last loaded by read레코드, and the
''' shared methods work on the table as a whole.
''' </summary>
Public Class cls화면정보
    Public Const className As String = "화면정보"
    ''' <summary>
    ''' All SQL in this class builds its table name from this field. It is Shared and not Const, so
    ''' a change at runtime affects every instance and every later query.
    ''' </summary>
    Public Shared TBLNAME_화면정보 As String = "화면정보"
    Public ID As Integer
    Public 화면번호 As String
    Public 사용여부 As String
    Public 화면제목 As String
    Public 화면설명 As String
    Public 비고 As String
    Public 폐기여부 As String

    ''' <summary>
    ''' These are spread column indexes. loadSpread화면리스트 writes the field strFieldList(N) into
    ''' column N, so these constants and strFieldList must keep the same order, and COUNT equals
    ''' their length of 4.
    ''' </summary>
    Public Const COL_화면리스트_화면번호 As Integer = 0
    Public Const COL_화면리스트_화면제목 As Integer = 1
    Public Const COL_화면리스트_화면설명 As Integer = 2
    Public Const COL_화면리스트_비고 As Integer = 3
    Public Const COL_화면리스트_COUNT As Integer = 4

    ''' <summary>
    ''' The column names read into the spread, in display order. See the COL_화면리스트 constants.
    ''' </summary>
    Private strFieldList As String() = {"화면번호", "화면제목", "화면설명", "비고"}
    Public Sub New()
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets only the key fields. read레코드 calls initData but not this method, so when no row
    ''' matches, ID and 화면번호 keep their earlier values.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .화면번호 = ""
        End With
    End Sub
    ''' <summary>
    ''' The defaults "Y" and "N" match the column DEFAULTs in create화면정보 and the fallbacks in
    ''' read레코드.
    ''' </summary>
    Public Sub initData()
        With Me
            .사용여부 = "Y"
            .화면제목 = ""
            .화면설명 = ""
            .비고 = ""
            .폐기여부 = "N"
        End With
    End Sub

    ''' <summary>
    ''' Returns False without touching the database when g_canDoQuery refuses, and it shows a retry
    ''' message in that case. It also returns False when building or running the CREATE TABLE
    ''' statement throws.
    ''' </summary>
    Public Shared Function create화면정보(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call setodbcCmd(cmd, dr)
            Dim strQuery As String
            strQuery = "CREATE TABLE " & TBLNAME_화면정보
            strQuery = strQuery & "("
            ' Only the exact string "MYSQL" selects AUTO_INCREMENT. Every other DB종류 gets the
            ' IDENTITY(1,1) syntax, so a new database type falls into that branch.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery = strQuery & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery = strQuery & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery = strQuery & "화면번호   VARCHAR (6) NULL ,"
            strQuery = strQuery & "사용여부   char (1) NULL  DEFAULT 'Y'," '// 유효:Y, 무효:N
            strQuery = strQuery & "화면제목   VARCHAR (50) NULL ,"
            strQuery = strQuery & "화면설명   VARCHAR (255) NULL ,"
            strQuery = strQuery & "비고       VARCHAR (128) NULL ,"
            strQuery = strQuery & "폐기여부   VARCHAR (1) NULL  DEFAULT 'N'," '// 폐기:Y, 비폐기:N
            ' This is the only constraint. 화면번호 is not declared unique, so duplicate screen
            ' numbers can exist in the table.
            strQuery = strQuery & "CONSTRAINT U1_화면정보 UNIQUE (ID)"
            ' g_strCHARSET is added after the closing parenthesis, where table options go. It must
            ' therefore be valid for the target database, or empty.
            strQuery = strQuery & ") " & g_strCHARSET
            cmd.CommandText = strQuery
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
        End Try

        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Clears the sheet before any other check, so the spread is left empty even when g_canDoQuery
    ''' refuses and the method returns False. There is no Try block, so query errors reach the
    ''' caller. str정렬필드 is put straight into ORDER BY and must be a column name or list.
    ''' </summary>
    Public Function loadSpread화면리스트(ByVal scrid As String, ByRef spread화면리스트 As FarPoint.Win.Spread.FpSpread, Optional ByVal str정렬필드 As String = "화면번호", Optional ByVal b폐기여부 As Boolean = False) As Boolean
        loadSpread화면리스트 = True
        Dim cmd As OdbcCommand, nRow As Integer
        Dim dr As OdbcDataReader
        Dim N As Integer, value As String, strQuery As String
        Dim delYN As String = "N"
        ' When b폐기여부 is True, only discarded rows (폐기여부='Y') are listed; otherwise only rows that
        ' are not discarded. In both cases 사용여부 must be 'Y'.
        If b폐기여부 Then delYN = "Y"
        If (spread화면리스트 Is Nothing) Then
            Throw New Exception("대상 스프레드가 지정되지 않았습니다.")
        End If
        spread화면리스트.ActiveSheet.RowCount = 0
        spread화면리스트.Refresh()

        If g_canDoQuery(scrid) = False Then Return False
        Call setodbcCmd(cmd, dr)
        strQuery = "SELECT * FROM " & TBLNAME_화면정보
        strQuery = strQuery & " WHERE 사용여부='Y'"
        strQuery = strQuery & " AND 폐기여부='" & delYN & "'"
        strQuery = strQuery & " ORDER BY " & str정렬필드
        cmd.CommandText = strQuery
        dr = cmd.ExecuteReader()
        nRow = 0
        While dr.Read
            With spread화면리스트.ActiveSheet
                ' nRow always equals the current row count, so each insert appends to the end in
                ' query order.
                .AddRows(nRow, 1)
                For N = 0 To 3
                    ' checknull with "S" turns DB nulls into text before they are written to the
                    ' cell.
                    value = cls공통.checknull(dr(strFieldList(N)), "S")
                    .Cells(nRow, N).Text = value
                Next N
            End With
            nRow = nRow + 1
        End While
        dr.Close()
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Uses a positional ODBC "?" parameter. An empty 화면번호 throws inside the Try, so the method
    ''' shows an error and returns False. A number that matches no row still returns True, with the
    ''' data fields left at their initData defaults.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String, ByVal str화면번호 As String) As Boolean
        read레코드 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader, strQuery As String
        Try
            Call setodbcCmd(cmd, dr)
            If str화면번호 = "" Then
                Throw New Exception("화면번호가 지정되지 않았습니다.")
            End If
            strQuery = "SELECT * FROM " & TBLNAME_화면정보
            strQuery = strQuery & " WHERE 화면번호=?"
            cmd.CommandText = strQuery
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@화면번호", str화면번호)
            dr = cmd.ExecuteReader()
            ' Resets before reading so that fields from an earlier load do not remain when the
            ' query finds nothing.
            Call initData()
            If dr.HasRows Then
                ' Only the first matching row is loaded. Other rows with the same 화면번호 are
                ' ignored.
                dr.Read()
                With Me
                    .ID = CInt(cls공통.checknull(dr("id"), "N"))
                    .화면번호 = cls공통.checknull(dr("화면번호"), "S")
                    .사용여부 = cls공통.checknull(dr("사용여부"), "S")
                    ' A stored empty or null value is treated as the column default, so callers
                    ' never see "" here. 폐기여부 below follows the same rule with "N".
                    If .사용여부 = "" Then .사용여부 = "Y"
                    .화면제목 = cls공통.checknull(dr("화면제목"), "S")
                    .화면설명 = cls공통.checknull(dr("화면설명"), "S")
                    .비고 = cls공통.checknull(dr("비고"), "S")
                    .폐기여부 = cls공통.checknull(dr("폐기여부"), "S")
                    If .폐기여부 = "" Then .폐기여부 = "N"
                End With
            End If
            dr.Close()
        Catch ex As Exception
            read레코드 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

    ''' <summary>
    ''' Returns "" both on error and when no row matches, because initData has already cleared 화면제목
    ''' in the not-found case.
    ''' </summary>
    Public Function get화면제목(ByVal scrid As String, ByVal str화면번호 As String) As String
        Dim ret As Boolean
        ret = read레코드(scrid, str화면번호)
        If ret = True Then
            Return 화면제목
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Fills the two lists in parallel, so index i in both belongs to the same row, sorted by 화면번호.
    ''' Only active rows that are not discarded are included. The lists are created and cleared only
    ''' when rows exist, so on an empty result the caller's lists keep their old contents, or stay
    ''' Nothing.
    ''' </summary>
    Public Shared Function load리스트(ByVal scrid As String, _
                                    ByRef a화면번호 As ArrayList, ByRef a화면제목 As ArrayList) As Boolean
        load리스트 = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader, strQuery As String
        Try
            Call setodbcCmd(cmd, dr)
            strQuery = "SELECT * FROM " & TBLNAME_화면정보
            strQuery = strQuery & " WHERE 사용여부='Y' AND 폐기여부='N'"
            strQuery = strQuery & " ORDER BY 화면번호"
            cmd.CommandText = strQuery
            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                If (a화면번호 Is Nothing) Then a화면번호 = New ArrayList()
                If (a화면제목 Is Nothing) Then a화면제목 = New ArrayList()
                a화면번호.Clear()
                a화면제목.Clear()
                ' Both lists are appended in the same pass, so their counts always stay equal.
                While (dr.Read())
                    a화면번호.Add(cls공통.checknull(dr("화면번호"), "S"))
                    a화면제목.Add(cls공통.checknull(dr("화면제목"), "S"))
                End While
            End If
            dr.Close()

        Catch ex As Exception
            load리스트 = False
            Call resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call resetodbcCmd(cmd, dr)
    End Function

End Class
