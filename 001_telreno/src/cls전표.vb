Option Explicit On
Imports System.Data.Odbc

''' <summary>
''' Holds the fields of one 전표 record, together with the code that creates its tables, assigns its
''' numbers, reads, writes, discards and deletes it, and loads lists of records into grid and combo
''' controls. Instance methods find a record by 거래일자 and 전표번호, so both must be set before a read,
''' update or delete. Shared methods work only on table names, colors and type codes.
''' </summary>
Public Class cls전표

    ''' <summary>
    ''' Besides naming the class, this value is one of the selectors get매출이익 accepts (the profit of
    ''' a single record) and the first part of the event text built in write전표레코드, so changing it
    ''' changes both.
    ''' </summary>
    Public Const clsName = "전표"

    '/* -----------------------------------------------------------------
    ' * 	Table : 전표
    ' * 	Comment : 전표 테이블
    ' --------------------------------------------------------------------*/
    Public Const 전표레코드필드 = "거래일자,전표번호,전표종류,이전거래일자,이전전표번호,이전전표종류," _
       & "거래처코드,지불방법,계정코드,적요,매출원가,공급가액,부가세,합계금액,운반비," _
       & "외상금액,상대계정코드,상대계정금액,현금금액,은행금액,계좌번호,카드거래종류,카드금액,카드구분," _
       & "카드번호,카드수수료율,카드수수료,어음금액,어음번호,부가세율,비고,등록일자,등록자,폐기여부"

    ''' <summary>
    ''' Each LEN_ constant equals the width of its column in create전표: 10 for 사업장코드, 2 for the 종류
    ''' codes, 1024 for 적요 and 내부전달사항, 255 for 비고 and 1 for the Y/N flags. 데이터검사 hands every string
    ''' field to EStr with its constant before writing, so resizing a column needs the constant
    ''' changed too.
    ''' </summary>
    Public Const LEN_사업장코드 = 10
    Public Const LEN_전표종류 = 2
    Public Const LEN_이전전표종류 = 2
    Public Const LEN_거래처코드 = 32
    Public Const LEN_계정코드 = 24
    Public Const LEN_적요 = 1024
    Public Const LEN_운반비부담 = 1
    Public Const LEN_계좌번호 = 32
    Public Const LEN_은행코드 = 2
    Public Const LEN_개설번호 = 2
    Public Const LEN_카드거래종류 = 1
    Public Const LEN_카드구분 = 1
    Public Const LEN_카드번호 = 24
    Public Const LEN_어음번호 = 32
    Public Const LEN_상대계정코드 = 24
    Public Const LEN_비고 = 255
    Public Const LEN_내부전달사항 = 1024
    Public Const LEN_고객담당자 = 32
    Public Const LEN_명세서출력여부 = 1
    Public Const LEN_계산서출력여부 = 1
    Public Const LEN_등록자 = 32
    Public Const LEN_최종수정자 = 32
    Public Const LEN_관련전표종류 = 2
    Public Const LEN_폐기여부 = 1
    Public Const LEN_폐기자 = 32

    ''' <summary>
    ''' Shared table names used to build every SQL statement in this class. Because they are Shared
    ''' and not constant, a change at runtime redirects all instances at once.
    ''' </summary>
    Public Shared TBLNAME_전표 As String = "전표"
    Public Shared TBLNAME_전표번호 As String = "전표번호"

    '색상 변수 
    Public Shared 색상_매입전표_전경 As Color = Color.Black
    ''' <summary>
    ''' Foreground colors for the groups handled by get전표색상. All of them start as black, so only the
    ''' background colors below tell the groups apart until a caller assigns other values.
    ''' </summary>
    Public Shared 색상_매출전표_전경 As Color = Color.Black
    Public Shared 색상_재고조정_전경 As Color = Color.Black
    Public Shared 색상_AS선출고_전경 As Color = Color.Black
    Public Shared 색상_수탁전표_전경 As Color = Color.Black
    Public Shared 색상_위탁전표_전경 As Color = Color.Black
    Public Shared 색상_기타전표_전경 As Color = Color.Black
    ''' <summary>
    ''' Background colors, one per group. They are Shared and mutable, so a value assigned anywhere
    ''' is seen by get전표색상, get전표전경색상 and get전표배경색상 on every later call.
    ''' </summary>
    Public Shared 색상_매입전표_배경 As Color = Color.Azure
    Public Shared 색상_매출전표_배경 As Color = Color.Linen
    Public Shared 색상_재고조정_배경 As Color = Color.FromArgb(255, 199, 142)
    Public Shared 색상_AS선출고_배경 As Color = Color.Ivory
    Public Shared 색상_수탁전표_배경 As Color = Color.PowderBlue
    Public Shared 색상_위탁전표_배경 As Color = Color.Thistle
    Public Shared 색상_기타전표_배경 As Color = Color.LightGray

    ''' <summary>
    ''' Screen identifier stored by the constructor. Most methods take scrid as a parameter, but
    ''' delete전표3 has none, so it passes this field to the cls자동분개 calls and to delete전표레코드.
    ''' </summary>
    Public scrid As String = ""
    Public strCallerID As String

    '전표레코드 Field 1
    Public ID As Long
    Public 사업장코드 As String         'STRING(10)
    ''' <summary>
    ''' Together with 전표번호 this is the lookup key for reads, updates and deletes. initKey sets it to
    ''' year 1, which get전표레코드 and get출력여부 treat as "no key set".
    ''' </summary>
    Public 거래일자 As Date
    ''' <summary>
    ''' Zero means unassigned; write전표레코드 then reserves a new positive number through get신규전표번호.
    ''' Negative numbers come from get신규전표번호2 and are used for renumbered, discarded records.
    ''' </summary>
    Public 전표번호 As Integer
    Public 전표종류 As String           'STRING(2)
    Public 전표종류명 As String
    Public 전표보조종류 As String

    Public 환입품처리방법 As String

    Public 표시전표종류명 As String    '전표종류명+전표보조종류

    ''' <summary>
    ''' Cached result of get입출금구분: 1 for money in, 2 for money out, 0 for types that are neither. It
    ''' is never read from or written to the table.
    ''' </summary>
    Public 입출금구분 As Integer

    '전표레코드 Field 2
    Public 이전거래일자 As Date
    ''' <summary>
    ''' Key of the record this one replaces, set by assign이전거래전표. A nonzero 이전전표번호 makes both list
    ''' loaders color the number cell as a modified record.
    ''' </summary>
    Public 이전전표번호 As Integer
    Public 이전전표종류 As String      'STRING(2)
    '전표레코드 Field 3
    Public 거래처코드 As String        'STRING(32)
    Public 거래처명 As String
    Public 전화 As String
    Public 긴급전화 As String
    '전표레코드 Field 4
    Public 지불방법 As Integer          '1:현금/카드/ 2:은행계좌 3:사이버계좌 4:어음/ 5:카드  6:계산서/ 7:계약금 8:미수금/ 9:급여 10:복합지불
    '전표레코드 Field 5
    Public 계정코드 As String
    Public 계정명 As String
    '전표레코드 Field 6
    Public 공급가액 As Double
    Public 부가세 As Double
    Public 부가세율 As Double
    Public 합계금액 As Double '=공급가액+부가세
    ''' <summary>
    ''' Read and written only when g_작업환경.패치_전표_운반비부담 is on: in 데이터검사, in both get전표레코드 overloads
    ''' and in write전표레코드. With the flag off, the column is left untouched and the field keeps its
    ''' previous value.
    ''' </summary>
    Public 운반비부담 As String  'CHAR(1)
    Public 운반비 As Double                '운반비
    '전표레코드 Field 7
    '재고금액평가손실,평가이익
    Public 재고자산평가이익 As Double
    Public 재고자산평가손실 As Double
    Public 이전_재고자산평가이익 As Double
    Public 이전_재고자산평가손실 As Double
    ''' <summary>
    ''' Stored cost of sales. update매출원가 writes this one column alone and leaves the rest of the
    ''' record as it is.
    ''' </summary>
    Public 매출원가 As Double
    ''' <summary>
    ''' These are derived on read, not stored. 매출이익 = 공급가액 − 매출원가; 매출이익2 = 합계금액 − 매출원가; 매출이익3 =
    ''' 매출이익2 − 카드금액 × 카드수수료율 / 100. get매출이익 overwrites 매출이익 with a summed figure for a day, a month
    ''' or a single record.
    ''' </summary>
    Public 매출이익 As Double
    Public 매출이익2 As Double
    Public 매출이익3 As Double

    '전표레코드 Field 8
    Public 현금금액 As Double
    Public 외상금액 As Double
    Public 은행금액 As Double
    Public 계좌번호 As String           'STRING(32)
    Public 은행코드 As String
    Public 개설번호 As String
    Public 계좌명 As String
    Public 은행명 As String
    Public 계좌계정코드 As String

    Public 카드거래종류 As String = "1" 'STRING(1) '1:승인, 2:결제취소, 3:거래취소,4:매입, 5:매입취소, 6:전체
    Public 카드금액 As Double
    Public 카드구분 As String = "2"        '(주의) 카드구분:1:회사법인,2:개인법인  cls신용카드.카드구분:1:회사법인,2:개인법인
    Public 카드번호 As String           '(주의) 최근입력4자리만  cls신용카드.카드번호:앞6자리+'******'+뒤 4자리
    Public 카드명 As String         '카드번호+카드사명
    Public 카드은행명 As String

    ''' <summary>
    ''' A percentage, not a fraction: every calculation here divides it by 100, so 2.5 means 2.5
    ''' percent.
    ''' </summary>
    Public 카드수수료율 As Double
    Public 카드수수료 As Double
    Public 수수료계산 As Double
    '전표레코드 Field 9
    Public 어음금액 As Double
    Public 어음번호 As String       'STRING(32)
    '전표레코드 Field 10
    Public 적요 As String
    Public 비고 As String       'VARCHAR(255)
    Public 내부전달사항 As String
    Public 고객담당자 As String
    '전표레코드 Field 11
    Public 상대계정코드 As String = ""
    Public 상대계정명 As String = ""
    Public 상대계정금액 As Double = 0

    '전표레코드 Field 13
    Public 등록일자 As Date
    Public 등록자 As String         'STRING(32)
    '전표레코드 Field 14
    Public 최종수정일자 As Date
    Public 최종수정자 As String     'STRING(32)
    '전표레코드 Field 15
    '관련전표레코드
    Public 관련일자 As Date
    Public 관련전표번호 As Integer
    Public 관련전표종류 As String
    '전표레코드 Field 16
    Public 폐기여부 As String 'CHAR(1)
    Public 폐기일자 As Date
    Public 폐기자 As String

    '전표레코드 Field 17
    Public 명세서출력여부 As String
    Public 계산서출력여부 As String
    ''' <summary>
    ''' Only reset by initData; no method in this class reads or stores it.
    ''' </summary>
    Public 매입계산서등록여부 As Boolean

    ''' <summary>
    ''' The constructor stores the screen id and then resets every field through initAll. A new
    ''' object therefore starts in the "no key, no data" state that get전표레코드 and get출력여부 recognize.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        Call initAll()
    End Sub

    ''' <summary>
    ''' The key is reset first, then the data. Both calls are needed for a full reset, since
    ''' initData leaves 거래일자, 전표번호, 전표종류 and 전표종류명 untouched.
    ''' </summary>
    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub

    ''' <summary>
    ''' Resets only the identifying fields. get전표레코드 checks for a year-1 거래일자 or a zero 전표번호 before
    ''' querying; with either one, it clears the data and returns without a query.
    ''' </summary>
    Public Sub initKey()
        With Me
            .거래일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            .전표종류 = ""
            .전표종류명 = ""
        End With
    End Sub

    ''' <summary>
    ''' Resets all non-key fields. 카드구분 ends up "" here, overriding its declared "2", and 카드거래종류 is
    ''' set to cls카드거래종류.거래. 운반비부담 becomes "1", and 폐기여부 and both print flags become "N", matching
    ''' what write전표레코드 stores for a new row.
    ''' </summary>
    Public Sub initData()
        With Me
            .사업장코드 = ""
            .전표보조종류 = ""
            .표시전표종류명 = ""
            .입출금구분 = 0
            .이전거래일자 = Date.Parse("0001-01-01")
            .이전전표번호 = 0
            .이전전표종류 = ""
            .거래처코드 = ""
            .거래처명 = ""
            .전화 = ""
            .긴급전화 = ""
            .지불방법 = 0
            .계정코드 = ""
            .계정명 = ""
            .공급가액 = 0
            .부가세 = 0
            .부가세율 = 0
            .합계금액 = 0
            .운반비부담 = "1"
            .운반비 = 0
            .재고자산평가이익 = 0
            .재고자산평가손실 = 0
            .이전_재고자산평가이익 = 0
            .이전_재고자산평가손실 = 0
            .매출원가 = 0
            .매출이익 = 0
            .매출이익2 = 0
            .매출이익3 = 0
            .현금금액 = 0
            .외상금액 = 0
            .은행금액 = 0
            .계좌번호 = ""
            .은행코드 = ""
            .개설번호 = ""
            .계좌명 = ""
            .은행명 = ""
            .계좌계정코드 = ""
            .카드거래종류 = cls카드거래종류.거래
            .카드금액 = 0
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""
            .카드은행명 = ""
            .카드수수료율 = 0
            .카드수수료 = 0
            .어음금액 = 0
            .어음번호 = ""
            .적요 = ""
            .비고 = ""
            .내부전달사항 = ""
            .고객담당자 = ""
            .상대계정코드 = ""
            .상대계정명 = ""
            .상대계정금액 = 0
            .등록일자 = Date.Parse("0001-01-01")
            .등록자 = ""
            .최종수정일자 = Date.Parse("0001-01-01")
            .최종수정자 = ""
            .관련일자 = Date.Parse("0001-01-01")
            .관련전표번호 = 0
            .관련전표종류 = ""
            .폐기여부 = "N"
            .폐기일자 = Date.Parse("0001-01-01")
            .폐기자 = ""
            .명세서출력여부 = "N"
            .계산서출력여부 = "N"
            .매입계산서등록여부 = False
        End With
    End Sub

    ''' <summary>
    ''' Clears amounts and payment details so a caller can rebuild the money part of a record in
    ''' place. It keeps the key, customer, account, 비고, 부가세율, 상대계정 fields and registration data. 적요
    ''' and 내부전달사항 are cleared as well.
    ''' </summary>
    Public Sub init금액관련자료()
        With Me
            .공급가액 = 0
            .부가세 = 0
            .합계금액 = 0
            .운반비 = 0
            .재고자산평가이익 = 0
            .재고자산평가손실 = 0
            .이전_재고자산평가이익 = 0
            .이전_재고자산평가손실 = 0
            .매출원가 = 0
            .매출이익 = 0
            .매출이익2 = 0
            .매출이익3 = 0
            .현금금액 = 0
            .외상금액 = 0
            .은행금액 = 0
            .계좌번호 = ""
            .은행코드 = ""
            .개설번호 = ""
            .계좌명 = ""
            .은행명 = ""
            .계좌계정코드 = ""
            .카드거래종류 = cls카드거래종류.거래
            .카드금액 = 0
            .카드구분 = ""
            .카드번호 = ""
            .카드명 = ""
            .카드은행명 = ""
            .카드수수료율 = 0
            .카드수수료 = 0
            .어음금액 = 0
            .어음번호 = ""
            .적요 = ""
            .내부전달사항 = ""
        End With
    End Sub

    ''' <summary>
    ''' Creates the 전표 table. Returns False when the query gate refuses or when CREATE TABLE throws,
    ''' for example because the table already exists; the error itself is not shown.
    ''' </summary>
    Public Shared Function create전표(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            ' g_canDoQuery decides whether a query may run for this screen now. On refusal the
            ' user is asked to retry later and nothing is executed.
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_전표
            strSQL = strSQL & "("

            ' The auto-increment ID is spelled per engine: AUTO_INCREMENT for MYSQL and
            ' IDENTITY(1,1) for anything else.
            If (g_작업환경.DB종류 = "MYSQL") Then
                strSQL = strSQL & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL = strSQL & "사업장코드     VARCHAR (10)  NULL ,"
            strSQL = strSQL & "거래일자       datetime NOT NULL ,"
            strSQL = strSQL & "전표번호       int NOT NULL  DEFAULT 0,"
            strSQL = strSQL & "전표종류       VARCHAR (2) NOT NULL DEFAULT '0',"
            strSQL = strSQL & "이전거래일자   datetime NULL ,"
            strSQL = strSQL & "이전전표번호   int NULL ,"
            strSQL = strSQL & "이전전표종류   VARCHAR (2) NULL ,"
            strSQL = strSQL & "거래처코드     VARCHAR (32) NULL ,"
            strSQL = strSQL & "지불방법       int NULL ,"
            strSQL = strSQL & "계정코드       VARCHAR (24) NULL ,"
            strSQL = strSQL & "적요           VARCHAR (1024) NULL ,"
            strSQL = strSQL & "운반비부담     CHAR(1) NULL,"
            ' These float column lines have no comma of their own. g_strFloat must therefore
            ' supply both the column type and the trailing separator, or the next column name
            ' would run into this one.
            strSQL = strSQL & "운반비         " & g_strFloat
            strSQL = strSQL & "매출원가       " & g_strFloat
            strSQL = strSQL & "공급가액       " & g_strFloat
            strSQL = strSQL & "부가세         " & g_strFloat
            strSQL = strSQL & "합계금액       " & g_strFloat
            strSQL = strSQL & "현금금액       " & g_strFloat
            strSQL = strSQL & "외상금액       " & g_strFloat
            strSQL = strSQL & "은행금액       " & g_strFloat
            strSQL = strSQL & "계좌번호       VARCHAR (32) NULL,"
            strSQL = strSQL & "은행코드       VARCHAR (2)  NULL,"
            strSQL = strSQL & "개설번호       VARCHAR (2)  NULL,"
            strSQL = strSQL & "카드거래종류   char (1) NULL DEFAULT '1',"
            strSQL = strSQL & "카드금액       " & g_strFloat
            strSQL = strSQL & "카드구분       char (1) NULL DEFAULT '2',"
            strSQL = strSQL & "카드번호       VARCHAR (24) NULL DEFAULT '',"
            strSQL = strSQL & "카드수수료율   " & g_strFloat
            strSQL = strSQL & "카드수수료     " & g_strFloat
            strSQL = strSQL & "어음금액       " & g_strFloat
            strSQL = strSQL & "어음번호       VARCHAR (32) NULL ,"
            strSQL = strSQL & "부가세율       " & g_strFloat
            strSQL = strSQL & "상대계정코드   VARCHAR (24) NULL ,"
            strSQL = strSQL & "상대계정금액   " & g_strFloat
            strSQL = strSQL & "비고           VARCHAR (255) NULL ,"
            strSQL = strSQL & "내부전달사항   VARCHAR (1024) NULL, "
            strSQL = strSQL & "고객담당자      VARCHAR(32) NULL,"
            strSQL = strSQL & "명세서출력여부 CHAR(1) NULL,"
            strSQL = strSQL & "계산서출력여부 CHAR(1) NULL,"
            strSQL = strSQL & "등록일자       datetime NULL ,"
            strSQL = strSQL & "등록자         VARCHAR (32) NULL ,"
            strSQL = strSQL & "최종수정일자   datetime NULL ,"
            strSQL = strSQL & "최종수정자     VARCHAR (32) NULL ,"
            strSQL = strSQL & "관련일자       datetime NULL ,"
            strSQL = strSQL & "관련전표번호   int NULL DEFAULT 0,"
            strSQL = strSQL & "관련전표종류   VARCHAR (2) NULL DEFAULT '',"
            strSQL = strSQL & "폐기여부       VARCHAR (1) NULL DEFAULT 'N',"
            strSQL = strSQL & "폐기일자       datetime NULL ,"
            strSQL = strSQL & "폐기자         VARCHAR (32) NULL ,"
            ' The primary key includes 전표종류, but the update, delete and select statements in this
            ' class match only 거래일자 and 전표번호, so one date/number pair is handled as one record. ID
            ' stays unique for the lookups in getID전표 and the read-back in write전표레코드.
            strSQL = strSQL & "CONSTRAINT PK_전표 PRIMARY KEY (거래일자,전표번호,전표종류),"
            strSQL = strSQL & "CONSTRAINT U1_전표 UNIQUE (ID)"
            ' g_strCHARSET is appended after the closing parenthesis, so it must be a table option
            ' that is valid for the engine in use.
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Creates the number reservation table. Each row claims one 전표번호 for a date: get신규전표번호 adds
    ''' positive numbers and get신규전표번호2 adds negative ones.
    ''' </summary>
    Public Shared Function create전표번호(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            If (g_canDoQuery(scrid) = False) Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = "CREATE TABLE " & TBLNAME_전표번호
            strSQL = strSQL & "("

            If (g_작업환경.DB종류 = "MYSQL") Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            strSQL = strSQL & "사업장코드     VARCHAR (10)    NULL ,"
            strSQL = strSQL & "거래일자       datetime        not NULL ,"
            strSQL = strSQL & "전표번호       int             not NULL DEFAULT 0,"
            strSQL = strSQL & "작업일자       datetime        NULL,"
            strSQL = strSQL & "작업자         VARCHAR (32)    NULL ,"
            strSQL = strSQL & "폐기여부       VARCHAR (1)     NULL DEFAULT 'N',"
            ' The key is date plus number only, so a number reserved on one date cannot be
            ' reserved again on that date, whatever the slip type.
            strSQL = strSQL & "CONSTRAINT PK_전표번호 PRIMARY KEY (거래일자, 전표번호),"
            strSQL = strSQL & "CONSTRAINT U1_전표번호 UNIQUE (ID)"
            strSQL = strSQL & ") " & g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Prepares the string fields for writing by passing each one through EStr with its LEN_ width;
    ''' write전표레코드 calls this first. 운반비부담 is included only under the same patch flag that controls
    ''' its column.
    ''' </summary>
    Public Function 데이터검사() As Boolean
        With Me
            .사업장코드 = EStr(.사업장코드, LEN_사업장코드)
            .전표종류 = EStr(.전표종류, LEN_전표종류)
            .이전전표종류 = EStr(.이전전표종류, LEN_이전전표종류)
            .거래처코드 = EStr(.거래처코드, LEN_거래처코드)
            .계정코드 = EStr(.계정코드, LEN_계정코드)
            .적요 = EStr(.적요, LEN_적요)
            If g_작업환경.패치_전표_운반비부담 Then
                .운반비부담 = EStr(.운반비부담, LEN_운반비부담)
            End If
            .계좌번호 = EStr(.계좌번호, LEN_계좌번호)
            .은행코드 = EStr(.은행코드, LEN_은행코드)
            .개설번호 = EStr(.개설번호, LEN_개설번호)
            .카드거래종류 = EStr(.카드거래종류, LEN_카드거래종류)
            .카드구분 = EStr(.카드구분, LEN_카드구분)
            .카드번호 = EStr(.카드번호, LEN_카드번호)
            .어음번호 = EStr(.어음번호, LEN_어음번호)
            .상대계정코드 = EStr(.상대계정코드, LEN_상대계정코드)
            .비고 = EStr(.비고, LEN_비고)
            .내부전달사항 = EStr(.내부전달사항, LEN_내부전달사항)
            .고객담당자 = EStr(.고객담당자, LEN_고객담당자)
            .명세서출력여부 = EStr(.명세서출력여부, LEN_명세서출력여부)
            .계산서출력여부 = EStr(.계산서출력여부, LEN_계산서출력여부)
            .등록자 = EStr(.등록자, LEN_등록자)
            .최종수정자 = EStr(.최종수정자, LEN_최종수정자)
            .관련전표종류 = EStr(.관련전표종류, LEN_관련전표종류)
            .폐기여부 = EStr(.폐기여부, LEN_폐기여부)
            .폐기자 = EStr(.폐기자, LEN_폐기자)
        End With
    End Function

    ''' <summary>
    ''' Maps a type code to its display name; an unknown code, including "", gives "". The DataRow
    ''' overload of get전표레코드 uses this instead of a join.
    ''' </summary>
    Public Shared Function get전표종류명(ByVal 전표종류 As String) As String
        Select Case 전표종류
            Case cls전표종류.입금 : Return cls전표종류명.입금
            Case cls전표종류.출금 : Return cls전표종류명.출금
            Case cls전표종류.매입 : Return cls전표종류명.매입
            Case cls전표종류.매출 : Return cls전표종류명.매출
            Case cls전표종류.대체 : Return cls전표종류명.대체
            Case cls전표종류.AS입고 : Return cls전표종류명.AS입고
            Case cls전표종류.AS출고 : Return cls전표종류명.AS출고
            Case cls전표종류.AS교체 : Return cls전표종류명.AS교체
            Case cls전표종류.AS선출고 : Return cls전표종류명.AS선출고
            Case cls전표종류.데모수탁 : Return cls전표종류명.데모수탁
            Case cls전표종류.데모위탁 : Return cls전표종류명.데모위탁
            Case cls전표종류.판매수탁 : Return cls전표종류명.판매수탁
            Case cls전표종류.판매위탁 : Return cls전표종류명.판매위탁
            Case cls전표종류.재고조정 : Return cls전표종류명.재고조정
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns both colors for a type code through ByRef. 데모수탁 and 판매수탁 share the 수탁 pair, and 데모위탁
    ''' and 판매위탁 share the 위탁 pair. Every other code, such as 입금, 출금, 대체 or AS입고, falls to the 기타
    ''' pair.
    ''' </summary>
    Public Shared Sub get전표색상(ByVal str전표종류 As String, ByRef cl As Color, ByRef bgcl As Color)
        Select Case str전표종류
            Case cls전표종류.매입
                cl = 색상_매입전표_전경
                bgcl = 색상_매입전표_배경
            Case cls전표종류.매출
                cl = 색상_매출전표_전경
                bgcl = 색상_매출전표_배경
            Case cls전표종류.재고조정
                cl = 색상_재고조정_전경
                bgcl = 색상_재고조정_배경
            Case cls전표종류.AS선출고
                cl = 색상_AS선출고_전경
                bgcl = 색상_AS선출고_배경
            Case cls전표종류.데모수탁, cls전표종류.판매수탁
                cl = 색상_수탁전표_전경
                bgcl = 색상_수탁전표_배경
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                cl = 색상_위탁전표_전경
                bgcl = 색상_위탁전표_배경
            Case Else
                cl = 색상_기타전표_전경
                bgcl = 색상_기타전표_배경
        End Select
    End Sub

    ''' <summary>
    ''' Same mapping as get전표색상, but only the foreground is returned; the background is computed and
    ''' discarded. A change to the groups must be repeated in all three color functions.
    ''' </summary>
    Public Shared Function get전표전경색상(ByVal str전표종류 As String) As Color
        Dim cl As Color
        Dim bgcl As Color
        Select Case str전표종류
            Case cls전표종류.매입
                cl = 색상_매입전표_전경
                bgcl = 색상_매입전표_배경
            Case cls전표종류.매출
                cl = 색상_매출전표_전경
                bgcl = 색상_매출전표_배경
            Case cls전표종류.재고조정
                cl = 색상_재고조정_전경
                bgcl = 색상_재고조정_배경
            Case cls전표종류.AS선출고
                cl = 색상_AS선출고_전경
                bgcl = 색상_AS선출고_배경
            Case cls전표종류.데모수탁, cls전표종류.판매수탁
                cl = 색상_수탁전표_전경
                bgcl = 색상_수탁전표_배경
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                cl = 색상_위탁전표_전경
                bgcl = 색상_위탁전표_배경
            Case Else
                cl = 색상_기타전표_전경
                bgcl = 색상_기타전표_배경
        End Select
        Return cl
    End Function

    ''' <summary>
    ''' Same mapping again, this time returning only the background color.
    ''' </summary>
    Public Shared Function get전표배경색상(ByVal str전표종류 As String) As Color
        Dim cl As Color
        Dim bgcl As Color
        Select Case str전표종류
            Case cls전표종류.매입
                cl = 색상_매입전표_전경
                bgcl = 색상_매입전표_배경
            Case cls전표종류.매출
                cl = 색상_매출전표_전경
                bgcl = 색상_매출전표_배경
            Case cls전표종류.재고조정
                cl = 색상_재고조정_전경
                bgcl = 색상_재고조정_배경
            Case cls전표종류.AS선출고
                cl = 색상_AS선출고_전경
                bgcl = 색상_AS선출고_배경
            Case cls전표종류.데모수탁, cls전표종류.판매수탁
                cl = 색상_수탁전표_전경
                bgcl = 색상_수탁전표_배경
            Case cls전표종류.데모위탁, cls전표종류.판매위탁
                cl = 색상_위탁전표_전경
                bgcl = 색상_위탁전표_배경
            Case Else
                cl = 색상_기타전표_전경
                bgcl = 색상_기타전표_배경
        End Select
        Return bgcl
    End Function

    ''' <summary>
    ''' Records the given record's key as this record's 이전 key, which marks this one as its
    ''' replacement. Only the three key fields are copied.
    ''' </summary>
    Public Sub assign이전거래전표(ByVal s전표 As cls전표)
        With Me
            .이전거래일자 = s전표.거래일자
            .이전전표번호 = s전표.전표번호
            .이전전표종류 = s전표.전표종류
        End With
    End Sub

    ''' <summary>
    ''' Copies only identity and type fields into the target: ID, the key, 전표종류명 and 전표보조종류. Amounts
    ''' and parties in the target are left as they were.
    ''' </summary>
    Public Function copy전표번호To(ByRef t전표 As cls전표) As Boolean
        t전표.ID = ID
        t전표.거래일자 = 거래일자
        t전표.전표번호 = 전표번호
        t전표.전표종류 = 전표종류
        t전표.전표종류명 = 전표종류명
        t전표.전표보조종류 = 전표보조종류
    End Function

    ''' <summary>
    ''' Copies nearly all fields into the target. These are not copied, so the target keeps its own
    ''' values: 사업장코드, 은행코드, 개설번호, 계좌계정코드, 입출금구분, 표시전표종류명, the derived 매출이익 fields, the inventory
    ''' valuation fields, 수수료계산 and 매입계산서등록여부.
    ''' </summary>
    Public Function copyTo(ByRef t전표 As cls전표) As Boolean
        t전표.ID = ID
        t전표.거래일자 = 거래일자
        t전표.전표번호 = 전표번호
        t전표.전표종류 = 전표종류
        t전표.전표종류명 = 전표종류명
        t전표.전표보조종류 = 전표보조종류
        t전표.이전거래일자 = 이전거래일자
        t전표.이전전표번호 = 이전전표번호
        t전표.이전전표종류 = 이전전표종류
        t전표.거래처코드 = 거래처코드
        t전표.거래처명 = 거래처명
        t전표.전화 = 전화
        t전표.긴급전화 = 긴급전화
        t전표.지불방법 = 지불방법
        t전표.계정코드 = 계정코드
        t전표.계정명 = 계정명
        t전표.적요 = 적요
        t전표.운반비부담 = 운반비부담
        t전표.운반비 = 운반비
        t전표.매출원가 = 매출원가
        t전표.공급가액 = 공급가액
        t전표.부가세 = 부가세
        t전표.합계금액 = 합계금액
        t전표.현금금액 = 현금금액
        t전표.외상금액 = 외상금액
        t전표.은행금액 = 은행금액
        t전표.계좌번호 = 계좌번호
        t전표.계좌명 = 계좌명
        t전표.은행명 = 은행명
        t전표.카드거래종류 = 카드거래종류
        t전표.카드금액 = 카드금액
        t전표.카드구분 = 카드구분
        t전표.카드번호 = 카드번호
        t전표.카드명 = 카드명
        t전표.카드은행명 = 카드은행명
        t전표.카드수수료율 = 카드수수료율
        t전표.카드수수료 = 카드수수료
        t전표.어음금액 = 어음금액
        t전표.어음번호 = 어음번호
        t전표.부가세율 = 부가세율
        t전표.상대계정코드 = 상대계정코드
        t전표.상대계정명 = 상대계정명
        t전표.상대계정금액 = 상대계정금액
        t전표.비고 = 비고
        t전표.등록일자 = 등록일자
        t전표.등록자 = 등록자
        t전표.최종수정일자 = 최종수정일자
        t전표.최종수정자 = 최종수정자
        t전표.관련일자 = 관련일자
        t전표.관련전표번호 = 관련전표번호
        t전표.관련전표종류 = 관련전표종류
        t전표.폐기여부 = 폐기여부
        t전표.폐기일자 = 폐기일자
        t전표.폐기자 = 폐기자
        t전표.내부전달사항 = 내부전달사항
        t전표.고객담당자 = 고객담당자
        t전표.명세서출력여부 = 명세서출력여부
        t전표.계산서출력여부 = 계산서출력여부
    End Function

    ''' <summary>
    ''' Fills this record as a 매출 from a sale header and one of its items. Fields not set here keep
    ''' their earlier values, so calling initAll first gives a clean record. 전표번호 comes from the
    ''' sale, so write전표레코드 updates instead of inserting when that number already exists on the
    ''' date.
    ''' </summary>
    Public Sub assignSaleToFields(ByVal aSale As clsSale, ByVal aSaleItem As clsSaleItem, _
                                  ByVal n품목개수 As Integer, ByVal str품명 As String)
        With Me
            ' sale_date is read as an 8-character yyyyMMdd string. Characters 1–4, 5–6 and 7–8 are
            ' joined with dashes into yyyy-MM-dd before parsing; any other layout makes Parse
            ' throw.
            .거래일자 = DateTime.Parse(Mid(aSale.sale_date, 1, 4) & "-" & Mid(aSale.sale_date, 5, 2) & "-" & Mid(aSale.sale_date, 7, 2))
            .전표번호 = aSale.slip_no
            .전표종류 = cls전표종류.매출
            .전표종류명 = cls전표종류명.매출
            ' 이전거래일자 gets the current time, not year 1, so write전표레코드 stores a real date here even
            ' though 이전전표번호 is 0.
            .이전거래일자 = Date.Now
            .이전전표번호 = 0
            .이전전표종류 = ""
            .거래처코드 = aSale.cust_code
            .거래처명 = aSale.거래처명
            .전화 = ""
            .긴급전화 = ""
            .고객담당자 = aSale.salesman
            .지불방법 = 0 '1:현금/카드/ 2:은행계좌 3:사이버계좌 4:어음/ 5:카드  6:계산서/ 7:계약금 8:미수금/ 9:급여 10:복합지불
            .계정코드 = "매출"
            .계정명 = "매출"
            Dim 적요 As String = ""
            ' Builds the summary line from the item count. With 3 items and 품명 X it reads "매출:
            ' <거래처명>에 X외 2개 품목". With 1 item the "외" part is left out, and with 0 items 적요 stays
            ' "".
            If n품목개수 >= 1 Then
                적요 = "매출: " & .거래처명 & "에 " & str품명
                If n품목개수 >= 2 Then
                    적요 = 적요 & "외 " & (n품목개수 - 1) & "개"
                End If
                적요 = 적요 & " " & "품목"
            End If
            .적요 = 적요
            .운반비부담 = "1"
            .운반비 = 0
            .매출원가 = aSaleItem.상품매출원가
            .부가세 = aSale.tot_vat
            ' The supply value is derived from the total: a total of 110000 with 10000 VAT gives
            ' 100000. The cost of sales comes from the single item passed in, not from a sum over
            ' items.
            .공급가액 = aSale.합계금액 - .부가세
            .합계금액 = aSale.합계금액
            .현금금액 = aSale.cash_amt
            .외상금액 = aSale.credit_amt
            .은행금액 = aSale.bank_open_amt
            .계좌번호 = aSale.계좌번호
            .카드거래종류 = cls카드거래종류.거래
            .카드금액 = aSale.card_amt
            .카드구분 = aSale.card_type '(주의) 카드구분:1:회사법인,2:개인법인  cls신용카드.카드구분:1:회사법인,2:개인법인
            .카드번호 = aSale.card_code '(주의) 카드번호 : cls신용카드.카드번호:앞6자리+'******'+뒤 4자리
            .카드수수료율 = aSale.카드수수료율
            .카드수수료 = 0
            .어음금액 = 0
            .어음번호 = ""
            ' The rate depends only on whether VAT exists at all: any nonzero 부가세 gives 10 and
            ' zero gives 0. The amount itself is not checked against the rate.
            If (.부가세 <> 0) Then
                .부가세율 = 10
            Else
                .부가세율 = 0
            End If
            .상대계정코드 = ""
            .상대계정금액 = 0
            ' 비고 holds the sale's remarks and reference number separated by "/", with the prefix
            ' "일괄매출: ".
            .비고 = "일괄매출: " & aSale.remarks & "/" & aSale.ref_no
            .등록일자 = DateTime.Now
            .등록자 = g_작업환경.작업자아이디
            .최종수정일자 = DateTime.Now
            .최종수정자 = ""
            .폐기여부 = "N"
            .명세서출력여부 = "N"
            .계산서출력여부 = "N"
        End With
    End Sub

    ''' <summary>
    ''' Classifies money direction from the type code. 입금, 매출, AS선출고 and 판매수탁 give 1; 출금, 매입 and
    ''' 판매위탁 give 2; other types give 0. 전표보조종류 "2" swaps 1 and 2, so a 매출 with 보조종류 "2" returns 2.
    ''' </summary>
    Public Function get입출금구분() As Integer
        Dim ret As Integer = 0
        Try
            With Me
                Select Case 전표종류
                Case cls전표종류.입금, cls전표종류.매출, cls전표종류.AS선출고, cls전표종류.판매수탁
                    ret = 1 '입금
                    If (전표보조종류 = "2") Then
                        ret = 2 '출금
                    End If
                Case cls전표종류.출금, cls전표종류.매입, cls전표종류.판매위탁
                    ret = 2 '출금
                    If (전표보조종류 = "2") Then
                        ret = 1 '입금
                    End If
                Case Else
                    ret = 0 '예외전표
                End Select
            End With
        Catch ex As Exception
            MsgBox(ex.ToString, vbOKOnly + vbCritical)
            ret = 0
        End Try
        ' The result is cached in 입출금구분 as well as returned, including the 0 produced after an
        ' error.
        Me.입출금구분 = ret
        Return ret
    End Function

    ''' <summary>
    ''' Deletes this record and its dependents inside one transaction. The order is goods data
    ''' (skipped for 입금/출금), slip-linked data, customer-linked data, the record itself by soft
    ''' delete, then the same steps for a card-linked record if one exists. A step returning False
    ''' aborts and rolls back; an exception rolls back and is rethrown. The key fields are restored
    ''' before returning.
    ''' </summary>
    Public Function delete전표(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim isTransactionBegin As Boolean = False

        ' The key is saved because the linked-record step overwrites 거래일자 and 전표번호 on Me so that
        ' the same delete helpers can be reused for it.
        Dim dateBackup As DateTime = Me.거래일자
        Dim nBackup As Integer = Me.전표번호
        Dim 연결전표번호 As Integer = 0
        Dim 연결전표일자 As DateTime
        Dim cls자동분개 As New cls자동분개
        Dim cls카드내역 As New cls카드내역("")

        Try
            ' For 매출 and 입금 with 카드거래종류 거래, the card entry for this date and number may point to a
            ' related record. Its date and number are kept so that record is deleted too. This
            ' lookup happens before the transaction starts.
            Select Case Me.전표종류
                Case cls전표종류.매출, cls전표종류.입금
                    If (Me.카드거래종류 = cls카드거래종류.거래) Then
                        With cls카드내역
                            If (.get레코드(Me.거래일자, Me.전표번호)) Then
                                ' Both ID and 관련전표번호 must be nonzero. A card entry without a
                                ' related number leaves 연결전표번호 at 0, and the linked step is
                                ' skipped.
                                If (.ID <> 0 And .관련전표번호 <> 0) Then
                                    연결전표일자 = .관련일자
                                    연결전표번호 = .관련전표번호
                                End If
                            End If
                        End With
                    End If
            End Select

            ' The flag is set right after the transaction opens, so the catch and abort paths know
            ' whether a rollback is needed.
            Call beginTrans()
            isTransactionBegin = True

            ' 입금 and 출금 skip the goods step. Every other type passes through 상품관련자료삭제 with
            ' permanent delete set to False.
            Select Case Me.전표종류
                Case cls전표종류.입금, cls전표종류.출금
                Case Else
                    ret = cls자동분개.상품관련자료삭제(scrid, Me, False)
                    If (ret = False) Then
                        GoTo abort
                    End If
            End Select

            ret = cls자동분개.전표관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ret = cls자동분개.거래처관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ' Called without b영구삭제, so the record is marked discarded instead of being removed.
            ret = delete전표레코드(scrid)
            If (ret = False) Then
                GoTo abort
            End If

            '연결전표
            If (연결전표번호 <> 0) Then
                ' Me now carries the linked record's key, so the helpers and delete전표레코드 act on
                ' that record. The original key is put back at the end.
                Me.거래일자 = 연결전표일자
                Me.전표번호 = 연결전표번호

                ret = cls자동분개.전표관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ret = cls자동분개.거래처관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ret = delete전표레코드(scrid)
                If (ret = False) Then
                    GoTo abort
                End If
            End If

            ' The commit result becomes the return value; if it is False, the abort block below
            ' rolls back.
            ret = commitTrans()
            If (ret) Then
                ' The shared modified flag is raised only after a successful commit.
                cls작업환경.bDataModified = True
            End If

        Catch ex As Exception
            ' On an exception the key is restored and any open transaction is rolled back. The
            ' error is then rethrown, wrapped in a new Exception that carries the original text.
            Me.거래일자 = dateBackup
            Me.전표번호 = nBackup
            ret = False
            If (isTransactionBegin) Then
                Call rollbackTrans()
            End If
            isTransactionBegin = False
            Throw New Exception(ex.ToString)
        End Try
' Reached both by GoTo after a failed step and by falling through after the commit. The rollback
' below runs only when a transaction is open and ret is False.
abort:
        If (isTransactionBegin And Not ret) Then
            Call rollbackTrans()
        End If

        ' The original key is restored on every exit that is not an exception, so Me still names
        ' this record after the linked one was processed.
        Me.거래일자 = dateBackup
        Me.전표번호 = nBackup

        Return ret
    End Function

    ''' <summary>
    ''' Same sequence as delete전표, but with no transaction: steps already done stay done if a later
    ''' one fails. AS출고 is also checked for a card-linked record. b영구삭제 chooses between removing and
    ''' discarding, for both this record and the linked one.
    ''' </summary>
    Public Function delete전표2(ByVal scrid As String, Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim ret As Boolean = False
        Dim dateBackup As DateTime = Me.거래일자
        Dim nBackup As Integer = Me.전표번호
        Dim 연결전표번호 As Integer = 0
        Dim 연결전표일자 As DateTime
        Dim cls자동분개 As New cls자동분개
        Dim cls카드내역 As New cls카드내역("")

        Try
            Select Case Me.전표종류
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고
                    If (Me.카드거래종류 = cls카드거래종류.거래) Then
                        With cls카드내역
                            If (.get레코드(Me.거래일자, Me.전표번호)) Then
                                If (.ID <> 0 And .관련전표번호 <> 0) Then
                                    연결전표일자 = .관련일자
                                    연결전표번호 = .관련전표번호
                                End If
                            End If
                        End With
                    End If
            End Select

            Select Case Me.전표종류
                Case cls전표종류.입금, cls전표종류.출금
                Case Else
                    ' b영구삭제 is forwarded here as well, unlike delete전표, which always passes False.
                    ret = cls자동분개.상품관련자료삭제(scrid, Me, b영구삭제)
                    If (ret = False) Then
                        GoTo abort
                    End If
            End Select

            ret = cls자동분개.전표관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ret = cls자동분개.거래처관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ret = delete전표레코드(scrid, b영구삭제)
            If (ret = False) Then
                GoTo abort
            End If

            '연결전표
            If (연결전표번호 <> 0) Then
                Me.거래일자 = 연결전표일자
                Me.전표번호 = 연결전표번호

                ret = cls자동분개.전표관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ret = cls자동분개.거래처관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ret = delete전표레코드(scrid, b영구삭제)
                If (ret = False) Then
                    GoTo abort
                End If
            End If

            ' Reached only when every step returned True; the modified flag is raised and True is
            ' returned.
            cls작업환경.bDataModified = True
            ret = True
        Catch ex As Exception
            Me.거래일자 = dateBackup
            Me.전표번호 = nBackup
            ret = False
            Throw New Exception(ex.ToString)
        End Try
' Restores the key on the success path and after any GoTo abort. There is no rollback here because
' no transaction was opened.
abort:
        Me.거래일자 = dateBackup
        Me.전표번호 = nBackup

        Return ret
    End Function

    ''' <summary>
    ''' Variant that keeps the main record instead of deleting it. Goods data (skipped for 입금, 출금
    ''' and 대체), slip-linked data and customer-linked data are removed. copy전표to신규전표 then moves the
    ''' record to a fresh negative number marked discarded, which frees the original number. A
    ''' card-linked record is removed permanently. The scrid field is used because the method has no
    ''' parameter.
    ''' </summary>
    Public Function delete전표3() As Boolean
        Dim ret As Boolean = False
        Dim dateBackup As DateTime = Me.거래일자
        Dim nBackup As Integer = Me.전표번호
        Dim 연결전표번호 As Integer = 0
        Dim 연결전표일자 As DateTime
        Dim cls자동분개 As New cls자동분개
        Dim cls카드내역 As New cls카드내역("")

        Try
            Select Case Me.전표종류
                Case cls전표종류.매출, cls전표종류.입금, cls전표종류.AS출고
                    If (Me.카드거래종류 = cls카드거래종류.거래) Then
                        With cls카드내역
                            If (.get레코드(Me.거래일자, Me.전표번호)) Then
                                If (.ID <> 0 And .관련전표번호 <> 0) Then
                                    연결전표일자 = .관련일자
                                    연결전표번호 = .관련전표번호
                                End If
                            End If
                        End With
                    End If
            End Select

            Select Case Me.전표종류
                ' 대체 is skipped here too, unlike in the other delete methods, so only the
                ' remaining types reach 상품관련자료삭제.
                Case cls전표종류.입금, cls전표종류.출금, cls전표종류.대체
                Case Else
                    '매출 or 매입 전표 
                    ret = cls자동분개.상품관련자료삭제(scrid, Me, False)
                    If (ret = False) Then
                        GoTo abort
                    End If
            End Select

            ret = cls자동분개.전표관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ret = cls자동분개.거래처관련자료삭제(scrid, Me)
            If (ret = False) Then
                GoTo abort
            End If

            ' After this call Me.전표번호 holds the new negative number, and the 매입매출장 lines have been
            ' moved along with it.
            ret = copy전표to신규전표()
            If (ret = False) Then
                GoTo abort
            End If

            ' The saved key is replaced with the renumbered one, so on return Me names the
            ' discarded copy, not the original number.
            dateBackup = Me.거래일자
            nBackup = Me.전표번호

            '연결전표
            If (연결전표번호 <> 0) Then
                Me.거래일자 = 연결전표일자
                Me.전표번호 = 연결전표번호

                ret = cls자동분개.전표관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ret = cls자동분개.거래처관련자료삭제(scrid, Me)
                If (ret = False) Then
                    GoTo abort
                End If

                ' The linked record is always deleted permanently here, whatever mode the main
                ' record used.
                ret = delete전표레코드(scrid, True)
                If (ret = False) Then
                    GoTo abort
                End If
            End If

            cls작업환경.bDataModified = True
            ret = True
        Catch ex As Exception
            Me.거래일자 = dateBackup
            Me.전표번호 = nBackup
            ret = False
            Throw New Exception(ex.ToString)
        End Try
abort:
        Me.거래일자 = dateBackup
        Me.전표번호 = nBackup

        Return ret
    End Function

    ''' <summary>
    ''' Moves this record to a newly reserved negative number and marks it discarded. Unless b대체전표
    ''' is True, the 매입매출장 lines with the same date and number are moved and discarded too. On
    ''' success Me.전표번호 is updated to the new number; failures throw.
    ''' </summary>
    Public Function copy전표to신규전표(Optional ByVal b대체전표 As Boolean = False) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim new전표번호 As Integer = 0
        Dim dr As Odbc.OdbcDataReader

        Try
            setodbcCmd(cmd, dr)

            ' get신규전표번호2 returns a negative number not used in 전표 for the date, or throws. A 0
            ' result is still checked and turned into an exception.
            new전표번호 = get신규전표번호2(거래일자)
            If (new전표번호 = 0) Then
                ret = False
                Throw New Exception("신규 전표번호를 구할 수 없습니다.")
            End If

            ' Rows are identified by date and number only, so every 전표 row with this pair is
            ' renumbered, whatever its type.
            Dim strSQL As String = "update " & TBLNAME_전표
            strSQL = strSQL & " set 전표번호=" & new전표번호
            strSQL = strSQL & "    , 폐기여부='Y'"
            strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자)
            strSQL = strSQL & " and 전표번호=" & 전표번호
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' b대체전표 True skips moving the 매입매출장 lines; delete전표3 calls this with the default
            ' False.
            If (b대체전표 = False) Then
                strSQL = "update " & cls매입매출장.TBLNAME_매입매출장
                strSQL = strSQL & " set 전표번호=" & new전표번호
                strSQL = strSQL & "    , 폐기여부='Y'"
                strSQL = strSQL & " where 거래일자=" & cls공통.getStrDate(거래일자)
                strSQL = strSQL & " and 전표번호=" & 전표번호
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            전표번호 = new전표번호
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Removes or discards this record by date and number. With b영구삭제 the row is deleted. Otherwise
    ''' it is kept with 폐기여부 'Y', the discard time and the worker id. When detailed logging is on,
    ''' an event is written after the command.
    ''' </summary>
    Public Function delete전표레코드(ByVal scrid As String, Optional ByVal b영구삭제 As Boolean = False) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String
        Dim strEventName As String = "전표폐기"
        Dim strEventDesc As String
        Dim strClassification As String
        ' The event name tells the two modes apart in the log: 전표폐기 for a discard, 전표삭제 for a
        ' permanent removal.
        If (b영구삭제) Then
            strEventName = "전표삭제"
        End If

        Try
            ' The description is built from the key, type name and customer before the command
            ' runs, so it names the record even after it is removed.
            If (g_작업환경.b로그기록여부_전표상세) Then
                strClassification = "자료삭제"
                strEventDesc = strEventName & "[" & Me.전표종류명 & ", " & Me.거래일자.ToShortDateString & ", " & Me.전표번호 & ", " & _
                                Me.거래처명 & "(" & Me.거래처코드 & ")]"
            End If

            Call setodbcCmd(cmd, dr)

            If (b영구삭제) Then
                strSQL = "delete from " & TBLNAME_전표
                strSQL = strSQL & " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
                strSQL = strSQL & " and 전표번호=" & Me.전표번호
            Else
                strSQL = "update " & TBLNAME_전표
                strSQL = strSQL & " set 폐기여부='Y'"
                ' ToString("u") gives "yyyy-MM-dd HH:mm:ss" followed by Z. The Z is removed so the
                ' value reads as a plain date-time; the local time is not converted to UTC.
                strSQL = strSQL & ", 폐기일자=" & DATE_QT & Date.Now.ToString("u").Replace("Z", "") & DATE_QT
                strSQL = strSQL & ", 폐기자='" & g_작업환경.작업자아이디 & "'"
                strSQL = strSQL & " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
                strSQL = strSQL & " and 전표번호=" & Me.전표번호
            End If
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)

        ' The catch above rethrows, so this event is written only after the statement has run, and
        ' ret is True at this point.
        If (g_작업환경.b로그기록여부_전표상세) Then
            If ret Then
                strEventDesc = strEventDesc & " 성공."
            Else
                strEventDesc = strEventDesc & " 실패."
            End If
            Call cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strEventDesc, strClassification, "1", 0)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Writes only the in-memory 매출원가 for this date and number; the value must be computed before
    ''' the call.
    ''' </summary>
    Public Function update매출원가(ByVal scrid As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            Call setodbcCmd(cmd, dr)

            strSQL = "update " & TBLNAME_전표
            strSQL = strSQL & " set 매출원가=" & 매출원가
            strSQL = strSQL & " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
            strSQL = strSQL & " and 전표번호=" & Me.전표번호

            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' The flag is passed as a parameter after trimming and upper-casing, so " y " is stored as
    ''' "Y". The key is written inline.
    ''' </summary>
    Public Function update명세서출력여부(ByVal strYN As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            Call setodbcCmd(cmd, dr)

            strSQL = "update " & TBLNAME_전표
            strSQL = strSQL & " set 명세서출력여부=?"
            strSQL = strSQL & " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
            strSQL = strSQL & " and 전표번호=" & Me.전표번호

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("명세서출력여부", Trim(strYN).ToUpper)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Same pattern as update명세서출력여부, applied to the invoice print flag.
    ''' </summary>
    Public Function update계산서출력여부(ByVal strYN As String) As Boolean
        Dim ret As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            Call setodbcCmd(cmd, dr)

            strSQL = "update " & TBLNAME_전표
            strSQL = strSQL & " set 계산서출력여부=?"
            strSQL = strSQL & " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
            strSQL = strSQL & " and 전표번호=" & Me.전표번호

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("계산서출력여부", Trim(strYN).ToUpper)
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Sums 공급가액 − 매출원가 over active 매입 and 매출 records. The selector picks the scope: "월" for the
    ''' month of 거래일자, "일" for that day, clsName for this record alone. Any other selector returns
    ''' True with 매출이익 left at 0. 매입 rows are included in the sum along with 매출 rows.
    ''' </summary>
    Public Function get매출이익(ByVal str구분 As String) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim ret As Boolean = True
        Dim strSQL As String


        Try
            Me.매출이익 = 0
            Call setodbcCmd(cmd, dr)

            strSQL = "'"
            ' The initial "'" is replaced in all three handled cases and is never sent, since Case
            ' Else skips the query.
            Select Case str구분
                Case "월"
                    ' The month range runs from day 01 to DaysInMonth for that year and month; a
                    ' February in a leap year ends on day 29.
                    Dim dtFrom As Date = Date.Parse(Format(Me.거래일자.Year, "0000") & "-" & Format(Me.거래일자.Month, "00") & "-01")
                    Dim dtTo As Date = Date.Parse(Format(Me.거래일자.Year, "0000") & "-" & Format(Me.거래일자.Month, "00") & "-" & Format(System.DateTime.DaysInMonth(Me.거래일자.Year, Me.거래일자.Month), "00"))
                    strSQL = " where 거래일자 >=" & DATE_QT & dtFrom.ToShortDateString & DATE_QT & _
                               " and 거래일자 <=" & DATE_QT & dtTo.ToShortDateString & DATE_QT & _
                               " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')"
                    strSQL = strSQL & " and 폐기여부='N'"
                Case "일"
                    strSQL = " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT & _
                             " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')"
                    strSQL = strSQL & " and 폐기여부='N'"
                Case cls전표.clsName
                    strSQL = " where 거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT & _
                            " and 전표번호=" & Me.전표번호 & _
                             " and (전표종류='" & cls전표종류.매입 & "' or 전표종류='" & cls전표종류.매출 & "')"
                    strSQL = strSQL & " and 폐기여부='N'"
                ' Unknown selectors jump past the query, leaving 매출이익 at the 0 set above and ret
                ' True.
                Case Else
                    GoTo abort
            End Select
            ' SUM over no rows still yields one row, holding NULL, which is passed through
            ' checknull's "D" mode into 매출이익.
            cmd.CommandText = "select sum(공급가액-매출원가) as 매출이익 from " & cls전표.TBLNAME_전표 & strSQL

            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                dr.Read()
                Me.매출이익 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("매출이익")), "D")
            End If
            dr.Close()

        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
