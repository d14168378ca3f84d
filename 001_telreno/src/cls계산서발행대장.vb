' Reads and writes rows of the 계산서발행대장 table over ODBC; one instance holds a single row in its
' public fields, plus search conditions and result totals for a listing. Shared methods create the
' table and its index and hand out the next six-digit 일련번호. Instance methods assign the next 등록번호
' for a 등록일자, insert or update through write레코드, load by 등록일자 and 등록번호, set the 발행, 재발행 and 폐기
' flags, and delete or test rows by 거래일자 and 전표번호. loadSpread runs a filtered query, optionally
' grouped per 거래처 and joined to 거래처원장 totals, and writes one grid row per result row in COL_발행대장
' order, reading data columns by the names in str발행대장FieldList. Each database method calls
' setodbcCmd before building SQL, because addSqlParam binds values to that command, and calls
' resetodbcCmd afterwards.
Imports System.Data.Odbc
Public Class cls계산서발행대장
    ''' <summary>
    ''' Grid column indices used by loadSpread; each value also indexes str발행대장FieldList to find the
    ''' DataTable column for that grid column.
    ''' </summary>
    Enum COL_발행대장
        자료종류
        영수여부
        발행여부
        재발행여부
        등록일자
        등록번호
        책번호
        일련번호
        거래처코드
        사업자번호
        상호
        대표자성명
        사업장주소
        메모
        매출합계
        합계금액
        합계공급가액
        합계세액
        업태
        종목
        전화
        거래일자
        전표번호

        ''' <summary>
        ''' Must stay last: the constructor sizes the name array from it, and loadSpread loops only
        ''' up to 전표번호, so a column added after 전표번호 would not be written to the grid unless that
        ''' loop bound changes too.
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' Fills the column-name table that loadSpread uses to pull values out of each DataRow. Most
    ''' names equal table columns; 책번호 and 매출합계 do not exist as plain table columns and are handled
    ''' by their own cases in loadSpread.
    ''' </summary>
    Public Sub New()

        ' One slot per enum value, indices 0 to COUNT - 1.
        ReDim str발행대장FieldList(COL_발행대장.COUNT - 1)
        str발행대장FieldList(COL_발행대장.자료종류) = "자료종류"
        str발행대장FieldList(COL_발행대장.영수여부) = "영수여부"
        str발행대장FieldList(COL_발행대장.발행여부) = "발행여부"
        str발행대장FieldList(COL_발행대장.재발행여부) = "재발행여부"
        str발행대장FieldList(COL_발행대장.등록일자) = "등록일자"
        str발행대장FieldList(COL_발행대장.등록번호) = "등록번호"
        str발행대장FieldList(COL_발행대장.책번호) = "책번호"
        str발행대장FieldList(COL_발행대장.일련번호) = "일련번호"
        str발행대장FieldList(COL_발행대장.거래처코드) = "거래처코드"
        str발행대장FieldList(COL_발행대장.사업자번호) = "사업자번호"
        str발행대장FieldList(COL_발행대장.상호) = "상호"
        str발행대장FieldList(COL_발행대장.대표자성명) = "대표자성명"
        str발행대장FieldList(COL_발행대장.사업장주소) = "사업장주소"
        str발행대장FieldList(COL_발행대장.메모) = "메모"
        str발행대장FieldList(COL_발행대장.매출합계) = "매출합계"
        str발행대장FieldList(COL_발행대장.합계금액) = "합계금액"
        str발행대장FieldList(COL_발행대장.합계공급가액) = "합계공급가액"
        str발행대장FieldList(COL_발행대장.합계세액) = "합계세액"
        str발행대장FieldList(COL_발행대장.업태) = "업태"
        str발행대장FieldList(COL_발행대장.종목) = "종목"
        str발행대장FieldList(COL_발행대장.전화) = "전화"
        str발행대장FieldList(COL_발행대장.거래일자) = "거래일자"
        str발행대장FieldList(COL_발행대장.전표번호) = "전표번호"
    End Sub


    '초기화 -------------------------------------------------------------------------------
    Public Shared TBLNAME_계산서발행대장 As String = "계산서발행대장"
    ''' <summary>
    ''' Resets every row field except ID, 등록일자 and 등록번호, so read레코드 can clear the fields without
    ''' losing the key it is about to query. "0001-01-01" is the empty-date marker: write레코드 and the
    ''' 전표번호 lookups test for it with Year = 1.
    ''' </summary>
    Private Sub initData()

        계산서종류 = ""

        거래처코드 = ""
        사업자번호 = ""
        상호 = ""
        대표자성명 = ""
        사업장주소 = ""
        업태 = ""
        종목 = ""
        합계금액 = 0
        합계공급가액 = 0
        합계세액 = 0
        비고 = ""
        메모 = ""
        현금 = 0
        수표 = 0
        어음 = 0
        외상미수금 = 0
        영수여부 = ""
        발행여부 = "N"
        발행일자 = "0001-01-01"
        발행자 = ""
        재발행여부 = "N"
        재발행사유 = ""
        등록시간 = "0001-01-01"
        등록자 = ""
        폐기여부 = "N"
        책번호_권 = 0
        책번호_호 = 0
        일련번호 = ""
        자료종류 = "0"
        거래일자 = "0001-01-01"
        전표번호 = 0

    End Sub
    ''' <summary>
    ''' Called at the start of each loadSpread so the totals describe only the latest query and do
    ''' not pile up across calls.
    ''' </summary>
    Private Sub init결과()
        결과_자료개수 = 0
        결과_합계금액 = 0
        결과_합계공급가액 = 0
        결과_합계세액 = 0
    End Sub

    '멤버변수 ------------------------------------------------------------------------------
    Public scrid As String
    ''' <summary>
    ''' Identity column value; filled by read레코드 only and never written back.
    ''' </summary>
    Public ID As Integer
    ''' <summary>
    ''' Key part together with 등록번호. Every query compares it through ToShortDateString, so only its
    ''' date part matters.
    ''' </summary>
    Public 등록일자 As DateTime
    ''' <summary>
    ''' 0 means no number assigned yet; 발행처리, 재발행처리, 폐기처리 and the 갱신 path of write레코드 refuse to run
    ''' with 0, and get신규등록번호 sets it.
    ''' </summary>
    Public 등록번호 As Integer
    ''' <summary>
    ''' Single character. loadSpread's grouped mode handles "2" with 매출금액 and "5" with 매입금액;
    ''' get신규일련번호 defaults to "2".
    ''' </summary>
    Public 계산서종류 As String
    Public 거래처코드 As String
    Public 사업자번호 As String
    Public 상호 As String
    Public 대표자성명 As String
    Public 사업장주소 As String
    Public 업태 As String
    Public 종목 As String
    Public 합계금액 As Double
    Public 합계공급가액 As Double
    Public 합계세액 As Double
    Public 비고 As String
    Public 메모 As String
    Public 현금 As Double
    Public 수표 As Double
    Public 어음 As Double
    Public 외상미수금 As Double
    ''' <summary>
    ''' The 여부 fields hold "Y" or "N"; write레코드 and loadSpread test them for "Y" exactly.
    ''' </summary>
    Public 영수여부 As String
    Public 발행여부 As String
    ''' <summary>
    ''' The 발행, 재발행 and 폐기 updates write it with its time of day, while the insert in write레코드
    ''' writes only its date.
    ''' </summary>
    Public 발행일자 As Date
    Public 발행자 As String
    Public 재발행여부 As String
    Public 재발행사유 As String
    Public 등록시간 As Date
    Public 등록자 As String
    Public 폐기여부 As String
    ''' <summary>
    ''' Together with 책번호_호 it is shown in the grid as 권-호, with a zero part left out.
    ''' </summary>
    Public 책번호_권 As Integer
    Public 책번호_호 As Integer
    ''' <summary>
    ''' Six-digit zero-padded text as produced by get신규일련번호.
    ''' </summary>
    Public 일련번호 As String
    Public 자료종류 As String
    ''' <summary>
    ''' With 전표번호 it ties this row to a voucher; Year = 1 means no link, and write레코드 then leaves
    ''' 거래일자 out of the SQL.
    ''' </summary>
    Public 거래일자 As Date
    Public 전표번호 As Integer

    '조회조건
    Public 조건_시작일자 As Date
    ''' <summary>
    ''' Inclusive upper bound of 등록일자 in loadSpread; the lower bound is 조건_시작일자. Both are also
    ''' applied to 원장.거래일자 in grouped mode.
    ''' </summary>
    Public 조건_종료일자 As Date
    ''' <summary>
    ''' Must be set before loadSpread; it is bound as a parameter and also picks the 원장 amount
    ''' column in grouped mode.
    ''' </summary>
    Public 조건_계산서종류 As String
    ''' <summary>
    ''' True switches loadSpread to one row per 거래처 with summed amounts and a 매출합계 column;
    ''' per-record columns are then left blank.
    ''' </summary>
    Public 조건_b거래처별집계 As Boolean
    ''' <summary>
    ''' Blank or all-space text disables the search; otherwise it is matched as a substring of six
    ''' text columns.
    ''' </summary>
    Public 조건_검색어 As String
    ''' <summary>
    ''' True lists only rows whose 폐기여부 is 'Y', False only rows with 'N'.
    ''' </summary>
    Public 조건_b폐기여부 As Boolean

    '조회결과
    Public 결과_자료개수 As Integer
    ''' <summary>
    ''' Running sums over the loaded rows; in grouped mode they sum the per-거래처 sums.
    ''' </summary>
    Public 결과_합계금액 As Double
    Public 결과_합계공급가액 As Double
    Public 결과_합계세액 As Double

    '일반변수 ------------------------------------------------------------------------------
    Public str발행대장FieldList() As String

    '인스턴스 변수 ------------------------------------------------------------------------
    Public Sub init레코드()

        ' Public entry to initData, used by read레코드 before copying a row in.
        Call initData()

    End Sub

    Private Shared Function addSqlParam(ByVal odbcCmd As Odbc.OdbcCommand, ByVal strValue As String) As String
        ' Nothing is stored as an empty string, so a NULL value is never bound through this
        ' helper.
        odbcCmd.Parameters.AddWithValue("@p" & odbcCmd.Parameters.Count, If(strValue, ""))
        Return "?"
    End Function

    '객체 메서드 --------------------------------------------------------------------------
    Public Shared Function create계산서발행대장(ByVal scrid As String) As Boolean
        ' True unless an exception is caught or g_canDoQuery refuses.
        create계산서발행대장 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            ' When the gate refuses, the user is told to retry and False returns before any
            ' command is prepared.
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)

                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim strSql As String
            strSql = "CREATE TABLE " & cls계산서발행대장.TBLNAME_계산서발행대장
            strSql = strSql & "("
            ' Identity syntax differs: MySQL takes AUTO_INCREMENT, the other path uses
            ' IDENTITY(1,1).
            If g_작업환경.isDB_MYSQL Then
                strSql = strSql & "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSql = strSql & "사업장코드   VARCHAR (10)  NULL ,"
            strSql = strSql & "등록일자       DATETIME NOT NULL,"
            strSql = strSql & "등록번호       INTEGER NOT NULL,"
            strSql = strSql & "계산서종류     CHAR(1)  NOT NULL DEFAULT '',"
            strSql = strSql & "거래처코드     VARCHAR(32) NOT NULL,"
            strSql = strSql & "사업자번호     VARCHAR(32) NULL,"
            strSql = strSql & "상호           VARCHAR(50) NULL,"
            strSql = strSql & "대표자성명     VARCHAR(32) NULL,"
            strSql = strSql & "사업장주소     VARCHAR(255) NULL,"
            strSql = strSql & "업태           VARCHAR(50) NULL,"
            strSql = strSql & "종목           VARCHAR(255) NULL,"
            ' g_strFloat has to supply both the column type and the separating comma, because
            ' nothing else is appended between these columns.
            strSql = strSql & "합계금액       " & g_strFloat
            strSql = strSql & "합계공급가액   " & g_strFloat
            strSql = strSql & "합계세액       " & g_strFloat
            strSql = strSql & "비고           VARCHAR(50),"
            strSql = strSql & "메모           VARCHAR(255),"
            strSql = strSql & "현금       " & g_strFloat
            strSql = strSql & "수표       " & g_strFloat
            strSql = strSql & "어음       " & g_strFloat
            strSql = strSql & "외상미수금 " & g_strFloat
            strSql = strSql & "영수여부       CHAR(1)  NULL DEFAULT 'N',"
            strSql = strSql & "발행여부       CHAR(1)  NULL DEFAULT 'N',"
            strSql = strSql & "발행일자       DATETIME NULL,"
            strSql = strSql & "발행자         VARCHAR(32),"
            strSql = strSql & "재발행여부     CHAR(1)  NULL DEFAULT 'N',"
            strSql = strSql & "재발행사유     VARCHAR(255),"
            strSql = strSql & "등록시간       DATETIME NULL,"
            strSql = strSql & "등록자         VARCHAR(32) NULL,"
            strSql = strSql & "폐기여부       VARCHAR(1)  DEFAULT 'N',"
            strSql = strSql & "책번호_권      INTEGER NULL,"
            strSql = strSql & "책번호_호      INTEGER NULL,"
            strSql = strSql & "일련번호       VARCHAR(6) NULL,"
            strSql = strSql & "자료종류        CHAR(1)     NULL DEFAULT '0',"
            strSql = strSql & "거래일자        DATETIME    NULL,"
            strSql = strSql & "전표번호        INTEGER     NULL DEFAULT 0,"
            ' The key spans 등록일자, 등록번호, 계산서종류 and 거래처코드; ID is kept unique separately so it can
            ' address a row on its own.
            strSql = strSql & "CONSTRAINT 계산서발행대장_PK PRIMARY KEY (등록일자,등록번호,계산서종류,거래처코드),"
            strSql = strSql & "CONSTRAINT 계산서발행대장_U1 UNIQUE (ID)"
            strSql = strSql & ")" & g_strCHARSET
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

            ' Supports the lookups by 거래일자 and 전표번호 in delete레코드BY전표번호 and exist레코드BY전표번호.
            strSql = "CREATE INDEX 계산서발행대장_IDX1 ON " & TBLNAME_계산서발행대장 & " (거래일자, 전표번호, ID)"
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()
        Catch ex As System.Exception
            create계산서발행대장 = False
            ' The error is shown only when getScrId returns "9004"; for other screens a failure
            ' just returns False.
            If cls공통.getScrId(scrid) = "9004" Then
                disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
            End If
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function
    ''' <summary>
    ''' Creates only the 거래일자 index, for a table that already exists. Any exception is swallowed, so
    ''' the result is True unless g_canDoQuery refuses.
    ''' </summary>
    Public Shared Function createIndex거래일자(ByVal scrid As String) As Boolean
        createIndex거래일자 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)

                Return False
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim strSql As String
            strSql = "CREATE INDEX 계산서발행대장_IDX1 ON " & TBLNAME_계산서발행대장 & " (거래일자, 전표번호, ID)"
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()
        Catch ex As System.Exception
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    ''' <summary>
    ''' Copies 발행여부, 발행일자 and 발행자 from the fields into the stored row found by 등록일자 and 등록번호, so the
    ''' caller sets those fields first. Errors are shown through disErrMsg and False is returned
    ''' instead of throwing.
    ''' </summary>
    Function 발행처리(ByVal scrid As String) As Boolean
        발행처리 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            ' Guards against updating with an unassigned number.
            If 등록번호 = 0 Then
                Throw New Exception("등록번호가 0인 자료를 발행처리 할 수 없습니다.")
            End If

            Call setodbcCmd(odbcCmd, odbcReader)
            Dim strSql As String

            strSql = "update " & TBLNAME_계산서발행대장
            strSql = strSql & " set 발행여부=" & addSqlParam(odbcCmd, 발행여부)
            ' Format "u" yields yyyy-MM-dd HH:mm:ss followed by Z; dropping the Z leaves a plain
            ' timestamp literal inside the DATE_QT quotes, with no time-zone conversion.
            strSql = strSql & ", 발행일자=" & DATE_QT & 발행일자.ToString("u").Replace("Z", "") & DATE_QT
            strSql = strSql & ", 발행자=" & addSqlParam(odbcCmd, 발행자)
            ' Only 등록일자 and 등록번호 are matched, not the other two key columns; get신규등록번호 hands out
            ' 등록번호 per date across all 계산서종류, which makes the pair pick a single row.
            strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strSql = strSql & " and 등록번호=" & 등록번호

            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As System.Exception
            발행처리 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Same pattern as 발행처리, but writes 재발행여부 and 재발행사유 along with 발행일자 and 발행자; the caller fills
    ''' all four fields first.
    ''' </summary>
    Public Function 재발행처리(ByVal scrid As String) As Boolean
        재발행처리 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If 등록번호 = 0 Then
                Throw New Exception("등록번호가 0인 자료를 재발행처리 할 수 없습니다.")
            End If

            Call setodbcCmd(odbcCmd, odbcReader)
            Dim strSql As String

            strSql = "update " & TBLNAME_계산서발행대장
            strSql = strSql & " set 재발행여부=" & addSqlParam(odbcCmd, 재발행여부)
            strSql = strSql & ", 재발행사유=" & addSqlParam(odbcCmd, 재발행사유)
            strSql = strSql & ", 발행일자=" & DATE_QT & 발행일자.ToString("u").Replace("Z", "") & DATE_QT
            strSql = strSql & ", 발행자=" & addSqlParam(odbcCmd, 발행자)
            strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strSql = strSql & " and 등록번호=" & 등록번호

            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As System.Exception
            재발행처리 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function


    ''' <summary>
    ''' Writes 폐기여부 from the field, stamping 발행일자 and 발행자 with the current time and worker instead
    ''' of caller values.
    ''' </summary>
    Public Function 폐기처리(ByVal scrid As String) As Boolean
        폐기처리 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            If 등록번호 = 0 Then
                Throw New Exception("등록번호가 0인 자료를 폐기처리 할 수 없습니다.")
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            ' Set on the object itself, so after the call the instance reflects what was stored.
            Me.발행일자 = Date.Now
            Me.발행자 = g_작업환경.작업자아이디

            Dim strSql As String
            strSql = "update " & TBLNAME_계산서발행대장
            strSql = strSql & " set 폐기여부=" & addSqlParam(odbcCmd, 폐기여부)
            strSql = strSql & ", 발행일자=" & DATE_QT & 발행일자.ToString("u").Replace("Z", "") & DATE_QT
            strSql = strSql & ", 발행자=" & addSqlParam(odbcCmd, 발행자)
            strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strSql = strSql & " and 등록번호=" & 등록번호

            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As System.Exception
            폐기처리 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Sets 등록번호 to one more than the largest 등록번호 already stored for the same 등록일자. For example,
    ''' with 1 to 7 stored it becomes 8; with none, the NULL max is read as 0 through checknull and
    ''' it becomes 1.
    ''' </summary>
    Function get신규등록번호(ByVal scrid As String) As Boolean
        get신규등록번호 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim int신규번호 As Integer

        Try
            등록번호 = 0

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim strSql As String

            strSql = "select max(등록번호) as max_등록번호 from " & TBLNAME_계산서발행대장
            strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT

            odbcCmd.CommandText = strSql
            odbcReader = odbcCmd.ExecuteReader

            int신규번호 = 0
            ' An aggregate query returns one row even when the date has no records, so the NULL
            ' case is handled by checknull, not by HasRows.
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                int신규번호 = CInt(cls공통.checknull(odbcReader.Item("max_등록번호"), "N"))
            End If
            odbcReader.Close()

            int신규번호 = int신규번호 + 1

            등록번호 = int신규번호
        Catch ex As System.Exception
            get신규등록번호 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function


    ''' <summary>
    ''' Returns through str일련번호 the next six-digit number: the largest numeric 일련번호 among rows of
    ''' the given 계산서종류 whose 등록일자 lies between cls기준일자종류.기초 and 현재, plus one. For example, a max of
    ''' 123 gives "000124" and no rows gives "000001". Errors are rethrown, not shown.
    ''' </summary>
    Shared Function get신규일련번호(ByVal scrid As String, ByRef str일련번호 As String, Optional ByVal str계산서종류 As String = "2") As Boolean
        get신규일련번호 = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim int신규번호 As Integer

        Dim str자리수 As String = "integer"
        Try
            str일련번호 = ""

            Call setodbcCmd(odbcCmd, odbcReader)

            ' MySQL's CAST takes UNSIGNED here, while the other databases get INTEGER.
            If g_작업환경.DB종류 = "MYSQL" Then
                str자리수 = "unsigned"
            End If
            Dim strSql As String
            strSql = "select max(cast(일련번호 as " & str자리수 & ")) as max_일련번호 from " & TBLNAME_계산서발행대장 & vbNewLine
            strSql = strSql & " where 등록일자 >=" & DATE_QT & cls기준일자종류.기초 & DATE_QT
            strSql = strSql & " and 등록일자 <=" & DATE_QT & cls기준일자종류.현재 & DATE_QT
            strSql = strSql & " and 계산서종류=" & addSqlParam(odbcCmd, str계산서종류) & vbNewLine
            ' The length function is len on MSSQL and length elsewhere; values shorter than six
            ' characters are left out of the max.
            If g_작업환경.DB종류 = "MSSQL" Then
                strSql = strSql & " and len(일련번호) >= 6" & vbNewLine
            Else
                strSql = strSql & " and length(일련번호) >= 6" & vbNewLine
            End If

            odbcCmd.CommandText = strSql
            odbcReader = odbcCmd.ExecuteReader

            int신규번호 = 0
            If odbcReader.Read = True Then
                int신규번호 = CInt(cls공통.checknull(odbcReader.Item("max_일련번호"), "N"))
            End If
            odbcReader.Close()

            int신규번호 = int신규번호 + 1

            ' Pads to six digits; a value past 999999 simply formats with more digits.
            str일련번호 = Format(int신규번호, "000000")
        Catch ex As System.Exception
            get신규일련번호 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function


    ''' <summary>
    ''' Inserts a new row when str기록방법 is cls기록종류.추가, updates the existing one when it is 갱신, and
    ''' throws for anything else. Every call first stamps 등록시간 and 등록자. Failures are rethrown with
    ''' the SQL text appended, so callers must catch.
    ''' </summary>
    Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        write레코드 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim strSql As String
        Dim strS As String
        Try
            ' The gate's answer becomes the result, so a refusal both throws and returns False.
            write레코드 = g_canDoQuery(scrid)

            If write레코드 = False Then
                Throw New Exception("작업을 다시 시도하여 주십시오.")
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            Me.등록시간 = Date.Now
            Me.등록자 = g_작업환경.작업자아이디
            Select Case str기록방법
                Case cls기록종류.추가
                    ' The new 등록번호 must exist before the insert text is built. If it fails, Exit
                    ' Try skips the execute and leaves the result False; that method has already
                    ' shown its own error.
                    write레코드 = Me.get신규등록번호(scrid)
                    If write레코드 = False Then
                        Exit Try
                    End If

                    '신규
                    strSql = "insert into " & TBLNAME_계산서발행대장
                    strS = ""
                    strS = strS & "(등록일자, 등록번호, 계산서종류, 거래처코드, 사업자번호"
                    strS = strS & ", 상호, 대표자성명, 사업장주소, 업태, 종목"
                    strS = strS & ", 합계공급가액, 합계세액, 비고, 메모"
                    strS = strS & ", 합계금액, 현금, 수표, 어음, 외상미수금"
                    strS = strS & ", 책번호_권, 책번호_호, 일련번호"
                    strS = strS & ", 영수여부, 발행여부"
                    ' The column list and the values list below must add the same optional
                    ' columns, under the same conditions and in the same order, or the counts and
                    ' the "?" binding order no longer match.
                    If Me.발행여부 = "Y" Then
                        strS = strS & ", 발행일자, 발행자"
                    End If
                    strS = strS & ", 재발행여부"
                    If Me.재발행여부 = "Y" Then
                        strS = strS & ", 재발행사유"
                    End If
                    strS = strS & ", 등록시간, 등록자, 폐기여부"
                    If g_작업환경.패치_계산서발행대장_자료종류 Then
                        strS = strS & ", 자료종류"
                        ' 거래일자 and 전표번호 are written only for a real date, so the Year = 1 empty
                        ' marker never reaches the table.
                        If Me.거래일자.Year <> 1 Then
                            strS = strS & ", 거래일자, 전표번호"
                        End If
                    End If
                    strS = strS & ")"
                    strS = strS & "values ("
                    ' Only the date part is written, matching the ToShortDateString comparisons
                    ' used by every lookup.
                    strS = strS & DATE_QT & 등록일자.ToShortDateString & DATE_QT
                    strS = strS & "," & 등록번호
                    strS = strS & "," & addSqlParam(odbcCmd, 계산서종류)
                    strS = strS & "," & addSqlParam(odbcCmd, 거래처코드)
                    strS = strS & "," & addSqlParam(odbcCmd, 사업자번호)
                    strS = strS & "," & addSqlParam(odbcCmd, 상호)
                    strS = strS & "," & addSqlParam(odbcCmd, 대표자성명)
                    strS = strS & "," & addSqlParam(odbcCmd, 사업장주소)
                    strS = strS & "," & addSqlParam(odbcCmd, 업태)
                    strS = strS & "," & addSqlParam(odbcCmd, 종목)
                    strS = strS & "," & 합계공급가액
                    strS = strS & "," & 합계세액
                    strS = strS & "," & addSqlParam(odbcCmd, 비고)
                    strS = strS & "," & addSqlParam(odbcCmd, 메모)
                    strS = strS & "," & 합계금액
                    strS = strS & "," & 현금
                    strS = strS & "," & 수표
                    strS = strS & "," & 어음
                    strS = strS & "," & 외상미수금
                    strS = strS & "," & 책번호_권
                    strS = strS & "," & 책번호_호
                    strS = strS & "," & addSqlParam(odbcCmd, 일련번호)
                    strS = strS & "," & addSqlParam(odbcCmd, 영수여부)
                    strS = strS & "," & addSqlParam(odbcCmd, 발행여부)
                    If Me.발행여부 = "Y" Then
                        ' On insert 발행일자 keeps only its date, unlike the update paths that write a
                        ' time as well.
                        strS = strS & "," & DATE_QT & 발행일자.ToShortDateString & DATE_QT
                        strS = strS & "," & addSqlParam(odbcCmd, 발행자)
                    End If
                    strS = strS & "," & addSqlParam(odbcCmd, 재발행여부)
                    If Me.재발행여부 = "Y" Then
                        strS = strS & "," & addSqlParam(odbcCmd, 재발행사유)
                    End If
                    strS = strS & "," & DATE_QT & 등록시간.ToString("u").Replace("Z", "") & DATE_QT
                    strS = strS & "," & addSqlParam(odbcCmd, 등록자)
                    ' A new row is stored as not discarded whatever the 폐기여부 field holds.
                    strS = strS & ",'N'"
                    If g_작업환경.패치_계산서발행대장_자료종류 Then
                        strS = strS & ", " & addSqlParam(odbcCmd, 자료종류)
                        If Me.거래일자.Year <> 1 Then
                            ' getStrDate returns the complete literal, so no DATE_QT quotes are
                            ' added around it.
                            strS = strS & ", " & cls공통.getStrDate(Me.거래일자)
                            strS = strS & ", " & Me.전표번호
                        End If
                    End If
                    strS = strS & ")"
                    strSql = strSql & strS

                ' Rewrites every column of the row found by 등록일자 and 등록번호, including 등록시간 and 등록자
                ' set above.
                Case cls기록종류.갱신
                    If 등록번호 = 0 Then
                        Throw New Exception("등록번호가 0인 경우 자료는 갱신기록할 수 없습니다.")
                    End If

                    '갱신
                    strSql = "update " & TBLNAME_계산서발행대장
                    strSql = strSql & " set 계산서종류=" & addSqlParam(odbcCmd, 계산서종류)
                    strSql = strSql & " , 거래처코드=" & addSqlParam(odbcCmd, 거래처코드)
                    strSql = strSql & " , 사업자번호=" & addSqlParam(odbcCmd, 사업자번호)
                    strSql = strSql & " , 상호=" & addSqlParam(odbcCmd, 상호)
                    strSql = strSql & " , 대표자성명=" & addSqlParam(odbcCmd, 대표자성명)
                    strSql = strSql & " , 사업장주소=" & addSqlParam(odbcCmd, 사업장주소)
                    strSql = strSql & " , 업태=" & addSqlParam(odbcCmd, 업태)
                    strSql = strSql & " , 종목=" & addSqlParam(odbcCmd, 종목)
                    strSql = strSql & " , 합계공급가액=" & 합계공급가액
                    strSql = strSql & " , 합계세액=" & 합계세액
                    strSql = strSql & " , 비고=" & addSqlParam(odbcCmd, 비고)
                    strSql = strSql & " , 메모=" & addSqlParam(odbcCmd, 메모)
                    strSql = strSql & " , 합계금액=" & 합계금액
                    strSql = strSql & " , 현금=" & 현금
                    strSql = strSql & " , 수표=" & 수표
                    strSql = strSql & " , 어음=" & 어음
                    strSql = strSql & " , 외상미수금=" & 외상미수금
                    strSql = strSql & " , 책번호_권=" & 책번호_권
                    strSql = strSql & " , 책번호_호=" & 책번호_호
                    strSql = strSql & " , 일련번호=" & addSqlParam(odbcCmd, 일련번호)
                    strSql = strSql & " , 영수여부=" & addSqlParam(odbcCmd, 영수여부)
                    strSql = strSql & " , 발행여부=" & addSqlParam(odbcCmd, 발행여부)
                    ' When 발행여부 is not "Y" the stored 발행자 is cleared but 발행일자 keeps its previous
                    ' value.
                    If Me.발행여부 = "Y" Then
                        strSql = strSql & " , 발행일자=" & DATE_QT & 발행일자.ToString("u").Replace("Z", "") & DATE_QT
                        strSql = strSql & " , 발행자=" & addSqlParam(odbcCmd, 발행자)
                    Else
                        strSql = strSql & ", 발행자=''"
                    End If
                    strSql = strSql & " , 재발행여부=" & addSqlParam(odbcCmd, 재발행여부)
                    ' Unlike the insert, 재발행사유 is written whatever 재발행여부 holds.
                    strSql = strSql & " , 재발행사유=" & addSqlParam(odbcCmd, 재발행사유)
                    strSql = strSql & " , 등록시간=" & DATE_QT & 등록시간.ToString("u").Replace("Z", "") & DATE_QT
                    strSql = strSql & " , 등록자=" & addSqlParam(odbcCmd, 등록자)

                    If g_작업환경.패치_계산서발행대장_자료종류 Then
                        strSql = strSql & ", 자료종류=" & addSqlParam(odbcCmd, 자료종류)
                        ' 거래일자 is skipped for the empty marker, leaving the stored value, while
                        ' 전표번호 is written either way.
                        If Me.거래일자.Year <> 1 Then
                            strSql = strSql & ", 거래일자=" & cls공통.getStrDate(Me.거래일자)
                        End If
                        strSql = strSql & ", 전표번호=" & Me.전표번호
                    End If

                    strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
                    strSql = strSql & " and 등록번호=" & 등록번호
                ' Any other 기록방법 text is rejected before anything executes.
                Case Else
                    Throw New Exception("기록방법을 지정하지 않았습니다.")
            End Select

            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As System.Exception
            write레코드 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            ' The query text is attached to help locate the failing statement; the caller receives
            ' a new Exception, not the original type.
            Throw New Exception(ex.ToString & vbNewLine & vbNewLine & "Query:" & vbNewLine & strSql)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    ''' <summary>
    ''' Loads the row matching 등록일자 and 등록번호 into the fields. It returns True even when no row
    ''' matches; the fields then hold the initData defaults.
    ''' </summary>
    Function read레코드(ByVal scrid As String) As Boolean
        read레코드 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            Dim strSql As String
            strSql = "select * from " & TBLNAME_계산서발행대장
            strSql = strSql & " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strSql = strSql & " and 등록번호=" & 등록번호

            odbcCmd.CommandText = strSql
            odbcReader = odbcCmd.ExecuteReader

            ' Clears the previous row's values while keeping the key fields used in the query
            ' above.
            Call init레코드()
            If odbcReader.HasRows = True Then
                odbcReader.Read()
                ' Each column passes through checknull so a NULL becomes an empty string or a zero
                ' instead of DBNull.
                ID = CInt(cls공통.checknull(odbcReader.Item("ID"), "N"))
                계산서종류 = cls공통.checknull(odbcReader.Item("계산서종류"), "S")
                거래처코드 = cls공통.checknull(odbcReader.Item("거래처코드"), "S")
                사업자번호 = cls공통.checknull(odbcReader.Item("사업자번호"), "S")
                상호 = cls공통.checknull(odbcReader.Item("상호"), "S")
                대표자성명 = cls공통.checknull(odbcReader.Item("대표자성명"), "S")
                사업장주소 = cls공통.checknull(odbcReader.Item("사업장주소"), "S")
                업태 = cls공통.checknull(odbcReader.Item("업태"), "S")
                종목 = cls공통.checknull(odbcReader.Item("종목"), "S")
                합계공급가액 = CDbl(cls공통.checknull(odbcReader.Item("합계공급가액"), "D"))
                합계세액 = CDbl(cls공통.checknull(odbcReader.Item("합계세액"), "D"))
                비고 = cls공통.checknull(odbcReader.Item("비고"), "S")
                메모 = cls공통.checknull(odbcReader.Item("메모"), "S")
                합계금액 = CDbl(cls공통.checknull(odbcReader.Item("합계금액"), "D"))
                현금 = CDbl(cls공통.checknull(odbcReader.Item("현금"), "D"))
                수표 = CDbl(cls공통.checknull(odbcReader.Item("수표"), "D"))
                어음 = CDbl(cls공통.checknull(odbcReader.Item("어음"), "D"))
                외상미수금 = CDbl(cls공통.checknull(odbcReader.Item("외상미수금"), "D"))
                책번호_권 = CInt(cls공통.checknull(odbcReader.Item("책번호_권"), "N"))
                책번호_호 = CInt(cls공통.checknull(odbcReader.Item("책번호_호"), "N"))
                일련번호 = cls공통.checknull(odbcReader.Item("일련번호"), "S")
                영수여부 = cls공통.checknull(odbcReader.Item("영수여부"), "S")
                발행여부 = cls공통.checknull(odbcReader.Item("발행여부"), "S")
                ' Date columns are read as text; an empty or NULL value becomes "0001-01-01" so
                ' CDate yields the Year = 1 empty marker instead of failing.
                Dim str발행일자 As String = Trim(CStr(cls공통.checknull(odbcReader.Item("발행일자"), "S")))
                If str발행일자 = "" Then
                    str발행일자 = "0001-01-01"
                End If
                발행일자 = CDate(str발행일자)
                발행자 = cls공통.checknull(odbcReader.Item("발행자"), "S")
                재발행여부 = cls공통.checknull(odbcReader.Item("재발행여부"), "S")
                재발행사유 = cls공통.checknull(odbcReader.Item("재발행사유"), "S")
                Dim str등록시간 As String = Trim(CStr(cls공통.checknull(odbcReader.Item("등록시간"), "S")))
                If str등록시간 = "" Then
                    str등록시간 = "0001-01-01"
                End If
                등록시간 = CDate(str등록시간)
                등록자 = cls공통.checknull(odbcReader.Item("등록자"), "S")
                폐기여부 = cls공통.checknull(odbcReader.Item("폐기여부"), "S")
                자료종류 = cls공통.checknull(odbcReader.Item("자료종류"), "S")
                Dim st거래일자 As String = Trim(CStr(cls공통.checknull(odbcReader.Item("거래일자"), "S")))
                If st거래일자 = "" Then
                    st거래일자 = "0001-01-01"
                End If
                거래일자 = CDate(st거래일자)
                전표번호 = CInt(cls공통.checknull(odbcReader.Item("전표번호"), "N"))
            End If
            odbcReader.Close()

        Catch ex As System.Exception
            read레코드 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)
    End Function

    ''' <summary>
    ''' Deletes the rows linked to the voucher 거래일자 and 전표번호, first removing the 품목 rows of the
    ''' first match through cls계산서품목리스트. With the empty date or 전표번호 0 it does nothing and returns
    ''' True. Errors are rethrown.
    ''' </summary>
    Function delete레코드BY전표번호(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        delete레코드BY전표번호 = True

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim myP품목리스트 As New cls계산서품목리스트("")

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            ' The Year = 1 date and 0 number are the "no link" markers, so nothing is deleted for
            ' them.
            If dt거래일자.Year = 1 Or n전표번호 = 0 Then
                Exit Try
            End If

            Dim dt등록일자 As DateTime = CDate("0001-01-01")
            Dim n등록번호 As Integer = 0
            Dim strSql As String

            strSql = "SELECT 등록일자, 등록번호 FROM " & TBLNAME_계산서발행대장
            strSql = strSql & " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자)
            strSql = strSql & " AND 전표번호=" & n전표번호
            odbcCmd.CommandText = strSql
            odbcReader = odbcCmd.ExecuteReader

            If odbcReader.HasRows = True Then
                odbcReader.Read()
                ' Only the first matching row's key is read, so 품목 rows are removed for that row
                ' alone.
                dt등록일자 = CDate(cls공통.checknull(odbcReader.Item("등록일자"), "S"))
                n등록번호 = CInt(cls공통.checknull(odbcReader.Item("등록번호"), "N"))
            End If

            odbcReader.Close()

            ' Skips the 품목 deletion when no row was found.
            If Not dt등록일자.Year = 1 And Not n등록번호 = 0 Then
                ' If the 품목 deletion reports failure, the header rows are kept and False is
                ' returned.
                If myP품목리스트.delete레코드BY등록번호(dt등록일자, n등록번호) = False Then
                    delete레코드BY전표번호 = False
                    Exit Try
                End If
            End If

            ' Removes every row with this 거래일자 and 전표번호, not only the one whose 품목 rows were
            ' deleted.
            strSql = "DELETE FROM " & TBLNAME_계산서발행대장
            strSql = strSql & " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자)
            strSql = strSql & " AND 전표번호=" & n전표번호
            odbcCmd.CommandText = strSql
            odbcCmd.ExecuteNonQuery()

        Catch ex As System.Exception
            delete레코드BY전표번호 = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    ''' <summary>
    ''' True when any row carries this 거래일자 and 전표번호; False for the empty date or 전표번호 0 without
    ''' querying. Errors are rethrown.
    ''' </summary>
    Function exist레코드BY전표번호(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        exist레코드BY전표번호 = False

        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader

        Try
            Call setodbcCmd(odbcCmd, odbcReader)

            If dt거래일자.Year = 1 Or n전표번호 = 0 Then
                Exit Try
            End If

            Dim strSql As String

            strSql = "SELECT 등록일자, 등록번호 FROM " & TBLNAME_계산서발행대장
            strSql = strSql & " WHERE 거래일자=" & cls공통.getStrDate(dt거래일자)
            strSql = strSql & " AND 전표번호=" & n전표번호
            odbcCmd.CommandText = strSql
            odbcReader = odbcCmd.ExecuteReader

            If odbcReader.HasRows = True Then
                exist레코드BY전표번호 = True
            End If

            odbcReader.Close()

        Catch ex As System.Exception
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        Call resetodbcCmd(odbcCmd, odbcReader)

    End Function

    ''' <summary>
    ''' Clears the sheet, runs the listing query built from the 조건 fields, and writes one sheet row
    ''' per DataRow while summing the 결과 totals. A progress bar is shown only when MainStatusBar is
    ''' given. Errors are rethrown after hiding the bar; a user cancel stops early and still returns
    ''' True.
    ''' </summary>
    Function loadSpread(ByVal scrid As String, ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByVal MainStatusBar As StatusBar = Nothing) As Boolean
        loadSpread = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim da As New Odbc.OdbcDataAdapter

        Dim dr As DataRow
        Dim dt As New DataTable
        Dim int행 As Integer
        Dim int행수 As Integer

        Dim bar As ProgressBar

        Try
            Call Me.init결과()
            ' Rows are added on demand while writing, so the sheet starts empty.
            spread.ActiveSheet.RowCount = 0

            Dim str폐기여부 As String = "N"
            If Me.조건_b폐기여부 Then
                str폐기여부 = "Y"
            End If

            If Not MainStatusBar Is Nothing Then
                bar = New ProgressBar
                bar.Left = 4
                bar.Top = 4
                bar.Height = 16
                bar.Width = 300
                bar.Minimum = 0
                bar.Maximum = 100
                bar.Value = 0
                bar.Parent = MainStatusBar
            End If

            Call setodbcCmd(odbcCmd, odbcReader)

            Dim theShopInfo As cls거래처마스터_필드정보
            theShopInfo = g_작업환경.m_cls거래처마스터_필드정보

            '거래처전화 컬럼 이름 처리
            Dim strTelAlias As String = ""
            If theShopInfo.거래처명 <> "전화" Then
                strTelAlias = " AS 전화 "
            End If

            Dim strSql As String
            ' Grouped mode wraps the per-거래처 sums as subquery A so they can be joined to 원장 totals
            ' B.
            If Me.조건_b거래처별집계 Then
                strSql = "SELECT A.*, B.매출합계 FROM "
                strSql = strSql & "(SELECT 대장.거래처코드, 거래처." & theShopInfo.전화 & strTelAlias
                strSql = strSql & ", 대장.사업자번호, 대장.상호, 대장.대표자성명, 대장.사업장주소, 대장.업태, 대장.종목"
                strSql = strSql & ", SUM(대장.합계금액) AS 합계금액, SUM(대장.합계공급가액) AS 합계공급가액, SUM(대장.합계세액) AS 합계세액"
            Else
                ' The 거래처 master's phone column name comes from theShopInfo; strTelAlias, when
                ' set, renames it to 전화, the name str발행대장FieldList uses for that grid column.
                strSql = "SELECT 대장.*, 거래처." & theShopInfo.전화 & strTelAlias
            End If
            strSql = strSql & " FROM " & TBLNAME_계산서발행대장 & " 대장"
            strSql = strSql & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 대장.거래처코드=거래처." & theShopInfo.거래처코드
            theShopInfo = Nothing
            strSql = strSql & " WHERE 대장.등록일자 >=" & DATE_QT & Me.조건_시작일자.ToShortDateString & DATE_QT
            strSql = strSql & " AND 대장.등록일자 <=" & DATE_QT & Me.조건_종료일자.ToShortDateString & DATE_QT
            ' The 계산서종류 condition is a bound parameter, so it is the first "?" and must be added
            ' before the search parameters.
            strSql = strSql & " AND 대장.계산서종류=" & addSqlParam(odbcCmd, Me.조건_계산서종류)
            strSql = strSql & " AND 대장.폐기여부='" & str폐기여부 & "'"

            ' The same search term is bound six times, once per LIKE, because positional
            ' placeholders cannot share a value.
            If Trim(Me.조건_검색어) <> "" Then
                strSql = strSql & " AND (대장.거래처코드 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & "       OR 대장.사업자번호 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & "       OR 대장.상호 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & "       OR 대장.대표자성명 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & "       OR 대장.비고 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & "       OR 대장.메모 LIKE " & addSqlParam(odbcCmd, "%" & Me.조건_검색어 & "%")
                strSql = strSql & ")"
            End If

            ' Only issued rows are listed.
            strSql = strSql & " AND 대장.발행여부='Y'"

            ' Fetched again because it was set to Nothing after the join was built.
            theShopInfo = g_작업환경.m_cls거래처마스터_필드정보
            If Me.조건_b거래처별집계 Then
                ' Every non-aggregated column selected in A must be listed here for the grouping
                ' to be valid.
                strSql = strSql & " GROUP BY 대장.거래처코드, 거래처." & theShopInfo.전화 & ",대장.사업자번호, 대장.상호, 대장.대표자성명, 대장.사업장주소, 대장.업태, 대장.종목"
                strSql = strSql & ") A"
                strSql = strSql & " LEFT JOIN ("
                strSql = strSql & "    SELECT 원장.거래처코드"
                ' Only "2" and "5" add a 매출합계 column to B, so the grouped query can run for those
                ' two 계산서종류 alone.
                Select Case Me.조건_계산서종류
                    Case "2"
                        strSql = strSql & "        , SUM(원장.매출금액) AS 매출합계"
                    Case "5"
                        strSql = strSql & "        , SUM(원장.매입금액) AS 매출합계"
                End Select
                strSql = strSql & "    FROM " & cls거래처원장.TBLNAME_거래처원장 & " 원장"
                ' B counts only 자료종류 '0', undiscarded 원장 rows within the same date range.
                strSql = strSql & "        WHERE 원장.자료종류='0'"
                strSql = strSql & "        AND 원장.거래일자 >=" & DATE_QT & Me.조건_시작일자.ToShortDateString & DATE_QT
                strSql = strSql & "        AND 원장.거래일자 <=" & DATE_QT & Me.조건_종료일자.ToShortDateString & DATE_QT
                strSql = strSql & "        AND 원장.폐기여부='N'"
                strSql = strSql & "    GROUP BY 원장.거래처코드"
                strSql = strSql & ") B ON A.거래처코드=B.거래처코드"

                strSql = strSql & " ORDER BY A.상호"
            Else
                strSql = strSql & " ORDER BY 대장.등록일자, 대장.등록번호"
            End If
            theShopInfo = Nothing

            odbcCmd.CommandText = strSql
            da.SelectCommand = odbcCmd
            dt.Clear()
            ' The whole result is loaded into memory before any cell is written.
            da.Fill(dt)

            int행수 = dt.Rows.Count()

            Me.결과_자료개수 = int행수

            Dim int공급가액 As Double
            Dim n열 As Integer

            ' n열 is the output sheet row; it advances once per DataRow.
            n열 = 0
            Dim int열 As Integer
            Dim str그리드출력값 As String

            For int행 = 0 To int행수 - 1
                dr = dt.Rows(int행)

                ' Checked once per row; the flag is reset so the next load is not cancelled, and
                ' rows already written and totals summed so far are kept.
                If g_bCancelRunProcess Then
                    g_bCancelRunProcess = False
                    MsgBox("사용자에 의해 작업이 멈췄습니다.", MsgBoxStyle.Information)
                    GoTo CleanUp
                End If

                If Not MainStatusBar Is Nothing Then
                    ' Updates the bar only when the percentage rounds to a multiple of 5. With 200
                    ' rows, row 10 gives 5 and updates; row 11 gives 5.5, which CInt rounds to 6,
                    ' and is skipped.
                    If CInt(int행 / int행수 * 100) Mod 5 = 0 Then
                        bar.Value = int행 / int행수 * 100
                        Application.DoEvents()
                    End If
                End If

                ' Totals are taken before the cell loop so they include every row, even when a
                ' column is left blank.
                Me.결과_합계금액 = Me.결과_합계금액 + CDbl(cls공통.checknull(dr("합계금액"), "D"))
                Me.결과_합계공급가액 = Me.결과_합계공급가액 + CDbl(cls공통.checknull(dr("합계공급가액"), "D"))
                Me.결과_합계세액 = Me.결과_합계세액 + CDbl(cls공통.checknull(dr("합계세액"), "D"))

                ' Stops at 전표번호, so COUNT itself is never treated as a column.
                For int열 = 0 To COL_발행대장.전표번호
                    str그리드출력값 = ""
                    Select Case int열
                        ' In grouped mode 자료종류 is not selected, so it stays blank.
                        Case COL_발행대장.자료종류
                            If Me.조건_b거래처별집계 = False Then
                                str그리드출력값 = cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "S")
                            End If

                        Case COL_발행대장.영수여부, _
                            COL_발행대장.발행여부, _
                            COL_발행대장.재발행여부, _
                            COL_발행대장.등록일자, _
                            COL_발행대장.등록번호, _
                            COL_발행대장.책번호, _
                            COL_발행대장.일련번호, _
                            COL_발행대장.메모
                            ' These columns describe single records and are blank in grouped mode.
                            If Me.조건_b거래처별집계 = True Then
                                str그리드출력값 = ""
                            Else
                                ' Builds 권-호 text: 권 3 and 호 12 give "3-12", 권 0 and 호 12 give
                                ' "12", and both 0 give "".
                                If int열 = COL_발행대장.책번호 Then
                                    Dim str책번호_권 As String = ""
                                    Dim n_권 As Integer
                                    Dim n_호 As Integer
                                    n_권 = CInt(cls공통.checknull(dr("책번호_권"), "N"))
                                    n_호 = CInt(cls공통.checknull(dr("책번호_호"), "N"))
                                    If n_권 <> 0 Then
                                        str책번호_권 = CStr(n_권)
                                    End If
                                    If n_호 <> 0 Then
                                        If str책번호_권 <> "" Then
                                            str책번호_권 = str책번호_권 & "-"
                                        End If
                                        str책번호_권 = str책번호_권 & CStr(n_호)
                                    End If
                                    str그리드출력값 = str책번호_권
                                ElseIf int열 = COL_발행대장.영수여부 Or int열 = COL_발행대장.발행여부 Or int열 = COL_발행대장.재발행여부 Then
                                    str그리드출력값 = "False"
                                    If Trim(cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "S")) = "Y" Then
                                        str그리드출력값 = "True"
                                    End If
                                Else
                                    str그리드출력값 = cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "S")
                                End If
                            End If

                        ' The column exists only in the grouped query, so it is read only then.
                        Case COL_발행대장.매출합계
                            str그리드출력값 = ""
                            If Me.조건_b거래처별집계 Then
                                int공급가액 = CDbl(cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "D"))
                                str그리드출력값 = cls작업환경.format_internal_계산서(int공급가액)
                            End If
                        Case COL_발행대장.합계금액
                            ' The amount columns are formatted through cls작업환경.format_internal_계산서
                            ' rather than written raw.
                            int공급가액 = CDbl(cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "D"))
                            str그리드출력값 = cls작업환경.format_internal_계산서(int공급가액)
                        Case COL_발행대장.합계공급가액
                            int공급가액 = CDbl(cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "D"))
                            str그리드출력값 = cls작업환경.format_internal_계산서(int공급가액)
                        Case COL_발행대장.합계세액
                            int공급가액 = CDbl(cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "D"))
                            str그리드출력값 = cls작업환경.format_internal_계산서(int공급가액)
                        ' Re-parses the stored value so the cell shows only the short date.
                        Case COL_발행대장.거래일자
                            If Me.조건_b거래처별집계 = False Then
                                Dim dt거래일자 As Date
                                str그리드출력값 = cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "S")
                                If str그리드출력값 <> "" Then
                                    dt거래일자 = CDate(str그리드출력값)
                                    str그리드출력값 = dt거래일자.ToShortDateString
                                End If
                            End If
                        Case COL_발행대장.전표번호
                            If Me.조건_b거래처별집계 = False Then
                                str그리드출력값 = cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "N")
                            End If
                        ' Remaining columns such as 거래처코드, 상호 and 전화 are copied as text by name.
                        Case Else
                            If Me.str발행대장FieldList(int열) <> "" Then
                                str그리드출력값 = cls공통.checknull(dr(Me.str발행대장FieldList(int열)), "S")
                            End If
                    End Select

                    With spread.ActiveSheet
                        '행이 부족할 경우 한 행을 추가한다.
                        If n열 >= .RowCount Then
                            .AddRows(n열, 1)
                        End If
                        Select Case int열
                            Case COL_발행대장.영수여부, _
                                COL_발행대장.발행여부, _
                                COL_발행대장.재발행여부
                                ' Flag columns get their "True" or "False" through Formula, unlike
                                ' the other cells, which take Text.
                                .Cells(n열, int열).Formula = str그리드출력값
                            Case COL_발행대장.자료종류
                                If Me.조건_b거래처별집계 = False Then
                                    ' Rows with 자료종류 "0" are shaded Linen, and the code is
                                    ' replaced by its name from get계산서자료종류명 before display.
                                    Select Case str그리드출력값
                                        Case "0"
                                            .Cells(n열, int열).BackColor = System.Drawing.Color.Linen
                                    End Select
                                    str그리드출력값 = cls자료종류.get계산서자료종류명(str그리드출력값)
                                End If
                                .Cells(n열, int열).Text = str그리드출력값
                            Case Else
                                .Cells(n열, int열).Text = str그리드출력값
                        End Select
                    End With
                Next

                n열 = n열 + 1 '출력행번호 증가
            Next


        Catch ex As System.Exception
            ' The bar exists only when MainStatusBar was given, so it is hidden only then.
            If Not MainStatusBar Is Nothing Then
                bar.Visible = False
                MainStatusBar.Refresh()
            End If
            loadSpread = False
            Call resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

' Reached after the last row and on a user cancel; both paths release the command and hide the
' bar.
CleanUp:
            Call resetodbcCmd(odbcCmd, odbcReader)

            If Not MainStatusBar Is Nothing Then
                bar.Visible = False
                MainStatusBar.Refresh()
            End If

            Exit Function
    End Function

    ' 객체 메서드 끝 -----------------------------------------------------------------------


End Class