abort:
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Reserves the next positive number for a date. The max in 전표번호 plus 1 is inserted there. If a
    ''' 전표 row already uses that number, a second reservation is made from the max in 전표 plus 1.
    ''' Errors are reported through disErrMsg and 0 is returned, which write전표레코드 treats as failure.
    ''' </summary>
    Public Shared Function get신규전표번호(scrid As String, dt거래일자 As Date) As Integer
        Dim ret As Boolean = True
        Dim 전표번호 As Integer = 0
        Dim dtNow As Date
        Dim isSuccess As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String
        Dim nMax전표번호 As Integer

        Try
            Call setodbcCmd(cmd, dr)

            dtNow = Now()

            ' Negative reservations from get신규전표번호2 share this table. The max ignores them unless
            ' every row is negative; in that case the check below clamps the max to 0, so
            ' numbering restarts at 1.
            cmd.CommandText = "select max(전표번호) as 최종전표번호 from " & TBLNAME_전표번호 & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT

            dr = cmd.ExecuteReader()
            nMax전표번호 = 0
            If (dr.HasRows) Then
                dr.Read()
                nMax전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종전표번호")), "N"), Integer)
            End If
            dr.Close()
            If (nMax전표번호 < 0) Then
                nMax전표번호 = 0
            End If
            전표번호 = nMax전표번호 + 1

            ' The insert claims the number. A second claim of the same number on the date breaks
            ' the table's primary key, lands in the catch and gives 0.
            cmd.CommandText = "insert into " & TBLNAME_전표번호 & " (거래일자,전표번호,작업일자, 작업자,폐기여부)" & _
                    " values (" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT & "," & 전표번호 & "," & DATE_QT & dtNow.ToString("u").Replace("Z", "") & DATE_QT & ",'" & _
                    g_작업환경.작업자아이디 & "','N')"
            cmd.ExecuteNonQuery()

            ' A 전표 row may carry a number that was never reserved in 전표번호; this check catches that
            ' case.
            isSuccess = False
            strSQL = "select 전표번호 from " & TBLNAME_전표
            strSQL = strSQL & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
            strSQL = strSQL & " and 전표번호=" & 전표번호
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                isSuccess = True
            End If
            dr.Close()
            ' The second number comes from 전표 itself. Example: the 전표번호 table's max is 4, but 전표
            ' already has 5 on the date. The first try, 5, collides, so the max in 전표 (5) plus 1 =
            ' 6 is reserved and returned. There is no third check.
            If (isSuccess) Then
                dtNow = Now()
                cmd.CommandText = "select max(전표번호) as 최종전표번호 from " & TBLNAME_전표 & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString() & DATE_QT

                dr = cmd.ExecuteReader()
                전표번호 = 0
                If (dr.HasRows) Then
                    dr.Read()
                    전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종전표번호")), "N"), Integer)
                End If
                dr.Close()
                If (전표번호 < 0) Then
                    전표번호 = 0
                End If
                전표번호 = 전표번호 + 1

                cmd.CommandText = "insert into " & TBLNAME_전표번호 & " (거래일자,전표번호,작업일자, 작업자,폐기여부)" & _
                " values (" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT & ", " & 전표번호 & "," & DATE_QT & dtNow.ToString("u").Replace("Z", "") & DATE_QT & ",'" & _
                g_작업환경.작업자아이디 & "','N')"
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            ' Any exception gives 0 after the message is shown; reservation rows inserted before
            ' the failure stay in the table.
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(cmd, dr)
        If (ret = False) Then
            전표번호 = 0
        End If

        Return 전표번호
    End Function

    ''' <summary>
    ''' Reserves a negative number for a date, used to park renumbered records. Each pass inserts
    ''' min − 1 (0 − 1 when the date has no rows or only positive ones) and reads the number back by
    ''' date, time stamp and worker. The loop repeats while 전표 already uses that number. Exceptions
    ''' are rethrown.
    ''' </summary>
    Public Shared Function get신규전표번호2(ByVal dt거래일자 As DateTime) As Integer
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String
        Dim dtNow As DateTime
        Dim nMIN전표번호 As Integer = 0
        Dim isSuccess As Boolean = False

        Try
            Call setodbcCmd(cmd, dr)

            Do
                dtNow = Now()
                strSQL = "insert into " & TBLNAME_전표번호 & " (거래일자,전표번호,작업일자,작업자,폐기여부)"
                strSQL = strSQL & "  (select " & cls공통.getStrDate(dt거래일자)
                ' No reservations for the date give −1. Existing numbers 1, 2, −1 and −3 give a
                ' min of −3, so −4 is inserted.
                strSQL = strSQL & "    , (case when min(전표번호) is null or min(전표번호) > 0 then 0 else min(전표번호) end) - 1"
                strSQL = strSQL & "    ," & cls공통.getStrDateFull(dtNow)
                strSQL = strSQL & "    ,'" & g_작업환경.작업자아이디 & "'"
                strSQL = strSQL & "    ,'N'"
                strSQL = strSQL & "    from " & TBLNAME_전표번호
                strSQL = strSQL & "    where 거래일자=" & cls공통.getStrDate(dt거래일자)
                strSQL = strSQL & "  )"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

                ' The new row is found by 작업일자 and 작업자 rather than by ID. The min over rows with
                ' that stamp is taken, so two rows with the same stamp and worker yield the lower
                ' number.
                strSQL = "select min(전표번호) as 최소전표번호 from " & TBLNAME_전표번호
                strSQL = strSQL & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
                strSQL = strSQL & "    and 작업일자=" & cls공통.getStrDateFull(dtNow)
                strSQL = strSQL & "    and 작업자='" & g_작업환경.작업자아이디 & "'"
                cmd.CommandText = strSQL
                dr = cmd.ExecuteReader()
                nMIN전표번호 = 0
                If (dr.HasRows) Then
                    dr.Read()
                    nMIN전표번호 = cls공통.checknull(dr.Item("최소전표번호"), "N")
                End If
                dr.Close()


                ' When the number is free in 전표 the loop ends with it. Otherwise the next pass
                ' takes the new minimum and inserts one lower.
                isSuccess = False
                strSQL = "select 전표번호 from " & TBLNAME_전표
                strSQL = strSQL & " where 거래일자=" & DATE_QT & dt거래일자.ToShortDateString & DATE_QT
                strSQL = strSQL & " and 전표번호=" & nMIN전표번호
                cmd.CommandText = strSQL
                dr = cmd.ExecuteReader()
                If (dr.HasRows) Then
                    isSuccess = True
                End If
                dr.Close()

                ' The loop exits only through this test or through an exception.
                If (isSuccess = False) Then
                    Exit Do
                End If
            Loop
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        If (ret = False) Then
            nMIN전표번호 = 0
        End If

        Return nMIN전표번호
    End Function

    ''' <summary>
    ''' True when at least one active 전표 row uses the customer code; a Nothing code is sent as "".
    ''' Errors are rethrown with the message only.
    ''' </summary>
    Public Shared Function exist전표(ByVal str거래처코드 As String) As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(cmd, dr)

            Dim strSQL As String = "select * from " & TBLNAME_전표
            strSQL = strSQL & " where 거래처코드=?"
            strSQL = strSQL & " and 폐기여부='N'"
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("거래처코드", If(str거래처코드, ""))

            dr = cmd.ExecuteReader()
            ret = dr.HasRows()
            dr.Close()
            cmd.Parameters.Clear()
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.Message)
        End Try
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Only zero is rejected, so negative numbers from get신규전표번호2 pass.
    ''' </summary>
    Public Shared Function valid전표번호(ByVal 전표번호 As Integer) As Boolean
        If (전표번호 = 0) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True when the code exists in the 전표종류 table, whether discarded or not. Errors show a message
    ''' box and return False.
    ''' </summary>
    Public Shared Function valid전표종류(ByVal 전표종류 As String) As Boolean
        Dim ret As Boolean = False
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Try
            cmd = g_odbcConnection.CreateCommand
            cmd.CommandText = "select * from " & cls전표종류.TBLNAME_전표종류 & " where 전표종류=?"
            cmd.Parameters.AddWithValue("전표종류", If(전표종류, ""))
            dr = cmd.ExecuteReader()
            If (dr.HasRows()) Then
                ret = True
            End If
            dr.Close()
            cmd.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

        ' The reader is closed here too, since an exception can leave it open after the catch.
        If (Not IsNothing(dr)) Then
            If (Not dr.IsClosed) Then
                dr.Close()
            End If
        End If
        dr = Nothing
        cmd = Nothing
        Return ret

    End Function

    ''' <summary>
    ''' Seeds the 전표종류 table with 14 built-in codes and names, each marked not editable (수정가능여부 'N')
    ''' and active. Codes and names are paired by index, so both arrays must change together. A
    ''' failing insert stops the loop, but rows already inserted remain.
    ''' </summary>
    Public Shared Function writeDefault전표종류() As Boolean
        Dim arr전표종류(13) As String
        Dim arr전표종류명(13) As String
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim strSQL As String
        Dim i As Integer

        '참고
        '수정가능여부='N'  '입력수정 불가
        '수정가능여부='Y'  '입력수정 가능
        arr전표종류(0) = cls전표종류.입금          '전표통합
        arr전표종류(1) = cls전표종류.출금          '전표통합
        arr전표종류(2) = cls전표종류.매입
        arr전표종류(3) = cls전표종류.매출
        arr전표종류(4) = cls전표종류.대체
        arr전표종류(5) = cls전표종류.AS입고
        arr전표종류(6) = cls전표종류.AS출고
        arr전표종류(7) = cls전표종류.AS교체
        arr전표종류(8) = cls전표종류.AS선출고      '전표통합
        arr전표종류(9) = cls전표종류.데모수탁
        arr전표종류(10) = cls전표종류.데모위탁
        arr전표종류(11) = cls전표종류.판매수탁
        arr전표종류(12) = cls전표종류.판매위탁
        arr전표종류(13) = cls전표종류.재고조정

        arr전표종류명(0) = cls전표종류명.입금              '전표통합
        arr전표종류명(1) = cls전표종류명.출금              '전표통합
        arr전표종류명(2) = cls전표종류명.매입
        arr전표종류명(3) = cls전표종류명.매출
        arr전표종류명(4) = cls전표종류명.대체
        arr전표종류명(5) = cls전표종류명.AS입고
        arr전표종류명(6) = cls전표종류명.AS출고
        arr전표종류명(7) = cls전표종류명.AS교체
        arr전표종류명(8) = cls전표종류명.AS선출고     '전표통합
        arr전표종류명(9) = cls전표종류명.데모수탁
        arr전표종류명(10) = cls전표종류명.데모위탁
        arr전표종류명(11) = cls전표종류명.판매수탁
        arr전표종류명(12) = cls전표종류명.판매위탁
        arr전표종류명(13) = cls전표종류명.재고조정

        Try
            cmd = g_odbcConnection.CreateCommand

            strSQL = "insert into " & cls전표종류.TBLNAME_전표종류 & " (전표종류,전표종류명,수정가능여부,폐기여부)" & _
                       " values"
            ' UBound returns 13 for these arrays, so indexes 0 through 13 cover all 14 entries.
            For i = 0 To UBound(arr전표종류)
                cmd.CommandText = strSQL & "(" & _
                                    "'" & arr전표종류(i) & "'" & "," & _
                                    "'" & arr전표종류명(i) & "'" & "," & _
                                    "'N'" & "," & _
                                    "'N'" & ")"
                cmd.ExecuteNonQuery()
            Next
            cmd.Dispose()
        Catch ex As Exception
            ret = False
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Try

        cmd = Nothing
        Return ret
    End Function

    ''' <summary>
    ''' Fills the combo with "name=code" items after a first "전체=0" entry, seeding the default types
    ''' when the table is empty. An ODBC error is retried up to three more times while checkDB도소매관리
    ''' reports the database usable. After that, or on any other error, a message is shown and False
    ''' is returned.
    ''' </summary>
    Public Shared Function load전표종류(ByVal scrid As String, ByRef cb As System.Windows.Forms.ComboBox) As Boolean
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim n재시도횟수 As Integer = 0

        Do
            Try
                Call setodbcCmd(cmd, dr)

                cb.Items.Clear()
                ' The "0" code stands for all types; the list loaders treat 전표종류 "0" like "" and
                ' add no type filter.
                cb.Items.Add("전체" & "=" & "0")
                Dim strSQL As String = "select * from " & cls전표종류.TBLNAME_전표종류 & " where 폐기여부='N' order by 전표종류"
                cmd.CommandText = strSQL
                dr = cmd.ExecuteReader()
                ' On an empty table the defaults are written and the same query runs again, so the
                ' combo is filled on first use.
                If (dr.HasRows() = False) Then
                    dr.Close()
                    Call writeDefault전표종류()
                    cmd.CommandText = strSQL
                    dr = cmd.ExecuteReader()
                End If
                If (dr.HasRows()) Then
                    Dim str전표종류 As String
                    Dim str전표종류명 As String

                    While dr.Read()
                        str전표종류명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류명")), "S")
                        str전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류")), "S")
                        ' Items hold the display name and code joined by "=". The list loaders
                        ' write the grid's 거래처, 전표종류 and 계정코드 columns in the same form.
                        cb.Items.Add(str전표종류명 & "=" & str전표종류)
                    End While
                End If
                dr.Close()
                cmd.Dispose()
            Catch ex As Odbc.OdbcException
                Call resetodbcCmd(cmd, dr)

                ret = False
                n재시도횟수 = n재시도횟수 + 1
                ' The counter passes 3 on the fourth ODBC failure. Until then, a usable database
                ' sends the loop back to the top, which clears and refills the combo.
                If (n재시도횟수 > 3) Then
                    disErrMsg(scrid, "load전표종류(): 네트웍 관련 또는 DB 관련 오류가 발생되었습니다.", ex, 0)
                    Exit Do
                Else
                    If (checkDB도소매관리(scrid) = False) Then
                        Exit Do
                    Else
                        ret = True
                        Continue Do
                    End If
                End If
            Catch ex As Exception
                ret = False

                Call resetodbcCmd(cmd, dr)
                disErrMsg(scrid, "load전표종류(): 오류가 발생되었습니다.", ex, 0)
            End Try
            ' Exits after one pass, both on success and after a non-ODBC error; only the Continue
            ' Do above repeats the loop.
            Exit Do
        Loop

        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ' paramater로 주어진 검색조건에 부합하는 전표레코드 리스트를 Spread로 load한다.
    ' Paramaters:
    '    Spread            : 전표리스트 출력 Spread
    '    strFieldsArray     : 출력 Fields Array
    '    COL_COUNT         : 출력 Fields Count
    '    검색조건          : 전표리스트 검색조건
    Function loadSpread전표리스트(ByVal scrid As String, ByRef pb1 As System.Windows.Forms.ProgressBar, ByRef Spread전표리스트 As FarPoint.Win.Spread.FpSpread, _
                                  ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, _
                                  ByRef 검색조건 As cls전표검색조건, _
                                  Optional ByVal b폐기여부 As Boolean = False) As Boolean
        ' The query has two filter layers. strWhereTable narrows the 전표 table in a subquery by
        ' dates, type, payment columns, salesperson and discard state. strWhere then filters the
        ' joined result by search words across account, customer, type, product and ledger
        ' columns. The rows are written cell by cell into the grid by fixed column index.
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim adoDa As New System.Data.Odbc.OdbcDataAdapter
        Dim row As DataRow
        Dim dt As DataTable = New DataTable
        Dim dr As Odbc.OdbcDataReader

        Dim strWhere As String
        Dim str폐기여부 As String
        Dim strSQL As String
        Dim strWhereTable As String

        Dim row전표 As Integer
        Dim col전표Fld As Integer

        Dim str거래일자CmpField As String
        Dim str등록일자CmpField As String
        Dim str전표필드값 As String

        Dim str검색어 As String
        Dim str전표종류 As String
        Dim str시작일자 As String
        Dim str종료일자 As String
        Dim dt일자 As Date

        Dim n마지막전표행 As Integer
        Dim n전표행 As Integer

        Dim val As String
        Dim strSort As String
        Dim d매출이익 As Double
        Dim i As Integer

        Try
            ' b폐기여부 selects discarded records ('Y') instead of active ones ('N'); one call lists
            ' only one of the two.
            str폐기여부 = "N"
            If (b폐기여부 = True) Then
                str폐기여부 = "Y"
            End If

            ' The grid is disabled and emptied first, and DoEvents lets the cleared grid repaint
            ' before the query runs.
            Spread전표리스트.Enabled = False
            Spread전표리스트.ActiveSheet.RowCount = 0
            Application.DoEvents()

            검색조건.n전표개수 = 0

            Call setodbcCmd(cmd, dr)

            '-------------------------------------------------------------------------------
            ' 전표/거래처 마스터 where 조건식
            '------------------------------------------------------------------------------
            strWhere = ""
            strWhereTable = ""

            ' A year-1 거래일자 means no date filter; the result is then capped at 1000 rows instead.
            If Not (검색조건.거래일자.Year = 1) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                str시작일자 = 검색조건.거래일자.ToShortDateString
                ' Registration and modification times carry a time of day, so their window ends
                ' before the start of the day after 종료일자. With 거래일자 and 종료일자 on the same day, rows
                ' from any time that day match. 거래일자 itself is compared inclusively below.
                str종료일자 = 검색조건.종료일자.AddDays(1).ToShortDateString

                ' By종료일자
                If (검색조건.등록일자기준 = True) Then
                    strWhereTable = strWhereTable & " 전표.등록일자 >=" & DATE_QT & str시작일자 & DATE_QT & _
                                " and 전표.등록일자 <" & DATE_QT & str종료일자 & DATE_QT
                ElseIf (검색조건.수정일자기준 = True) Then
                    strWhereTable = strWhereTable & " 전표.최종수정일자 >=" & DATE_QT & str시작일자 & DATE_QT & _
                                " and 전표.최종수정일자 <" & DATE_QT & str종료일자 & DATE_QT
                ElseIf (검색조건.거래일자 = 검색조건.종료일자) Then
                    ' Equal start and end dates use a single equality test instead of a range.
                    strWhereTable = strWhereTable & " 전표.거래일자=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT
                Else
                    strWhereTable = strWhereTable & " 전표.거래일자 >=" & DATE_QT & 검색조건.거래일자.ToShortDateString() & DATE_QT & _
                                " and 전표.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT
                End If
                str거래일자CmpField = ""
                str등록일자CmpField = ""
            Else
                ' The cap is placed per engine. For non-MYSQL, TOP 1000 goes right after SELECT;
                ' for MYSQL, LIMIT 1000 goes at the very end, after ORDER BY. One of the two
                ' strings stays empty.
                If (g_작업환경.DB종류 = "MYSQL") Then
                    str거래일자CmpField = ""
                    str등록일자CmpField = " LIMIT 1000"
                Else
                    str거래일자CmpField = " TOP 1000"
                    str등록일자CmpField = ""
                End If
            End If

            ' By 거래처명/계정과목코드/전표종류
            If Not (검색조건.str검색어 = "") Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                ' The whole search clause is wrapped in parentheses so its ORs do not mix with the
                ' other conditions.
                strWhere = strWhere & "("

                ' With 공백분리, each word gets its own parenthesized group of LIKE tests. The groups
                ' are joined by OR when 검색어_OR is set and by AND otherwise. With words A and B
                ' under AND, only rows where some column contains A and some column contains B
                ' match.
                If (검색조건.검색어_공백분리 = True) Then
                    For i = 0 To UBound(검색조건.strList검색어)
                        If (i <> 0) Then
                            If (검색조건.검색어_OR = True) Then
                                strWhere = strWhere & " or "
                            Else
                                strWhere = strWhere & " and "
                            End If
                        End If

                        ' Single quotes are doubled before the word goes into the LIKE literal, so
                        ' a'b becomes a''b.
                        str검색어 = Replace(검색조건.strList검색어(i), "'", "''")
                        strWhere = strWhere & "("

                        ' 전표 마스터
                        strWhere = strWhere & " 전표.계정코드 like '%" & str검색어 & "%'"
                        strWhere = strWhere & " or 전표.적요 like '%" & str검색어 & "%'"
                        strWhere = strWhere & " or 전표.거래처코드 like '%" & str검색어 & "%'"
                        strWhere = strWhere & " or 전표.비고 like '%" & str검색어 & "%'"

                        ' 계정과목 마스터
                        strWhere = strWhere & " or 계정.계정명 like '%" & str검색어 & "%'"

                        '거래처마스터
                        With Common.g_작업환경.m_cls거래처마스터_필드정보
                            ' The customer and product masters have configurable column names. A
                            ' name left empty drops that test, and for the customer master the
                            ' join below is left out as well.
                            If (.거래처명 <> "") Then
                                strWhere = strWhere & " or 거래처." & .거래처명 & " like '%" & str검색어 & "%'"
                            End If
                        End With

                        ' 전표종류 마스터
                        strWhere = strWhere & " or 종류.전표종류명 like '%" & str검색어 & "%'"

                        ' 수불부 포함시
                        If (검색조건.품목포함검색) Then
                            ' 상품마스터
                            With Common.g_작업환경.m_cls상품마스터_필드정보
                                '상품코드 LIKE 
                                If (.상품코드 <> "") Then
                                    strWhere = strWhere & " or 상품." & .상품코드 & " like '%" & str검색어 & "%'"
                                End If
                                '제조사명 LIKE 
                                If (.상품제조사 <> "") Then
                                    strWhere = strWhere & " or 상품." & .상품제조사 & " like '%" & str검색어 & "%'"
                                End If
                                '모델명 LIKE 
                                If (.상품모델명 <> "") Then
                                    strWhere = strWhere & " or 상품." & .상품모델명 & " like '%" & str검색어 & "%'"
                                End If
                                '상품명(모델+품명)
                                If (.상품명 <> "") Then
                                    strWhere = strWhere & " or 상품." & .상품명 & " like '%" & str검색어 & "%'"
                                End If
                            End With

                            '수불부.비고
                            strWhere = strWhere & " or 수불.비고 like '%" & str검색어 & "%'"
                        End If
                        strWhere = strWhere & ")"
                    Next i
                Else
                    ' Without 공백분리, the whole search text is matched as one substring against the
                    ' same columns.
                    str검색어 = Replace(검색조건.str검색어, "'", "''")

                    ' 전표 마스터
                    strWhere = strWhere & " 전표.계정코드 like '%" & str검색어 & "%'"
                    strWhere = strWhere & " or 전표.적요 like '%" & str검색어 & "%'"
                    strWhere = strWhere & " or 전표.거래처코드 like '%" & str검색어 & "%'"
                    strWhere = strWhere & " or 전표.비고 like '%" & str검색어 & "%'"

                    ' 계정과목 마스터
                    strWhere = strWhere & " or 계정.계정명 like '%" & str검색어 & "%'"

                    '거래처마스터
                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        If (.거래처명 <> "") Then
                            strWhere = strWhere & " or 거래처." & .거래처명 & " like '%" & str검색어 & "%'"
                        End If
                    End With

                    ' 전표종류 마스터
                    strWhere = strWhere & " or 종류.전표종류명 like '%" & str검색어 & "%'"

                    ' 수불부 포함시
                    If (검색조건.품목포함검색) Then
                        ' 상품마스터
                        With Common.g_작업환경.m_cls상품마스터_필드정보
                            '상품코드 LIKE 
                            If (.상품코드 <> "") Then
                                strWhere = strWhere & " or 상품." & .상품코드 & " like '%" & str검색어 & "%'"
                            End If
                            '제조사명 LIKE 
                            If (.상품제조사 <> "") Then
                                strWhere = strWhere & " or 상품." & .상품제조사 & " like '%" & str검색어 & "%'"
                            End If
                            '모델명 LIKE 
                            If (.상품모델명 <> "") Then
                                strWhere = strWhere & " or 상품." & .상품모델명 & " like '%" & str검색어 & "%'"
                            End If
                            '상품명(모델+품명)
                            If (.상품명 <> "") Then
                                strWhere = strWhere & " or 상품." & .상품명 & " like '%" & str검색어 & "%'"
                            End If
                        End With

                        '수불부.비고
                        strWhere = strWhere & " or 수불.비고 like '%" & str검색어 & "%'"
                    End If
                End If

                strWhere = strWhere & ")"
            End If

            ' By 전표종류
            If Not (검색조건.전표종류 = "") And Not (검색조건.전표종류 = "0") Then
                ' Both "" and "0" (the combo's 전체 item) mean no type filter.
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                strWhereTable = strWhereTable & " 전표.전표종류='" & Replace(검색조건.전표종류, "'", "''") & "'"
            End If

            ' By 현금포함
            If (검색조건.현금 = True) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                ' Each payment option adds its own nonzero test, and the tests are joined by AND.
                ' Selecting 현금 and 카드 lists only records where both amounts are nonzero.
                strWhereTable = strWhereTable & " 전표.현금금액 <> 0"
            End If

            ' By 은행포함
            If (검색조건.은행 = True) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                strWhereTable = strWhereTable & " 전표.은행금액 <> 0"
            End If

            ' By 카드포함
            If (검색조건.카드 = True) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                strWhereTable = strWhereTable & " 전표.카드금액 <> 0"
            End If

            ' By 어음포함
            If (검색조건.어음 = True) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                strWhereTable = strWhereTable & " 전표.어음금액 <> 0"
            End If

            'By 외상포함
            If (검색조건.외상 = True) Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                strWhereTable = strWhereTable & " 전표.외상금액 <> 0"
            End If

            If (검색조건.str영업담당자 <> "") Then
                If (strWhereTable <> "") Then
                    strWhereTable = strWhereTable & " and "
                End If
                ' The salesperson is matched exactly against 고객담당자, with quotes doubled.
                strWhereTable = strWhereTable & " 전표.고객담당자='" & Replace(검색조건.str영업담당자, "'", "''") & "'"
            End If

            '폐기여부
            If (strWhereTable <> "") Then
                strWhereTable = strWhereTable & " and "
            End If
            ' The discard condition is always added, so strWhereTable is never empty when it is
            ' wrapped below.
            strWhereTable = strWhereTable & " 전표.폐기여부='" & str폐기여부 & "'"

            ' The filtered 전표 rows become a derived table aliased 전표, so the joins that follow see
            ' only rows that passed the table filters.
            strWhereTable = "(SELECT 전표.* FROM " & TBLNAME_전표 & " 전표" & " WHERE " & strWhereTable & ")"

            ' final where
            If (strWhere <> "") Then
                strWhere = " where " & strWhere
            End If

            '-------------------------------------------------------------------------------
            '전표 마스터
            '-------------------------------------------------------------------------------
            Dim strJoinExpression거래처 As String : strJoinExpression거래처 = ""
            Dim strJoinField거래처 As String : strJoinField거래처 = ""

            With Common.g_작업환경.m_cls거래처마스터_필드정보
                '거래처명(별칭)
                If (.거래처명 <> "") Then
                    ' The customer name is selected under the fixed alias 거래처명, which the column
                    ' code reads. With no configured name column, an empty string is selected
                    ' under that alias so the read still finds it.
                    strJoinField거래처 = ",거래처." & .거래처명 & " as 거래처명"
                    strJoinExpression거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
                Else
                    strJoinField거래처 = ",'' as 거래처명"
                End If
            End With

            '마스터 조회 sql
            strSQL = "select " & str거래일자CmpField
            If (검색조건.품목포함검색) Then
                ' Joining item lines can repeat a record once per line; DISTINCT collapses those
                ' repeats when product search is on.
                strSQL = strSQL & " distinct "
            End If
            strSQL = strSQL & " 전표.*, 종류.전표종류명, 계정.계정명"
            strSQL = strSQL & strJoinField거래처
            strSQL = strSQL & " from " & strWhereTable & " as 전표"
            ' Left joins keep records whose type or account code has no master row; their names
            ' come back NULL and are shown as empty text.
            strSQL = strSQL & " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 "
            strSQL = strSQL & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 "

            If (검색조건.품목포함검색) Then
                strSQL = strSQL & " left join " & cls매입매출장.TBLNAME_매입매출장 & " 수불"
                ' Only 매입매출장 rows with 자료종류 '0' are joined, matched to the record by date and
                ' number.
                strSQL = strSQL & "    on 수불.자료종류='0' and 전표.거래일자=수불.거래일자 and 전표.전표번호=수불.전표번호"
                With Common.g_작업환경.m_cls상품마스터_필드정보
                    strSQL = strSQL & " left join " & cls상품마스터.TBLNAME_상품마스터 & " 상품"
                    strSQL = strSQL & "    on 수불.상품코드=상품." & .상품코드
                End With
            End If

            strSQL = strSQL & strJoinExpression거래처

            strSQL = strSQL & strWhere

            strSort = " order by 전표.거래일자, 전표.전표번호"
            ' The ordering comes before the MYSQL LIMIT text, which has to be last in the
            ' statement.
            cmd.CommandText = strSQL & strSort & str등록일자CmpField

            ' 데이타 읽어 들이기
            adoDa.SelectCommand = cmd
            ' Fill reads every row into the DataTable before any grid work starts, so the reader
            ' is finished before the slower grid updates.
            adoDa.Fill(dt)

            pb1.Minimum = 0
            pb1.Maximum = 100
            pb1.Value = 0

            d매출이익 = 0

            Spread전표리스트.Visible = False

            n마지막전표행 = dt.Rows.Count
            row전표 = 0
            For n전표행 = 0 To (n마지막전표행 - 1)

                ' The bar moves when the rounded percentage is a multiple of 10. With 250 rows,
                ' row 25 gives 10 and updates, while row 30 gives 12 and does not. The first row
                ' gives 0, which also updates.
                If (CType((n전표행 / n마지막전표행) * 100, Integer) Mod 10 = 0) Then
                    pb1.Value = CType((n전표행 / n마지막전표행) * 100, Integer)
                    Application.DoEvents()
                End If

                row = dt.Rows(n전표행)

                'start new row
                Spread전표리스트.ActiveSheet.AddRows(row전표, 1)

                '각각의 column에 전표의 값을 set한다.
                For col전표Fld = 0 To COL_COUNT - 1
                    str전표필드값 = ""
                    val = "C"
                    ' The cases are tied to column positions, so strFieldsArray must list its
                    ' fields in the order these indexes assume: 0–1 flags, 2 and 4 times, 7
                    ' customer, 8 number, 9 type, 10 account, 12–21 amounts, with 16 as profit.
                    Select Case col전표Fld
                        ' Columns 0 and 1 become "True" when the stored value is 'Y' and "False"
                        ' otherwise. val "B" routes them to SetFormula below.
                        Case 0, 1 ' Is상환여부, 마감여부
                            str전표필드값 = cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                            If (str전표필드값 = "Y") Then
                                str전표필드값 = "True"
                            Else
                                str전표필드값 = "False"
                            End If
                            val = "B"
                        ' Date-time columns are reparsed and shown as "yyyy-MM-dd HH:mm:ss"; an
                        ' empty value is left blank.
                        Case 2, 4 ' 시간 관련 field
                            str전표필드값 = cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                            If (str전표필드값 <> "") Then
                                dt일자 = DateTime.Parse(str전표필드값)
                                str전표필드값 = dt일자.ToString("u").Replace("Z", "")
                            End If

                        Case 8   ' 전표번호
                            ' 전표번호출력
                            str전표필드값 = cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                            ' A nonzero 이전전표번호 marks the record as a replacement and colors only
                            ' its number cell.
                            If (CType(row.Item("이전전표번호"), Integer) <> 0) Then
                                '수정전표일 경우 Record의 배경색 변경
                                Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).BackColor = Common.BCOLOR_수정전표
                            End If
                        Case 7 ' 거래처
                            ' Code columns are shown as "name=code", the same form the combo uses,
                            ' so the code can be split off after the "=".
                            str전표필드값 = cls공통.checknull(row("거래처명"), "S") & "=" & cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                        Case 9 ' 전표종류
                            Dim 전표종류 As String
                            str전표필드값 = cls공통.checknull(row("전표종류명"), "S") & "=" & cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                            전표종류 = Trim(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S"))
                            ' Type codes decide row coloring. 입금 and 출금 change the row's text
                            ' color. 매입, 매출, AS선출고 and the 수탁/위탁 types change the row background.
                            ' 재고조정 changes only this cell's background.
                            If (전표종류 = cls전표종류.입금) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).ForeColor = Common.COLOR_입금전표
                            ElseIf (전표종류 = cls전표종류.출금) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).ForeColor = Common.COLOR_출금전표
                            ElseIf (전표종류 = cls전표종류.매입) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).BackColor = Common.BCOLOR_매입전표
                            ElseIf (전표종류 = cls전표종류.재고조정) Then
                                Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).BackColor = Common.BCOLOR_재고조정
                            ElseIf (전표종류 = cls전표종류.매출) Or (전표종류 = cls전표종류.AS선출고) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).BackColor = Common.BCOLOR_매출전표
                            ElseIf (전표종류 = cls전표종류.판매수탁) Or (전표종류 = cls전표종류.데모수탁) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).BackColor = Common.BCOLOR_수탁
                            ElseIf (전표종류 = cls전표종류.판매위탁) Or (전표종류 = cls전표종류.데모위탁) Then
                                Spread전표리스트.ActiveSheet.Rows(row전표).BackColor = Common.BCOLOR_위탁
                            End If
                        Case 10 ' [계정코드]
                            str전표필드값 = cls공통.checknull(row("계정명"), "S") & "=" & cls공통.checknull(row.Item("계정코드"), "S")
                        ' Amount columns are read as numbers, with NULL handled by checknull's "D"
                        ' mode, and then formatted by format_internal.
                        Case 12, 13, 14 ' 운반비 매출원가 공급가액
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))

                        Case 15 '부가세
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case 16 ' 매출소득
                            str전표종류 = cls공통.checknull(row("전표종류"), "S")
                            ' Profit is shown only for 매출 and AS선출고, as 공급가액 − 매출원가. It is red
                            ' when positive, blue when negative and black at zero, so 100000
                            ' supply and 70000 cost shows 30000 in red. Other types leave the cell
                            ' empty.
                            If (str전표종류 = cls전표종류.매출) Or (str전표종류 = cls전표종류.AS선출고) Then
                                d매출이익 = cls공통.checknull(row("공급가액"), "D") - cls공통.checknull(row("매출원가"), "D")
                                str전표필드값 = cls작업환경.format_internal(d매출이익)
                                If (d매출이익 > 0) Then '이익이 발생하면 전경색은 적색
                                    Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).ForeColor = Color.Red
                                ElseIf (d매출이익 < 0) Then '손실발생하면 전경색은 청색
                                    Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).ForeColor = Color.Blue
                                Else  '이익,손실모두 없음.
                                    Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).ForeColor = Color.Black
                                End If
                            End If
                        Case 17 ' 합계금액
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case 18
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case 19
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case 20 ' 은행금액
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case 21
                            str전표필드값 = cls작업환경.format_internal(cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "D"))
                        Case Else ' string출력
                            If (Trim(strFieldsArray(col전표Fld)) <> "") Then
                                str전표필드값 = cls공통.checknull(row.Item(strFieldsArray(col전표Fld)), "S")
                            End If
                    End Select

                    ' Flag columns go in through SetFormula so they hold boolean values; every
                    ' other column is set as text.
                    If (val = "B") Then
                        Spread전표리스트.ActiveSheet.SetFormula(row전표, col전표Fld, str전표필드값)
                    Else
                        Spread전표리스트.ActiveSheet.Cells(row전표, col전표Fld).Text = str전표필드값
                    End If

                Next

                ' The row height is fitted to its content after all cells are filled.
                Spread전표리스트.ActiveSheet.Rows(row전표).Height = Spread전표리스트.ActiveSheet.GetPreferredRowHeight(row전표)

                '전표행번호 증가
                row전표 = row전표 + 1
            Next

            '총 전표갯수
            검색조건.n전표개수 = n마지막전표행
        Catch ex As Exception
            Call resetodbcCmd(cmd, dr)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            ret = False
        End Try

        Call resetodbcCmd(cmd, dr)

        Spread전표리스트.Enabled = True
        Spread전표리스트.Visible = True
        Return ret
    End Function

    ''' <summary>
    ''' Lists 매입 records whose stored total differs from the sum of their 매입매출장 item totals. The
    ''' comparison join exists only when the customer master is kept separately (DB분리여부_거래처마스터).
    ''' Otherwise the query lists the matching 매입 records with no total comparison. Rows go straight
    ''' from the reader into the grid.
    ''' </summary>
    Function loadSpread합계금액불일치전표리스트(ByRef Spread전표리스트 As FarPoint.Win.Spread.FpSpread, _
                                  ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer, _
                                  ByRef 검색조건 As cls전표검색조건, _
                                  Optional ByVal b폐기여부 As Boolean = False) As Boolean
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader

        Dim strWhere As String
        Dim str폐기여부 As String

        Dim col전표Fld As Integer

        Dim str거래일자CmpField As String
        Dim str등록일자CmpField As String

        Dim str검색어 As String
        Dim 임시 As String

        Try
            str폐기여부 = "N"
            If (b폐기여부 = True) Then
                str폐기여부 = "Y"
            End If

            Spread전표리스트.Enabled = False
            Spread전표리스트.ActiveSheet.RowCount = 0
            Spread전표리스트.Refresh()

            cmd = g_odbcConnection.CreateCommand

            '전표/거래처 마스터 where 조건식
            strWhere = ""

            ' The date filter applies only when no search word is given. With a search word, or
            ' with no date, the rows are capped at 5000 instead.
            If Not (검색조건.거래일자.Year = 1) And (검색조건.str검색어 = "") Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If

                ' By종료일자
                If (검색조건.거래일자 = 검색조건.종료일자) Then
                    strWhere = strWhere & " 전표.거래일자=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT
                Else
                    strWhere = strWhere & " 전표.거래일자 >=" & DATE_QT & 검색조건.거래일자.ToShortDateString() & DATE_QT & _
                                " and 전표.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT
                End If
                str거래일자CmpField = ""
                str등록일자CmpField = ""
            Else
                If (g_작업환경.DB종류 = "MYSQL") Then
                    str거래일자CmpField = ""
                    str등록일자CmpField = " LIMIT 5000"
                Else
                    str거래일자CmpField = " TOP 5000"
                    str등록일자CmpField = ""
                End If
            End If

            If (strWhere <> "") Then
                strWhere = strWhere & " and "
            End If
            ' The type is fixed to 매입. A different type chosen in 검색조건 is ANDed below and so
            ' yields no rows.
            strWhere = strWhere & " 전표.전표종류='" & cls전표종류.매입 & "'"

            ' By 거래처명/계정과목코드/적요/전표종류
            If Not (검색조건.str검색어 = "") Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                str검색어 = Replace(검색조건.str검색어, "'", "''")
                ' The customer name column depends on the setting: the configured column in the
                ' separate customer master, or a fixed 거래처명 column otherwise.
                If (g_작업환경.DB분리여부_거래처마스터) Then
                    With Common.g_작업환경.m_cls거래처마스터_필드정보
                        '거래처명 LIKE 
                        If (.거래처명 <> "") Then
                            임시 = " or 거래처." & .거래처명 & " like '%" & str검색어 & "%'"
                        Else
                            임시 = ""
                        End If
                    End With
                Else
                    임시 = " or 거래처.거래처명 like '%" & str검색어 & "%'"
                End If
                strWhere = strWhere & " (" & _
                            " 전표.계정코드 like '%" & str검색어 & "%'" & _
                            " or 전표.적요 like '%" & str검색어 & "%'" & _
                            " or 전표.거래처코드 like '%" & str검색어 & "%'" & _
                            " or 전표.비고 like '%" & str검색어 & "%'" & _
                            " or 계정.계정명 like '%" & str검색어 & "%'" & _
                            임시 & _
                            " or 종류.전표종류명 like '%" & str검색어 & "%'" & _
                            ")"
            End If

            ' By 전표종류
            If Not (검색조건.전표종류 = "") And Not (검색조건.전표종류 = "0") Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.전표종류='" & Replace(검색조건.전표종류, "'", "''") & "'"
            End If

            ' By 현금포함
            If (검색조건.현금 = True) Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.현금금액 <> 0"

            End If

            ' By 은행포함
            If (검색조건.은행 = True) Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.은행금액 <> 0"
            End If

            ' By 카드포함
            If (검색조건.카드 = True) Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.카드금액 <> 0"
            End If

            ' By 어음포함
            If (검색조건.어음 = True) Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.어음금액 <> 0"
            End If

            'By 외상포함
            If (검색조건.외상 = True) Then
                If (strWhere <> "") Then
                    strWhere = strWhere & " and "
                End If
                strWhere = strWhere & " 전표.외상금액 <> 0"
            End If

            '폐기여부
            If (strWhere <> "") Then
                strWhere = strWhere & " and "
            End If

            strWhere = strWhere & " 전표.폐기여부='" & str폐기여부 & "'"

            If (strWhere <> "") Then
                strWhere = " where " & strWhere
            End If

            ' In the separate-master branch, each record is joined to the sum over its active 매입
            ' item lines ('0' rows only) within the search date range, and the two totals are
            ' compared. A record without item lines gets a NULL sum; the <> test against NULL is
            ' not true, so such records are left out.
            If (g_작업환경.DB분리여부_거래처마스터) Then
                Dim strJoinExpression거래처 As String : strJoinExpression거래처 = ""
                Dim strJoinField거래처 As String : strJoinField거래처 = ""
                With Common.g_작업환경.m_cls거래처마스터_필드정보
                    '거래처명(별칭)
                    If (.거래처명 <> "") Then
                        strJoinField거래처 = ",거래처." & .거래처명 & " as 거래처명"
                        strJoinExpression거래처 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
                    Else
                        strJoinField거래처 = ",'' as 거래처명"
                    End If
                End With
                ' A record stored with 합계금액 55000 whose lines sum to 50000 is listed; one whose
                ' lines sum to 55000 is not.
                cmd.CommandText = "select " & str거래일자CmpField & " 전표.*,종류.전표종류명,계정.계정명" & strJoinField거래처 & _
                                        " from " & TBLNAME_전표 & " as 전표" & _
                                        " left join (select A.거래일자, A.전표번호, sum(A.합계금액) as 전체합계금액" & _
                                        "               from " & cls매입매출장.TBLNAME_매입매출장 & " A" & _
                                        "               where " & _
                                        "                   A.자료종류='" & "0" & "'" & _
                                        "               and A.거래일자>=" & DATE_QT & 검색조건.거래일자.ToShortDateString & DATE_QT & _
                                        "               and A.거래일자<=" & DATE_QT & 검색조건.종료일자.ToShortDateString & DATE_QT & _
                                        "               and A.전표종류='" & cls전표종류.매입 & "'" & _
                                        "               and A.폐기여부='N'" & _
                                        "               group by A.거래일자,A.전표번호" & _
                                        "           ) 입출합계" & _
                                        "       on 전표.거래일자=입출합계.거래일자 and 전표.전표번호=입출합계.전표번호" & _
                                        "" & _
                                        " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 " & _
                                        " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 " & _
                                        strJoinExpression거래처 & _
                                        "" & _
                                        strWhere & " and 전표.합계금액 <> 입출합계.전체합계금액" & _
                                        " order by 전표.거래일자, 전표.전표번호" & str등록일자CmpField

            Else
                ' There is no sum join here, so every record that passes the filters is listed.
                cmd.CommandText = "select " & str거래일자CmpField & " 전표.*,종류.전표종류명,계정.계정명, 거래처.거래처명 " & _
                                        " from " & TBLNAME_전표 & " as 전표" & _
                                        " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류 " & _
                                        " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드 " & _
                                        " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처.거래처코드" & _
                                        strWhere & _
                                        " order by 전표.거래일자, 전표.전표번호" & str등록일자CmpField
            End If

            dr = cmd.ExecuteReader()

            Dim row As Integer
            Dim str전표필드값 As String

            검색조건.n전표개수 = 0
            ' The record count is set to the number of rows written and stays 0 when the reader
            ' has no rows.
            If (dr.HasRows) Then
                ' 한 전표씩 출력
                row = 0

                While dr.Read()

                    Spread전표리스트.ActiveSheet.AddRows(row, 1)

                    '각각의 column에 전표의 값을 set한다.
                    For col전표Fld = 0 To COL_COUNT - 1
                        str전표필드값 = ""
                        Select Case col전표Fld
                            ' Fewer cases than in the main list: the number cell color, the
                            ' "name=code" columns, 입금/출금 text colors, and numeric formatting for
                            ' columns 14 to 21.
                            Case 8   ' 전표번호
                                ' 전표번호출력
                                str전표필드값 = cls공통.checknull(dr(strFieldsArray(col전표Fld)), "S")
                                If (CType(dr("이전전표번호"), Integer) <> 0) Then
                                    '수정전표일 경우 Record의 배경색 변경
                                    Spread전표리스트.ActiveSheet.Cells(row, col전표Fld).BackColor = Color.LightPink
                                End If
                            Case 7 ' 거래처
                                str전표필드값 = cls공통.checknull(dr("거래처명"), "S") & "=" & cls공통.checknull(dr(strFieldsArray(col전표Fld)), "S")
                            Case 9 ' 전표종류
                                Dim 전표종류 As String
                                str전표필드값 = cls공통.checknull(dr("전표종류명"), "S") & "=" & cls공통.checknull(dr(strFieldsArray(col전표Fld)), "S")
                                전표종류 = Trim(cls공통.checknull(dr(strFieldsArray(col전표Fld)), "S"))
                                If (전표종류 = cls전표종류.입금) Then
                                    Spread전표리스트.ActiveSheet.Rows(row).ForeColor = Color.Red
                                ElseIf (전표종류 = cls전표종류.출금) Then
                                    Spread전표리스트.ActiveSheet.Rows(row).ForeColor = Color.Blue
                                End If
                            Case 10 ' [계정코드]
                                str전표필드값 = cls공통.checknull(dr("계정명"), "S") & "=" & cls공통.checknull(dr("계정코드"), "S")
                            Case 14, 15, 16, 17, 18, 19, 20, 21
                                str전표필드값 = cls작업환경.format_internal(cls공통.checknull(dr(strFieldsArray(col전표Fld)), "D"))
                            Case Else ' string출력
                                If (strFieldsArray(col전표Fld) <> "") Then
                                    str전표필드값 = cls공통.checknull(dr(strFieldsArray(col전표Fld)), "S")
                                End If
                        End Select

                        Spread전표리스트.ActiveSheet.Cells(row, col전표Fld).Text = str전표필드값
                    Next

                    Spread전표리스트.ActiveSheet.Rows(row).Height = Spread전표리스트.ActiveSheet.GetPreferredRowHeight(row)
                    '전표행번호 증가
                    row = row + 1
                End While
                검색조건.n전표개수 = row

            End If
            dr.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            ret = False
        End Try

        ' This cleanup also runs after the catch, closing a reader left open by an exception and
        ' disposing the command.
        If Not (dr Is Nothing) Then
            If Not (dr.IsClosed) Then
                dr.Close()
            End If
        End If
        If Not (cmd Is Nothing) Then
            cmd.Dispose()
        End If

        Spread전표리스트.Enabled = True
        Return ret
    End Function

    '  전표레코드세트를 읽어서 현재 전표객체에 assign한다.
    Public Function read레코드() As Boolean
        ' Reads the record named by this object's own key into itself.
        Return Me.get전표레코드(Me)
    End Function

    ''' <summary>
    ''' Loads the record for 전표's date and number into 전표, with names joined from the type, account,
    ''' counter-account, bank account, bank, customer master and credit card tables. A missing key
    ''' clears the data fields and returns True without a query. No matching row leaves the fields
    ''' as they were and also returns True. Errors are rethrown.
    ''' </summary>
    Public Function get전표레코드(ByRef 전표 As cls전표) As Boolean
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim ret As Boolean = True
        Dim str거래처필드 As String
        Dim str거래처조인 As String
        Dim str전표FromSQL As String
        Dim strSQL As String
        Dim str거래일자 As String

        Try
            Call setodbcCmd(cmd, dr)

            '전표에서 key값을 설정하지 않은 경우
            If (전표.전표번호 = 0 Or 전표.거래일자.Year = 1) Then
                전표.initData()
                ' Returning True with cleared data lets callers treat an unsaved record as empty
                ' rather than as a failure.
                GoTo abort
            End If
            str거래처필드 = ""
            str거래처조인 = ""

            '전표 table에서 읽어들이기
            str전표FromSQL = " (select * from " & TBLNAME_전표 & " 전표"
            ' The record is selected first in a subquery, so the joins below run against that
            ' single row.
            str전표FromSQL = str전표FromSQL & " where 전표.거래일자=" & DATE_QT & 전표.거래일자.ToShortDateString() & DATE_QT
            str전표FromSQL = str전표FromSQL & " and 전표.전표번호=" & 전표.전표번호
            str전표FromSQL = str전표FromSQL & " )"

            ' The customer master's column names come from settings. Each of 거래처명, 전화 and 긴급전화 is
            ' selected from its configured column, or as an empty string when none is configured,
            ' so the reads below find a column under each name.
            With Common.g_작업환경.m_cls거래처마스터_필드정보
                '거래처명(별칭)
                If (.거래처명 <> "") Then
                    str거래처필드 = ",거래처." & .거래처명 & " as 거래처명"
                Else
                    str거래처필드 = ", '' as 거래처명"
                End If

                '전화번호 (Table 별칭)
                If (.전화 <> "") Then
                    str거래처필드 = str거래처필드 & ", 거래처." & .전화
                    If (.전화 <> "전화") Then
                        str거래처필드 = str거래처필드 & " as " & "전화"
                    End If
                Else
                    str거래처필드 = str거래처필드 & ", " & "'' as " & "전화"
                End If

                '긴급전화(별칭테이블)
                If (.긴급전화 <> "") Then
                    str거래처필드 = str거래처필드 & ", 거래처." & .긴급전화
                    If (.전화 <> "긴급전화") Then
                        str거래처필드 = str거래처필드 & " as " & "긴급전화"
                    End If
                Else
                    str거래처필드 = str거래처필드 & ", " & "'' as " & "긴급전화"
                End If

                str거래처조인 = " left join " & cls거래처마스터.TBLNAME_거래처마스터 & " as 거래처 on 전표.거래처코드=거래처." & .거래처코드
            End With

            ' 상대계정 and 은행2 are second aliases of the account and bank tables, used for the
            ' counter-account name and the card's bank name.
            strSQL = "select 전표.*, 종류.전표종류명,계정.계정명,상대계정.계정명 as 상대계정명"
            strSQL = strSQL & ", 계좌.계좌명, 은행.은행명"
            strSQL = strSQL & ", 카드.카드명, 은행2.은행명 as 카드은행명" & str거래처필드

            strSQL = strSQL & " from " & str전표FromSQL & " as 전표"
            '전표테이블에 레코드가 있는 경우 해당전표출력
            strSQL = strSQL & " left join " & cls전표종류.TBLNAME_전표종류 & " as 종류 on 전표.전표종류=종류.전표종류"
            strSQL = strSQL & " left join " & cls계정과목.TBLNAME_계정과목 & " as 계정 on 전표.계정코드=계정.계정코드"
            strSQL = strSQL & " left join " & cls계정과목.TBLNAME_계정과목 & " as 상대계정 on 전표.상대계정코드=상대계정.계정코드"
            strSQL = strSQL & " left join " & cls은행계좌.TBLNAME_은행계좌 & " as 계좌 on 전표.계좌번호=계좌.계좌번호"
            strSQL = strSQL & " left join " & cls은행.TBLNAME_은행 & " as 은행 on 계좌.은행코드=은행.은행코드"
            strSQL = strSQL & str거래처조인
            strSQL = strSQL & ""
            ' A card is matched on both 카드구분 and 카드번호, so the stored 카드구분 must use the same codes
            ' as the card table.
            strSQL = strSQL & " left join " & cls신용카드.TBLNAME_신용카드 & " as 카드 on 전표.카드구분=카드.카드구분 and 전표.카드번호=카드.카드번호"
            strSQL = strSQL & " left join " & cls은행.TBLNAME_은행 & " as 은행2 on 카드.거래은행코드=은행2.은행코드"

            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            ' Only the first row is read. After the amounts are loaded, the three profit fields
            ' are computed. With 합계금액 110000, 공급가액 100000, 매출원가 70000, 카드금액 110000 and 카드수수료율 2.5,
            ' 매출이익 is 30000, 매출이익2 is 40000 and 매출이익3 is 40000 − 2750 = 37250.
            If (dr.HasRows) Then
                dr.Read()
                전표.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("id")), "S"))
                str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래일자")), "S")

                ' A stored year-1 value and a NULL both become Nothing, which for Date is the
                ' year-1 default, so the field ends up in the same "unset" state either way.
                If (str거래일자 <> "") Then
                    Dim date거래 As Date
                    date거래 = Date.Parse(str거래일자)
                    If (date거래.Year <> 1) Then
                        전표.거래일자 = Date.Parse(str거래일자)
                    Else
                        전표.거래일자 = Nothing
                    End If
                Else
                    전표.거래일자 = Nothing
                End If

                전표.전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표번호")), "N"), Integer)
                전표.전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류")), "S")
                전표.전표종류명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류명")), "S")

                str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("이전거래일자")), "S")
                If (str거래일자 <> "") Then
                    Dim date거래 As Date
                    date거래 = Date.Parse(str거래일자)
                    If (date거래.Year <> 1) Then
                        전표.이전거래일자 = Date.Parse(str거래일자)
                    Else
                        전표.이전거래일자 = Nothing
                    End If
                Else
                    전표.이전거래일자 = Nothing
                End If

                전표.이전전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("이전전표번호")), "N"), Integer)
                전표.이전전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("이전전표종류")), "S")

                전표.거래처코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처코드")), "S")
                전표.거래처명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처명")), "S")
                전표.전화 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전화")), "S")
                전표.긴급전화 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("긴급전화")), "S")

                전표.지불방법 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("지불방법")), "N"), Integer)
                전표.계정코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("계정코드")), "S")
                전표.계정명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("계정명")), "S")

                전표.적요 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("적요")), "S")

                ' Read only under the patch flag; otherwise 운반비부담 keeps whatever value the object
                ' already held.
                If (g_작업환경.패치_전표_운반비부담) Then
                    전표.운반비부담 = cls공통.checknull(dr("운반비부담"), "S")
                End If
                전표.운반비 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("운반비")), "D")

                전표.매출원가 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("매출원가")), "D")
                전표.공급가액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("공급가액")), "D")
                전표.부가세 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부가세")), "D")
                전표.합계금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("합계금액")), "D")

                전표.매출이익 = 전표.공급가액 - 전표.매출원가
                전표.매출이익2 = 전표.합계금액 - 전표.매출원가
                전표.외상금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("외상금액")), "D")
                전표.현금금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("현금금액")), "D")
                전표.은행금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("은행금액")), "D")

                전표.계좌번호 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("계좌번호")), "S")
                전표.계좌명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("계좌명")), "S")
                전표.은행명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("은행명")), "S")

                전표.카드거래종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드거래종류")), "S")
                전표.카드금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드금액")), "D")
                전표.카드구분 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드구분")), "S")
                전표.카드번호 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드번호")), "S")
                전표.카드명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드명")), "S")
                전표.카드은행명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드은행명")), "S")
                전표.카드수수료율 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료율")), "D")
                전표.카드수수료 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드수수료")), "D")
                전표.매출이익3 = 전표.매출이익2 - 전표.카드금액 * 전표.카드수수료율 / 100

                전표.어음금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("어음금액")), "D")
                전표.어음번호 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("어음번호")), "S")
                전표.부가세율 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("부가세율")), "D")

                전표.상대계정코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("상대계정코드")), "S")
                전표.상대계정명 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("상대계정명")), "S")
                전표.상대계정금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("상대계정금액")), "D")
                전표.비고 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("비고")), "S")

                전표.등록자 = Trim(cls공통.checknull(dr.GetValue(dr.GetOrdinal("등록자")), "S"))
                전표.등록일자 = Date.Parse("0001-01-01")
                ' 등록일자 is taken only when 등록자 is non-empty; otherwise it stays at year 1 even if
                ' the column has a value. The same rule applies to 최종수정일자 and 최종수정자.
                If (전표.등록자 <> "") Then
                    str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("등록일자")), "S")
                    If (str거래일자 <> "") Then
                        전표.등록일자 = Date.Parse(str거래일자)
                    End If
                End If
                전표.최종수정자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종수정자")), "S")
                전표.최종수정일자 = Date.Parse("0001-01-01")
                If (전표.최종수정자 <> "") Then
                    str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("최종수정일자")), "S")
                    If (str거래일자 <> "") Then
                        전표.최종수정일자 = DateTime.Parse(str거래일자)
                    End If
                End If

                ' 관련일자 follows the same year-1 rule as 거래일자.
                str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("관련일자")), "S")
                If (str거래일자 <> "") Then
                    Dim date거래 As Date
                    date거래 = Date.Parse(str거래일자)
                    If (date거래.Year <> 1) Then
                        전표.관련일자 = Date.Parse(str거래일자)
                    Else
                        전표.관련일자 = Nothing
                    End If
                Else
                    전표.관련일자 = Nothing
                End If
                전표.관련전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("관련전표번호")), "N"), Integer)
                전표.관련전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("관련전표종류")), "S")
                전표.폐기여부 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("폐기여부")), "S")
                전표.폐기자 = ""
                전표.폐기일자 = Date.Parse("0001-01-01")
                ' The discard date and worker are loaded only for 'Y' records; for active ones
                ' they are reset to year 1 and "".
                If (전표.폐기여부 = "Y") Then
                    str거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("폐기일자")), "S")
                    If (str거래일자 <> "") Then
                        전표.폐기일자 = DateTime.Parse(str거래일자)
                    End If
                    전표.폐기자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("폐기자")), "S")
                End If

                전표.내부전달사항 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("내부전달사항")), "S")
                전표.고객담당자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("고객담당자")), "S")
                전표.명세서출력여부 = cls공통.checknull(dr("명세서출력여부"), "S")
                전표.계산서출력여부 = cls공통.checknull(dr("계산서출력여부"), "S")
            End If
            dr.Close()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
abort:
        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function

    ''' <summary>
    ''' Fills Me from a row that was already fetched, with the same conversions as the reader
    ''' overload but no joined names. 거래처명, 전화, 긴급전화, 계정명, 계좌명, 은행명, 카드명, 카드은행명 and 상대계정명 are set to
    ''' "", and 전표종류명 comes from get전표종류명. Always returns True; conversion errors propagate.
    ''' </summary>
    Public Function get전표레코드(drow As DataRow) As Boolean
        Dim str거래일자 As String

        With Me
            ' The row must contain every column named below, as a select of 전표.* does; a missing
            ' column throws.
            .ID = CInt(cls공통.checknull(drow("id"), "S"))
            str거래일자 = cls공통.checknull(drow("거래일자"), "S")

            If (str거래일자 <> "") Then
                Dim date거래 As Date
                date거래 = Date.Parse(str거래일자)
                If (date거래.Year <> 1) Then
                    .거래일자 = Date.Parse(str거래일자)
                Else
                    .거래일자 = Nothing
                End If
            Else
                .거래일자 = Nothing
            End If

            .전표번호 = CType(cls공통.checknull(drow("전표번호"), "N"), Integer)
            .전표종류 = cls공통.checknull(drow("전표종류"), "S")
            .전표종류명 = get전표종류명(.전표종류)

            str거래일자 = cls공통.checknull(drow("이전거래일자"), "S")
            If (str거래일자 <> "") Then
                Dim date거래 As Date
                date거래 = Date.Parse(str거래일자)
                If (date거래.Year <> 1) Then
                    .이전거래일자 = Date.Parse(str거래일자)
                Else
                    .이전거래일자 = Nothing
                End If
            Else
                .이전거래일자 = Nothing
            End If

            .이전전표번호 = CType(cls공통.checknull(drow("이전전표번호"), "N"), Integer)
            .이전전표종류 = cls공통.checknull(drow("이전전표종류"), "S")

            .거래처코드 = cls공통.checknull(drow("거래처코드"), "S")
            .거래처명 = ""
            .전화 = ""
            .긴급전화 = ""

            .지불방법 = CType(cls공통.checknull(drow("지불방법"), "N"), Integer)
            .계정코드 = cls공통.checknull(drow("계정코드"), "S")
            .계정명 = ""
            .적요 = cls공통.checknull(drow("적요"), "S")

            If (g_작업환경.패치_전표_운반비부담) Then
                .운반비부담 = cls공통.checknull(drow("운반비부담"), "S")
            End If

            .운반비 = cls공통.checknull(drow("운반비"), "D")

            .매출원가 = cls공통.checknull(drow("매출원가"), "D")
            .공급가액 = cls공통.checknull(drow("공급가액"), "D")
            .부가세 = cls공통.checknull(drow("부가세"), "D")
            .합계금액 = cls공통.checknull(drow("합계금액"), "D")

            ' The profit fields are derived exactly as in the reader overload.
            .매출이익 = .공급가액 - .매출원가
            .매출이익2 = .합계금액 - .매출원가
            .외상금액 = cls공통.checknull(drow("외상금액"), "D")
            .현금금액 = cls공통.checknull(drow("현금금액"), "D")
            .은행금액 = cls공통.checknull(drow("은행금액"), "D")

            .계좌번호 = cls공통.checknull(drow("계좌번호"), "S")
            .계좌명 = ""
            .은행명 = ""

            .카드거래종류 = cls공통.checknull(drow("카드거래종류"), "S")
            .카드금액 = cls공통.checknull(drow("카드금액"), "D")
            .카드구분 = cls공통.checknull(drow("카드구분"), "S")
            .카드번호 = cls공통.checknull(drow("카드번호"), "S")
            .카드명 = ""
            .카드은행명 = ""
            .카드수수료율 = cls공통.checknull(drow("카드수수료율"), "D")
            .카드수수료 = cls공통.checknull(drow("카드수수료"), "D")
            .매출이익3 = .매출이익2 - .카드금액 * .카드수수료율 / 100

            .어음금액 = cls공통.checknull(drow("어음금액"), "D")
            .어음번호 = cls공통.checknull(drow("어음번호"), "S")
            .부가세율 = cls공통.checknull(drow("부가세율"), "D")

            .상대계정코드 = cls공통.checknull(drow("상대계정코드"), "S")
            .상대계정명 = ""
            .상대계정금액 = cls공통.checknull(drow("상대계정금액"), "D")
            .비고 = cls공통.checknull(drow("비고"), "S")

            .등록자 = Trim(cls공통.checknull(drow("등록자"), "S"))
            .등록일자 = Date.Parse("0001-01-01")
            If (.등록자 <> "") Then
                str거래일자 = cls공통.checknull(drow("등록일자"), "S")
                If (str거래일자 <> "") Then
                    .등록일자 = Date.Parse(str거래일자)
                End If
            End If
            .최종수정자 = cls공통.checknull(drow("최종수정자"), "S")
            .최종수정일자 = Date.Parse("0001-01-01")
            If (.최종수정자 <> "") Then
                str거래일자 = cls공통.checknull(drow("최종수정일자"), "S")
                If (str거래일자 <> "") Then
                    .최종수정일자 = DateTime.Parse(str거래일자)
                End If
            End If

            str거래일자 = cls공통.checknull(drow("관련일자"), "S")
            If (str거래일자 <> "") Then
                Dim date거래 As Date
                date거래 = Date.Parse(str거래일자)
                If (date거래.Year <> 1) Then
                    .관련일자 = Date.Parse(str거래일자)
                Else
                    .관련일자 = Nothing
                End If
            Else
                .관련일자 = Nothing
            End If
            .관련전표번호 = CType(cls공통.checknull(drow("관련전표번호"), "N"), Integer)
            .관련전표종류 = cls공통.checknull(drow("관련전표종류"), "S")
            .폐기여부 = cls공통.checknull(drow("폐기여부"), "S")
            .폐기자 = ""
            .폐기일자 = Date.Parse("0001-01-01")
            If (.폐기여부 = "Y") Then
                str거래일자 = cls공통.checknull(drow("폐기일자"), "S")
                If (str거래일자 <> "") Then
                    .폐기일자 = DateTime.Parse(str거래일자)
                End If
                .폐기자 = cls공통.checknull(drow("폐기자"), "S")
            End If

            .내부전달사항 = cls공통.checknull(drow("내부전달사항"), "S")
            .고객담당자 = cls공통.checknull(drow("고객담당자"), "S")
            .명세서출력여부 = cls공통.checknull(drow("명세서출력여부"), "S")
            .계산서출력여부 = cls공통.checknull(drow("계산서출력여부"), "S")
        End With
        Return True
    End Function

    '전표에서 출력여부 필드만 조회하여옴
    Public Function get출력여부() As Boolean
        ' Reloads only the two print flags for this key. Both start as "N" and keep it when the
        ' 명세서 patch flag is off, when the key is not set, or when no row matches.
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim ret As Boolean = True
        Dim strSQL As String

        Try
            With Me
                Call setodbcCmd(cmd, dr)

                .명세서출력여부 = "N"
                .계산서출력여부 = "N"
                If (g_작업환경.패치_전표_명세서출력여부 = False) Then
                    GoTo abort
                End If

                If (.전표번호 = 0 Or .거래일자.Year = 1) Then
                    GoTo abort
                End If

                strSQL = "SELECT 명세서출력여부, 계산서출력여부 FROM " & cls전표.TBLNAME_전표
                strSQL = strSQL & " WHERE 거래일자=" & DATE_QT & .거래일자.ToShortDateString() & DATE_QT
                strSQL = strSQL & " AND 전표번호=" & .전표번호
                cmd.CommandText = strSQL

                dr = cmd.ExecuteReader()
                If (dr.HasRows) Then
                    dr.Read()
                    .명세서출력여부 = cls공통.checknull(dr("명세서출력여부"), "S")
                    .계산서출력여부 = cls공통.checknull(dr("계산서출력여부"), "S")
                End If
                dr.Close()
            End With
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

abort:
        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    ' 전표 테이블에 해당 전표Record Write
    Public Function write전표레코드(ByVal scrid As String, ByRef 전표 As cls전표, strMethod As String) As Boolean
        ' Inserts or updates the record in 전표 from 전표. The fields are normalized first, and a
        ' number is reserved when 전표번호 is 0. A select by date and number then decides between
        ' INSERT and UPDATE. strMethod 추가 with an existing row throws. ODBC errors are retried
        ' from the start up to three more times while checkDB도소매관리 reports success.
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSelectSQL As String
        Dim isAdd As Boolean
        Dim str거래일자 As String
        Dim str이전거래일자 As String
        Dim str등록일자 As String
        Dim str최종수정일자 As String
        Dim strSQL As String
        Dim strEventDesc As String
        Dim strClassification As String
        Dim n재시도횟수 As Integer = 0

' Retry target: everything from normalization onward runs again, including the existence check. A
' number reserved during a failed attempt stays in 전표.전표번호.
do_updatecreate:
        Try
            Call setodbcCmd(cmd, dr)

            전표.데이터검사()

            ' Only a zero number triggers a reservation; a nonzero one, including a negative one,
            ' is written as given.
            If (전표.전표번호 = 0) Then
                전표.전표번호 = get신규전표번호(scrid, 전표.거래일자)
                If (전표.전표번호 = 0) Then
                    ret = False
                    Throw New Exception(scrid & ": " & "신규 전표번호를 구하지 못했습니다." & vbNewLine & "다시 시도하여주십시오!")
                End If
            End If

            If (g_작업환경.b로그기록여부_전표상세) Then
                strEventDesc = clsName & strMethod & "[" & 전표.전표종류명 & ", " & 전표.거래일자.ToShortDateString & ", " & 전표.전표번호 & ", " & _
                                전표.거래처명 & "(" & 전표.거래처코드 & ")]"
            End If

            전표.등록일자 = Date.Now()
            전표.최종수정일자 = Date.Now()

            ' The stamps were set to now before these literals are built, on both paths. The
            ' UPDATE does not send 등록일자, so the stored registration time is kept even though the
            ' object's field changed.
            str거래일자 = DATE_QT & 전표.거래일자.ToShortDateString() & DATE_QT
            str이전거래일자 = DATE_QT & 전표.이전거래일자.ToShortDateString() & DATE_QT
            str등록일자 = DATE_QT & 전표.등록일자.ToString("u").Replace("Z", "") & DATE_QT
            str최종수정일자 = DATE_QT & 전표.최종수정일자.ToString("u").Replace("Z", "") & DATE_QT
            ' An unset 이전거래일자 (year 1) is written as an empty string literal instead of a date.
            If (전표.이전거래일자.Year = 1) Then
                str이전거래일자 = "''"
            End If
            If (전표.등록일자.Year = 1) Then
                str등록일자 = "''"
            End If
            If (전표.최종수정일자.Year = 1) Then
                str최종수정일자 = "''"
            End If

            ' Existence is tested by date and number only; any row with that pair makes this an
            ' UPDATE.
            strSelectSQL = "select * from " & TBLNAME_전표 & " where 거래일자=" & str거래일자 & _
                            " and 전표번호=" & 전표.전표번호
            cmd.CommandText = strSelectSQL
            dr = cmd.ExecuteReader()
            isAdd = True
            If (dr.HasRows) Then
                isAdd = False
            End If
            dr.Close()

            ' 추가 demands a new row, so a number that is already taken becomes an error instead of
            ' an overwrite.
            If (strMethod = DbManager.cls기록종류.추가) And (isAdd = False) Then
                ret = False
                Throw New Exception("추가할 자료가 이미 존재합니다." & vbNewLine & _
                                    "전표번호[" & 전표.전표번호 & "]를 확인하여 주십시오.")
            End If

            ' New rows take 등록자 from g_str직원아이디, replacing whatever the caller set.
            If (isAdd = True) Then
                전표.등록자 = g_str직원아이디
                strSQL = "insert into " & TBLNAME_전표 & " (" & 전표레코드필드
                ' 최종수정일자 and 최종수정자 are added to the column list only when 최종수정자 is already set.
                ' The VALUES text below appends them under the same test, so columns and values
                ' stay aligned.
                If (전표.최종수정자 <> "") Then
                    strSQL = strSQL & ", 최종수정일자, 최종수정자"
                End If
                strSQL = strSQL & ", 내부전달사항"
                strSQL = strSQL & ", 고객담당자"
                If (g_작업환경.패치_전표_운반비부담) Then
                    strSQL = strSQL & ", 운반비부담"
                End If
                strSQL = strSQL & ",명세서출력여부,계산서출력여부"
                strSQL = strSQL & ")"

                cmd.Parameters.Clear()
                ' Codes and identifiers go in as "?" placeholders. Amounts, dates and numbers are
                ' written inline, and free text goes through EStr inside quotes. The last literal
                ' 'N' fills 폐기여부, so a new row starts active.
                cmd.CommandText = strSQL & _
                  "  values(" & _
                  str거래일자 & "," & _
                  전표.전표번호 & "," & _
                  "?" & "," & _
                  str이전거래일자 & "," & _
                  전표.이전전표번호 & "," & _
                  "?" & "," & _
                  "?" & "," & _
                  전표.지불방법 & "," & _
                  "?" & "," & _
                  "'" & EStr(전표.적요) & "'" & "," & _
                  전표.매출원가 & "," & _
                  전표.공급가액 & "," & _
                  전표.부가세 & "," & _
                  전표.합계금액 & "," & _
                  전표.운반비 & "," & _
                  전표.외상금액 & "," & _
                  "?" & "," & _
                  전표.상대계정금액 & "," & _
                  전표.현금금액 & "," & _
                  전표.은행금액 & "," & _
                  "?" & "," & _
                  "?" & "," & _
                  전표.카드금액 & "," & _
                  "?" & "," & _
                  "?" & "," & _
                  전표.카드수수료율 & "," & _
                  전표.카드수수료 & "," & _
                  전표.어음금액 & "," & _
                  "?" & "," & _
                  전표.부가세율 & "," & _
                  "'" & EStr(전표.비고) & "'" & "," & _
                  str등록일자 & "," & _
                  "'" & EStr(전표.등록자) & "'" & _
                  ",'N'"
                ' ODBC placeholders are positional, so these AddWithValue calls must stay in the
                ' order of the "?" marks: 전표종류, 이전전표종류, 거래처코드, 계정코드, 상대계정코드, 계좌번호, 카드거래종류, 카드구분,
                ' 카드번호, 어음번호, then 최종수정자 and 운반비부담 when they are added.
                cmd.Parameters.AddWithValue("전표종류", If(전표.전표종류, ""))
                cmd.Parameters.AddWithValue("이전전표종류", If(전표.이전전표종류, ""))
                cmd.Parameters.AddWithValue("거래처코드", If(전표.거래처코드, ""))
                cmd.Parameters.AddWithValue("계정코드", If(전표.계정코드, ""))
                cmd.Parameters.AddWithValue("상대계정코드", If(전표.상대계정코드, ""))
                cmd.Parameters.AddWithValue("계좌번호", If(전표.계좌번호, ""))
                cmd.Parameters.AddWithValue("카드거래종류", If(전표.카드거래종류, ""))
                cmd.Parameters.AddWithValue("카드구분", If(전표.카드구분, ""))
                cmd.Parameters.AddWithValue("카드번호", If(전표.카드번호, ""))
                cmd.Parameters.AddWithValue("어음번호", If(전표.어음번호, ""))

                If (전표.최종수정자 <> "") Then
                    strSQL = "," & str최종수정일자 & "," & _
                             "?"
                    cmd.CommandText = cmd.CommandText & strSQL
                    cmd.Parameters.AddWithValue("최종수정자", If(전표.최종수정자, ""))
                End If

                cmd.CommandText = cmd.CommandText & ",'" & EStr(전표.내부전달사항) & "'"
                cmd.CommandText = cmd.CommandText & ",'" & EStr(전표.고객담당자) & "'"
                If (g_작업환경.패치_전표_운반비부담) Then
                    cmd.CommandText = cmd.CommandText & ",?"
                    cmd.Parameters.AddWithValue("운반비부담", If(전표.운반비부담, ""))
                End If
                ' Both print flags start as 'N' on insert, whatever the object holds.
                cmd.CommandText = cmd.CommandText & ",'N', 'N'"

                cmd.CommandText = cmd.CommandText & ")"
                strClassification = "자료추가"
            Else
                전표.최종수정자 = g_str직원아이디
                ' Updates take 최종수정자 from g_str직원아이디. Each "?" appended below is followed at once
                ' by its parameter, which keeps placeholder order and parameter order in step.
                cmd.Parameters.Clear()

                strSQL = "update " & TBLNAME_전표
                strSQL = strSQL & " set "
                strSQL = strSQL & " 전표종류=?"
                cmd.Parameters.AddWithValue("전표종류", If(전표.전표종류, ""))
                ' 이전거래일자 is written inline, so an unset value becomes '' as built above.
                strSQL = strSQL & ",이전거래일자=" & str이전거래일자
                strSQL = strSQL & ",이전전표번호=" & 전표.이전전표번호
                strSQL = strSQL & ",이전전표종류=?"
                cmd.Parameters.AddWithValue("이전전표종류", If(전표.이전전표종류, ""))
                strSQL = strSQL & ",거래처코드=?"
                cmd.Parameters.AddWithValue("거래처코드", If(전표.거래처코드, ""))
                strSQL = strSQL & ",지불방법=" & 전표.지불방법
                strSQL = strSQL & ",계정코드=?"
                cmd.Parameters.AddWithValue("계정코드", If(전표.계정코드, ""))
                strSQL = strSQL & ",적요='" & EStr(전표.적요) & "'"
                strSQL = strSQL & ",매출원가=" & 전표.매출원가
                strSQL = strSQL & ",공급가액=" & 전표.공급가액
                strSQL = strSQL & ",부가세=" & 전표.부가세
                strSQL = strSQL & ",합계금액=" & 전표.합계금액
                If (g_작업환경.패치_전표_운반비부담) Then
                    strSQL = strSQL & ",운반비부담=?"
                    cmd.Parameters.AddWithValue("운반비부담", If(전표.운반비부담, ""))
                End If
                strSQL = strSQL & ",운반비=" & 전표.운반비
                strSQL = strSQL & ",외상금액=" & 전표.외상금액
                strSQL = strSQL & ",상대계정코드=?"
                cmd.Parameters.AddWithValue("상대계정코드", If(전표.상대계정코드, ""))
                strSQL = strSQL & ",상대계정금액=" & 전표.상대계정금액
                strSQL = strSQL & ",현금금액=" & 전표.현금금액
                strSQL = strSQL & ",은행금액=" & 전표.은행금액
                strSQL = strSQL & ",계좌번호=?"
                cmd.Parameters.AddWithValue("계좌번호", If(전표.계좌번호, ""))
                strSQL = strSQL & ",카드거래종류=?"
                cmd.Parameters.AddWithValue("카드거래종류", If(전표.카드거래종류, ""))
                strSQL = strSQL & ",카드금액=" & 전표.카드금액
                strSQL = strSQL & ",카드구분=?"
                cmd.Parameters.AddWithValue("카드구분", If(전표.카드구분, ""))
                strSQL = strSQL & ",카드번호=?"
                cmd.Parameters.AddWithValue("카드번호", If(전표.카드번호, ""))
                strSQL = strSQL & ",카드수수료율=" & 전표.카드수수료율
                strSQL = strSQL & ",카드수수료=" & 전표.카드수수료
                strSQL = strSQL & ",어음금액=" & 전표.어음금액
                strSQL = strSQL & ",어음번호=?"
                cmd.Parameters.AddWithValue("어음번호", If(전표.어음번호, ""))
                strSQL = strSQL & ",부가세율=" & 전표.부가세율
                strSQL = strSQL & ",비고='" & EStr(전표.비고) & "'"
                strSQL = strSQL & ",최종수정일자=" & str최종수정일자
                strSQL = strSQL & ",최종수정자=?"
                cmd.Parameters.AddWithValue("최종수정자", If(전표.최종수정자, ""))
                strSQL = strSQL & ",폐기여부=?"
                cmd.Parameters.AddWithValue("폐기여부", If(전표.폐기여부, ""))
                strSQL = strSQL & ",내부전달사항='" & EStr(전표.내부전달사항) & "'"
                strSQL = strSQL & ",고객담당자='" & EStr(전표.고객담당자) & "'"
                strSQL = strSQL & ",명세서출력여부=?"
                cmd.Parameters.AddWithValue("명세서출력여부", If(전표.명세서출력여부, ""))
                strSQL = strSQL & ",계산서출력여부=?"
                cmd.Parameters.AddWithValue("계산서출력여부", If(전표.계산서출력여부, ""))
                ' The key columns are not in the SET list. The statement targets the row matching
                ' the object's current date and number, so changing those fields on the object
                ' addresses a different row, or leads to an insert if none exists.
                strSQL = strSQL & " where 거래일자=" & str거래일자
                strSQL = strSQL & " and 전표번호=" & 전표.전표번호
                cmd.CommandText = strSQL

                If (g_작업환경.b로그기록여부_전표상세) Then
                    strClassification = "자료갱신"
                End If
            End If

            ' One execution covers both branches. The parameters are cleared afterwards so later
            ' statements on the same command start clean.
            cmd.ExecuteNonQuery()
            cmd.Parameters.Clear()

            ' After an insert, the ID generated by the database is read back by key and stored in
            ' 전표.ID.
            If (isAdd = True) Then
                strSelectSQL = "select ID from " & TBLNAME_전표 & " where 거래일자=" & str거래일자 & _
                            " and 전표번호=" & 전표.전표번호
                cmd.CommandText = strSelectSQL
                dr = cmd.ExecuteReader()
                If (dr.HasRows) Then
                    dr.Read()
                    전표.ID = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"), Integer)
                End If
                dr.Close()
            End If
        Catch ex As Odbc.OdbcException
            ' The failing statement text is kept for the final error message, and the command is
            ' reset before a retry.
            If (cmd IsNot Nothing) Then
                strSQL = cmd.CommandText
            End If
            Call resetodbcCmd(cmd, dr)

            ret = False

            ' Three failures, each followed by a usable database, lead to a fourth attempt; a
            ' fourth failure throws with the SQL appended. If the database check fails instead,
            ' the method returns False without throwing.
            n재시도횟수 = n재시도횟수 + 1
            If (n재시도횟수 > 3) Then
                Throw New Exception(ex.ToString & vbNewLine & strSQL)
            Else
                If (checkDB도소매관리(scrid) = False) Then
                    GoTo abort
                Else
                    ret = True
                    GoTo do_updatecreate
                End If
            End If
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try
' Reached after success, and through GoTo when the database check fails; the logging below runs on
' both paths.
abort:
        Call resetodbcCmd(cmd, dr)


        ' With detailed logging on, the event text gets " 성공." or " 실패." depending on ret before
        ' it is written. Its classification is "자료추가" for an insert and "자료갱신" for an update.
        If (g_작업환경.b로그기록여부_전표상세) Then
            If ret Then
                strEventDesc = strEventDesc & " 성공."
            Else
                strEventDesc = strEventDesc & " 실패."
            End If
            Call cls작업이벤트.write레코드(scrid, g_작업환경.작업자아이디, strEventDesc, strClassification, "1", 0)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Fills 전표.ID from the row with the same date and number; with no such row, ID keeps its
    ''' value. Errors show a message and return False.
    ''' </summary>
    Public Function getID전표(ByRef 전표 As cls전표) As Boolean
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim str거래일자 As String

        Try
            str거래일자 = DATE_QT & 전표.거래일자.ToShortDateString() & DATE_QT

            cmd = g_odbcConnection.CreateCommand
            cmd.CommandText = "select ID from " & TBLNAME_전표 & " where 거래일자=" & str거래일자 & _
                            " and 전표번호=" & 전표.전표번호

            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                dr.Read()
                전표.ID = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"), Integer)
            End If
            dr.Close()
            cmd.Dispose()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            ret = False
        End Try

        If (Not IsNothing(dr)) Then
            If (Not dr.IsClosed) Then
                dr.Close()
            End If
        End If
        dr = Nothing
        cmd = Nothing
        Return ret
    End Function

    ' 전표 무결성 확인
    Public Function 무결성검사() As Boolean
        ' Compares this object's type, customer and amounts with the stored row that has the same
        ' key; any difference returns False. Errors are rethrown.
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim ret As Boolean
        Dim strSQL As String, 전표거래일자 As String
        ' The stored values go into a separate object, leaving Me unchanged. With no matching row,
        ' that object keeps its initAll defaults.
        Dim cls전표DB As New cls전표("")
        Dim 전표 As cls전표 = cls전표DB

        ret = True
        Try
            Call setodbcCmd(cmd, dr)

            strSQL = " select * from " & TBLNAME_전표 & " 전표"
            strSQL = strSQL & " where 전표.거래일자=" & DATE_QT & Me.거래일자.ToShortDateString() & DATE_QT
            strSQL = strSQL & " and 전표.전표번호=" & Me.전표번호
            cmd.CommandText = strSQL

            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                dr.Read()
                With 전표
                    .ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("id")), "S"))
                    전표거래일자 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래일자")), "S")

                    If (전표거래일자 <> "") Then
                        Dim date거래 As Date
                        date거래 = Date.Parse(전표거래일자)
                        If (date거래.Year <> 1) Then
                            .거래일자 = Date.Parse(전표거래일자)
                        Else
                            .거래일자 = Nothing
                        End If
                    Else
                        .거래일자 = Nothing
                    End If

                    .전표번호 = CType(cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표번호")), "N"), Integer)
                    .전표종류 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("전표종류")), "S")
                    .거래처코드 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("거래처코드")), "S")

                    .합계금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("합계금액")), "D")
                    .외상금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("외상금액")), "D")
                    .현금금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("현금금액")), "D")
                    .은행금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("은행금액")), "D")

                    .카드금액 = cls공통.checknull(dr.GetValue(dr.GetOrdinal("카드금액")), "D")
                End With
            End If
            dr.Close()

            ' Doubles and strings are compared exactly. With no stored row, the defaults (""
            ' codes, zero amounts) are compared, so a nonzero 합계금액 on Me gives False.
            If (Me.전표종류 <> 전표.전표종류) Or _
                (Me.거래처코드 <> 전표.거래처코드) Or _
                (Me.합계금액 <> 전표.합계금액) Or _
                (Me.외상금액 <> 전표.외상금액) Or _
                (Me.현금금액 <> 전표.현금금액) Or _
                (Me.은행금액 <> 전표.은행금액) Or _
                (Me.카드금액 <> 전표.카드금액) Then
                ret = False
                GoTo abort
            End If
            ret = True
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

abort:
        Call resetodbcCmd(cmd, dr)

        Return ret
    End Function

    '/* ------------------------------------------------------------------------------------
    ' * [전표] 월간 총 카드수수료
    ' *   [월계] 카드수수료총계 = sum(카드금액 * 카드수수료율 / 100)
    ' *            where 전표종류 = 매출 or As선출고
    ' *               And 카드금액 <> 0 ( and 전표.폐기여부='N')
    ' * --------------------------------------------------------------------------
    Public Function get카드수수료집계(ByVal dt시작일자 As DateTime, ByVal dt종료일자 As DateTime, ByRef d카드수수료합계 As Double) As Boolean
        ' Returns, through d카드수수료합계, the total card fee for active 매출 and AS선출고 records in the
        ' inclusive date range. The Boolean result is True unless an exception occurs, and
        ' exceptions are rethrown.
        Dim ret As Boolean = True
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim strSQL As String

        Try
            d카드수수료합계 = 0

            Call setodbcCmd(cmd, dr)

            ' The fee per record is 카드금액 × 카드수수료율 / 100, so a 50000 card amount at rate 2 adds
            ' 1000. With no matching rows, SUM returns NULL, which passes through checknull's "D"
            ' mode.
            strSQL = "SELECT SUM(카드금액*카드수수료율/100) AS 카드수수료합계 FROM " & TBLNAME_전표
            strSQL = strSQL & " WHERE 거래일자 >= " & cls공통.getStrDate(dt시작일자)
            strSQL = strSQL & " AND 거래일자 <= " & cls공통.getStrDate(dt종료일자)
            strSQL = strSQL & " AND (전표종류='" & cls전표종류.매출 & "' OR 전표종류='" & cls전표종류.AS선출고 & "')"
            ' Rows with a zero card amount are excluded here; they would add nothing to the sum
            ' anyway.
            strSQL = strSQL & " AND 카드금액 <> 0"
            strSQL = strSQL & " AND 폐기여부='N'"

            cmd.CommandText = strSQL

            dr = cmd.ExecuteReader()
            If (dr.HasRows) Then
                dr.Read()
                d카드수수료합계 = cls공통.checknull(dr("카드수수료합계"), "D")
            End If
            dr.Close()
        Catch ex As Exception
            ret = False
            Call resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(cmd, dr)
        Return ret
    End Function
End Class
