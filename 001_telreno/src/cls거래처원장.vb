' Holds one row of the partner ledger table, along with search inputs and results, and runs all
' SQL for that table over ODBC. Commands come either from DbManager.setodbcCmd, which is paired
' with resetodbcCmd on exit, or straight from the shared DbManager connection and transaction. SQL
' is built by string concatenation, and every text value has its single quotes doubled. Balance
' reads sum rows whose 자료종류 is '0' or '1' between the 기초 and 현재 dates into the debit/credit
' fields, and the three 잔액 functions derive balances from those fields. Writes store voucher lines
' as 자료종류 '0' rows and keep one accumulating 자료종류 '4' row per partner for the 현재 date.
Imports System.Data.Odbc

Partial Public Class cls거래처원장
    Public Const clsName As String = "거래처원장"
    Public scrid As String		'이 클래스를 사용하는 화면의 ID값

    '데이터멤버 변수(Field variable)
    Public Const 거래처원장레코드필드 As String _
                 = "거래일자, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액" & _
                   ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" & _
                   ", 카드외상매출차변, 카드외상매출대변, 폐기여부, 고객담당자" & _
                   ", 계정코드"
    ''' <summary>
    ''' Shared rather than Const, so it can be changed at run time; every query in this class
    ''' concatenates this name.
    ''' </summary>
    Public Shared TBLNAME_거래처원장 As String = "거래처원장"
    ''' <summary>
    ''' Used only when creating the per-partner work table below.
    ''' </summary>
    Public Shared TBLNAME_거래처외상잔액_계산용 As String = "거래처외상잔액_계산용"

    '거래처원장 기본레코드
    'Primary Key, ID값: 키자동 발번기[거래처원장]의 ID값
    Public ID As Long
    Public 사업장코드 As String
    ''' <summary>
    ''' initKey sets this to 0001-01-01 to mark a record that has no date yet.
    ''' </summary>
    Public 거래일자 As Date
    Public 자료종류 As String
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 거래처코드 As String
    Public 거래처명 As String
    '일반데이터
    Public 매입금액 As Double
    Public 매출금액 As Double
    ''' <summary>
    ''' Each credit account is held as a debit/credit pair; the 잔액 functions below subtract within a
    ''' pair and never across pairs.
    ''' </summary>
    Public 외상매입차변 As Double
    Public 외상매입대변 As Double
    Public 외상매출차변 As Double
    Public 외상매출대변 As Double
    Public 카드외상매출차변 As Double
    Public 카드외상매출대변 As Double
    ''' <summary>
    ''' 'N' marks a live row. The balance sums and the '4' running-total row only look at 'N' rows,
    ''' and initData resets this to "N".
    ''' </summary>
    Public 폐기여부 As String
    Public 고객담당자 As String
    Public 계정코드 As String
    ''' <summary>
    ''' No SQL in this class reads or writes this column.
    ''' </summary>
    Public 적요 As String
    
    '검색 조건
    Public 검색조건_거래처구분 As String = ""
    Public 검색조건_검색어 As String = ""
    Public 검색조건_b기준일자 As Boolean = False
    Public 검색조건_기준일자 As Date
    Public 검색조건_b잔액기준 As Boolean = False
    Public 검색조건_여신한도일수 As Double = 0.0
    Public 검색조건_b수금예정액표시 As Boolean = False

    '검색 결과
    Public 검색결과_d기초잔액 As Double = 0.0
    Public 검색결과_d현잔액 As Double = 0.0

    '조회용 Odbc명령어, 데이터리더 : 재사용, 중첩사용금지
    Private odbcCmd As OdbcCommand
    Private odbcRd As OdbcDataReader

    '생성자 : scrid는 이 클래스를 사용하는 화면의 ID값
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    'Class내 모든 변수 변경
    Public Sub initAll()
        initKey()
        initData()
    End Sub

    ''' <summary>
    ''' Clears only the identifying fields, so initData can reset amounts separately while a caller
    ''' keeps the same key.
    ''' </summary>
    Public Sub initKey()
        With Me
            .ID = 0
            .사업장코드 = ""
            .거래일자 = Date.Parse("0001-01-01")
            .자료종류 = ""
            .전표번호 = 0
            .전표종류 = ""
            .전표종류명 = ""
            .거래처코드 = ""
            .거래처명 = ""
        End With
    End Sub

    ''' <summary>
    ''' Zeroes every amount and marks the record live ('N'); key fields are left as they are.
    ''' </summary>
    Public Sub initData()
        With Me
            .매입금액 = 0.0
            .매출금액 = 0.0
            .외상매입차변 = 0.0
            .외상매입대변 = 0.0
            .외상매출차변 = 0.0
            .외상매출대변 = 0.0
            .카드외상매출차변 = 0.0
            .카드외상매출대변 = 0.0
            .고객담당자 = ""
            .계정코드 = ""
            .폐기여부 = "N"
            .적요 = ""
        End With
    End Sub

    '거래처외상잔액_계산용 임시TABLE 생성
    Public Shared Function create거래처외상잔액_계산용(ByVal scrid As String) As Boolean
        ' Creates a work table keyed by 거래처코드, so each partner can have at most one row of six
        ' running totals. Any failure, such as the table already existing, is swallowed and
        ' reported only as False.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bFunc As Boolean = True
        Dim strSQL As String
        Dim exp As Exception

        Try
            '화면에서 DB Query허용인지 확인, query가능이면 명령어와 데이터리더 셋팅
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            '명령어 구문 만들기
            DbManager.setodbcCmd(cmd, dr)

            strSQL = "CREATE TABLE " & TBLNAME_거래처외상잔액_계산용 & "("
            'Primary Key, ID값: 키자동 발번기[거래처원장]의 ID값
            If g_작업환경.DB종류 = "MYSQL" Then
                strSQL += "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL += "사업장코드   VARCHAR (10)  NULL ,"

            ' No comma is written between a column name and g_strFloat, so that string must carry
            ' both the column type and the trailing comma. g_strCHARSET is appended after the
            ' closing parenthesis as a table option.
            strSQL &= "거래처코드       VARCHAR(32)," & _
                      "외상매출차변누계 " & DbManager.g_strFloat & _
                      "외상매출대변누계 " & DbManager.g_strFloat & _
                      "외상매입차변누계 " & DbManager.g_strFloat & _
                      "외상매입대변누계 " & DbManager.g_strFloat & _
                      "카드외상매출차변누계 " & DbManager.g_strFloat & _
                      "카드외상매출대변누계 " & DbManager.g_strFloat & _
                      "CONSTRAINT 거래처외상잔액_계산용_PK PRIMARY KEY  (거래처코드)," & _
                      "CONSTRAINT 거래처외상잔액_계산용_U1 UNIQUE (ID)" & _
                      ")" & DbManager.g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch exp
            ' The exception is discarded; callers learn of the failure only through the False
            ' result.
            bFunc = False

        End Try

        '연결종료 및 해제        
        DbManager.resetodbcCmd(cmd, dr)

        Return bFunc
    End Function

    '거래처원장 테이블 생성 : 앞으로 생성을 위해서 식별자는 모두 한글로 사용한다.
    Public Shared Function create거래처원장(ByVal scrid As String) As Boolean
        ' Creates the ledger table, then its secondary index, on the same command. If the index
        ' step fails, the table is left in place and False is returned.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bFunc As Boolean = True
        Dim strSQL As String

        Try
            '화면에서 DB Query허용인지 확인, query가능이면 명령어와 데이터리더 셋팅
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            '명령어 구문 만들기
            DbManager.setodbcCmd(cmd, dr)

            strSQL = "CREATE TABLE " & TBLNAME_거래처원장 & "("
            'Primary Key, ID값: 키자동 발번기[거래처원장]의 ID값
            If g_작업환경.isDB_MYSQL Then
                strSQL += "ID     INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL += "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strSQL += "사업장코드   VARCHAR (10)  NULL ,"
            strSQL += "거래일자     DATETIME NOT NULL,"
            ' The codes this class uses are '0' for voucher lines (insert, ID lookup, delete) and
            ' '4' for the daily running-total row. The balance sums take 자료종류 <= '1', so '4' rows
            ' never count twice.
            strSQL += "자료종류     CHAR(1)  NOT NULL DEFAULT '0',"
            strSQL += "전표번호     INTEGER  NOT NULL DEFAULT 0,"
            strSQL += "전표종류     VARCHAR(2) NOT NULL DEFAULT '',"
            strSQL += "거래처코드   VARCHAR(32)  NOT NULL DEFAULT '',"
            strSQL += "매입금액     " & DbManager.g_strFloat
            strSQL += "매출금액     " & DbManager.g_strFloat
            strSQL += "외상매입차변 " & DbManager.g_strFloat
            strSQL += "외상매입대변 " & DbManager.g_strFloat
            strSQL += "외상매출차변 " & DbManager.g_strFloat
            strSQL += "외상매출대변 " & DbManager.g_strFloat
            strSQL += "카드외상매출차변 " & DbManager.g_strFloat
            strSQL += "카드외상매출대변 " & DbManager.g_strFloat
            strSQL += "고객담당자      VARCHAR(32) NULL,"
            strSQL += "계정코드        VARCHAR(24) NULL,"
            strSQL += "폐기여부        CHAR(1) NOT NULL DEFAULT 'N',"
            ' ID is part of the composite key, so several rows for the same voucher, date and
            ' partner stay distinct. ID is also unique on its own, which lets lookups by id find
            ' exactly one row.
            strSQL += "CONSTRAINT PK_거래처원장 PRIMARY KEY (자료종류, 거래일자, 전표번호, 거래처코드, ID),"
            strSQL += "CONSTRAINT U1_거래처원장 UNIQUE (ID)"
            strSQL += ")" & DbManager.g_strCHARSET
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Leads with 거래처코드, which matches the per-partner filters used by the balance sums and
            ' the running-total lookup.
            strSQL = "CREATE INDEX I1_거래처원장 ON " & TBLNAME_거래처원장 & "(거래처코드, 자료종류, 거래일자, 전표종류)"
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

        Catch exp As Exception
            bFunc = False

        End Try

        '연결종료 및 해제        
        DbManager.resetodbcCmd(cmd, dr)

        Return bFunc
    End Function

    ''' <summary>
    ''' Payable balance is credit minus debit; for example, 대변 500 and 차변 200 give 300 owed. The
    ''' value is only meaningful after get거래처외상잔액 has loaded the fields.
    ''' </summary>
    Public Function 외상매입잔액() As Double
        Return Me.외상매입대변 - Me.외상매입차변
    End Function

    ''' <summary>
    ''' Receivable balance is debit minus credit; for example, 차변 1000 and 대변 400 give 600 still
    ''' due.
    ''' </summary>
    Public Function 외상매출잔액() As Double
        Return Me.외상매출차변 - Me.외상매출대변
    End Function

    ''' <summary>
    ''' Same rule as 외상매출잔액, applied to the card receivable pair.
    ''' </summary>
    Public Function 카드외상매출잔액() As Double
        Return Me.카드외상매출차변 - Me.카드외상매출대변
    End Function

    Public Function get거래처외상잔액(ByVal str거래처코드 As String, _
                                       ByRef d외상매입금잔액 As Double, _
                                       ByRef d외상매출금잔액 As Double, _
                                       ByRef d카드외상매출금잔액 As Double) As Boolean
        ' Loads the sums into this object's fields through the instance overload, then derives the
        ' three balances from them. If that call throws, none of the ByRef outputs are assigned.
        get거래처외상잔액 = get거래처외상잔액(str거래처코드)
        d외상매입금잔액 = 외상매입잔액()
        d외상매출금잔액 = 외상매출잔액()
        d카드외상매출금잔액 = 카드외상매출잔액()
    End Function

    '거래처외상잔액
    Public Function get거래처외상잔액(ByVal str거래처코드 As String) As Boolean
        ' Sums the six credit columns for one partner over the 기초–현재 range and stores them in this
        ' object's fields. The shared overload below returns a single net figure instead.
        Dim bFunc As Boolean = True
        Dim sSQL As String
        Dim dr As OdbcDataReader
        Dim cmd As OdbcCommand
        Dim expError As Exception
        Dim sep As String

        Try
            sep = g_작업환경.str날짜구분문자

            DbManager.setodbcCmd(cmd, dr)
            sSQL = "select sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계" & _
                   ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계" & _
                   ", sum(카드외상매출차변) as 카드외상매출차변합계, sum(카드외상매출대변) as 카드외상매출대변합계"
            sSQL &= " from " & cls거래처원장.TBLNAME_거래처원장
            ' Doubling single quotes keeps a code such as A'B inside the string literal.
            sSQL &= " where 거래처코드='" & Replace(str거래처코드, "'", "''") & "'"
            ' The comparison is on strings, so '0' and '1' pass while '4' running-total rows are
            ' excluded.
            sSQL &= " and 자료종류 <= '1'"      '기초일자~실행일자외상매입금액
            ' The bounds are the 기초 and 현재 date values from DbManager, each wrapped in DATE_QT.
            sSQL &= " and 거래일자 >= " & DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT
            sSQL &= " and 거래일자 <= " & DbManager.DATE_QT & DbManager.cls기준일자종류.현재 & DbManager.DATE_QT
            sSQL &= " and 폐기여부 = 'N'"
            cmd.CommandText = sSQL
            dr = cmd.ExecuteReader()
            ' An aggregate without GROUP BY returns one row even when nothing matches; the sums
            ' then come back NULL and go through cls공통.checknull.
            If dr.HasRows Then
                dr.Read()
                Me.거래처코드 = str거래처코드
                Me.외상매입차변 = CDbl(cls공통.checknull(dr("외상매입차변합계"), "D"))
                Me.외상매입대변 = CDbl(cls공통.checknull(dr("외상매입대변합계"), "D"))
                Me.외상매출차변 = CDbl(cls공통.checknull(dr("외상매출차변합계"), "D"))
                Me.외상매출대변 = CDbl(cls공통.checknull(dr("외상매출대변합계"), "D"))
                Me.카드외상매출차변 = CDbl(cls공통.checknull(dr("카드외상매출차변합계"), "D"))
                Me.카드외상매출대변 = CDbl(cls공통.checknull(dr("카드외상매출대변합계"), "D"))
            End If
            dr.Close()
        Catch expError
            bFunc = False
            DbManager.resetodbcCmd(cmd, dr)
            Throw New Exception(expError.ToString)
        End Try

        DbManager.resetodbcCmd(cmd, dr)
        Return bFunc
    End Function

    '거래처외상잔액
    Public Shared Function get거래처외상잔액(ByVal str거래처코드 As String, _
                                                       ByRef d외상잔액 As Double) As Boolean
        ' Returns receivable minus payable as one number. The card sums are read but do not enter
        ' d외상잔액.
        Dim bFunc As Boolean = True
        Dim 외상매입차변합계 As Double
        Dim 외상매입대변합계 As Double
        Dim 외상매출차변합계 As Double
        Dim 외상매출대변합계 As Double
        Dim 카드외상매출차변합계 As Double
        Dim 카드외상매출대변합계 As Double

        Dim sSQL As String
        Dim dr As OdbcDataReader
        Dim cmd As OdbcCommand
        Dim expError As Exception

        Try
            ' Cleared first, so any early exit leaves a zero balance rather than a stale one.
            d외상잔액 = 0.0
            DbManager.setodbcCmd(cmd, dr)
            sSQL = "select sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계" & _
                   ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계" & _
                   ", sum(카드외상매출차변) as 카드외상매출차변합계, sum(카드외상매출대변) as 카드외상매출대변합계"
            sSQL &= " from " & cls거래처원장.TBLNAME_거래처원장
            sSQL &= " where 거래처코드='" & Replace(str거래처코드, "'", "''") & "'"
            sSQL &= " and 자료종류 <= '1'"      '기초일자~실행일자외상매입금액
            sSQL &= " and 거래일자 >= " & DbManager.DATE_QT & DbManager.cls기준일자종류.기초 & DbManager.DATE_QT
            sSQL &= " and 거래일자 <= " & DbManager.DATE_QT & DbManager.cls기준일자종류.현재 & DbManager.DATE_QT
            sSQL &= " and 폐기여부 = 'N'"
            cmd.CommandText = sSQL
            dr = cmd.ExecuteReader()
            If dr.HasRows Then
                dr.Read()
                외상매입차변합계 = CDbl(cls공통.checknull(dr("외상매입차변합계"), "D"))
                외상매입대변합계 = CDbl(cls공통.checknull(dr("외상매입대변합계"), "D"))
                외상매출차변합계 = CDbl(cls공통.checknull(dr("외상매출차변합계"), "D"))
                외상매출대변합계 = CDbl(cls공통.checknull(dr("외상매출대변합계"), "D"))
                카드외상매출차변합계 = CDbl(cls공통.checknull(dr("카드외상매출차변합계"), "D"))
                카드외상매출대변합계 = CDbl(cls공통.checknull(dr("카드외상매출대변합계"), "D"))
            Else
                외상매입차변합계 = 0.0
                외상매입대변합계 = 0.0
                외상매출차변합계 = 0.0
                외상매출대변합계 = 0.0
                카드외상매출차변합계 = 0.0
                카드외상매출대변합계 = 0.0
            End If
            ' Example: 외상매출 1000−400 = 600 and 외상매입 300−100 = 200, so d외상잔액 = 600 − 200 = 400.
            d외상잔액 = 외상매출차변합계 - 외상매출대변합계
            '외상매입  => 자동계산
            d외상잔액 = d외상잔액 - (외상매입대변합계 - 외상매입차변합계)
            dr.Close()

        Catch expError
            bFunc = False
            DbManager.resetodbcCmd(cmd, dr)
            Throw New Exception(expError.ToString)
        End Try

        DbManager.resetodbcCmd(cmd, dr)
        Return bFunc
    End Function

    '거래처원장 레코드 추가
    Public Function write거래처원장레코드(ByVal scrid As String, _
                                           ByRef 거래처원장 As cls거래처원장, _
                                           ByVal strMethod As String, _
                                           Optional ByVal b중복자료무시 As Boolean = False) As Boolean
        ' Uses Me.ID to decide between insert and update, but takes every written value from the
        ' 거래처원장 argument. On insert, the generated ID is stored back into that argument.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bFunc As Boolean = False
        Dim sSQL As String
        Dim b추가 As Boolean = True
        Dim str거래일자 As String
        Dim expLib As Exception

        Try
            DbManager.setodbcCmd(cmd, dr)
            ' The date text depends on the current culture's short date format; the same string is
            ' used again later to find the inserted row.
            str거래일자 = DbManager.DATE_QT & 거래처원장.거래일자.ToShortDateString & DbManager.DATE_QT

            ' An ID of 0 means a new record, so the existence check is skipped and an insert
            ' follows.
            If Me.ID <> 0 Then
                sSQL = "select * from " & cls거래처원장.TBLNAME_거래처원장
                sSQL &= " where id=" & Me.ID
                cmd.CommandText = sSQL
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    b추가 = False
                End If
                dr.Close()
            End If

            ' An add request for a row that already exists is a duplicate. With b중복자료무시 the method
            ' returns True without writing, through write_exit so the command is still released;
            ' otherwise the thrown error is wrapped and rethrown by the catch below.
            If strMethod = DbManager.cls기록종류.추가 And b추가 = False Then
                If b중복자료무시 = True Then
                    bFunc = True
                    GoTo write_exit
                End If
                Throw New Exception("추가할 자료가 이미 존재합니다." & vbCrLf & _
                                    "ID=" & CStr(Me.ID) & vbCrLf & _
                                    "위 자료를 확인하여 주십시오.")
            End If

            ' The insert leaves out ID and 자료종류, so the server generates the ID and the table
            ' default '0' applies. 폐기여부 is always written as 'N', whatever the field holds.
            If b추가 = True Then
                '자료추가
                sSQL = "insert into " & cls거래처원장.TBLNAME_거래처원장
                sSQL &= " (거래일자, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액" & _
                        ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" & _
                        ", 카드외상매출차변, 카드외상매출대변, 폐기여부, 고객담당자, 계정코드)"
                sSQL &= "  values(" & str거래일자 & "," & 거래처원장.전표번호 & ",'" & Replace(거래처원장.전표종류, "'", "''") & "'"
                sSQL &= ",'" & Replace(거래처원장.거래처코드, "'", "''") & "'," & 거래처원장.매입금액 & "," & 거래처원장.매출금액
                sSQL &= "," & 거래처원장.외상매입차변 & "," & 거래처원장.외상매입대변 & "," & 거래처원장.외상매출차변
                sSQL &= "," & 거래처원장.외상매출대변 & "," & 거래처원장.카드외상매출차변 & "," & 거래처원장.카드외상매출대변
                sSQL &= ",'N'"
                sSQL &= ",'" & Replace(거래처원장.고객담당자, "'", "''") & "'"
                sSQL &= ",'" & Replace(거래처원장.계정코드, "'", "''") & "'"
                sSQL &= ")"
                cmd.CommandText = sSQL
            Else
                '거래처원장레코드를 수정한다.
                sSQL = "update " & cls거래처원장.TBLNAME_거래처원장
                ' 거래일자 and 전표번호 keep their stored values; only the columns
                ' listed here change.
                sSQL &= " set 전표종류='" & Replace(거래처원장.전표종류, "'", "''") & "'"
                sSQL &= ",거래처코드='" & Replace(거래처원장.거래처코드, "'", "''") & "'"
                sSQL &= ",매입금액=" & 거래처원장.매입금액
                sSQL &= ",매출금액=" & 거래처원장.매출금액
                sSQL &= ",외상매입차변=" & 거래처원장.외상매입차변
                sSQL &= ",외상매입대변=" & 거래처원장.외상매입대변
                sSQL &= ",외상매출차변=" & 거래처원장.외상매출차변
                sSQL &= ",외상매출대변=" & 거래처원장.외상매출대변
                sSQL &= ",카드외상매출차변=" & 거래처원장.카드외상매출차변
                sSQL &= ",카드외상매출대변=" & 거래처원장.카드외상매출대변
                sSQL &= ",폐기여부='" & Replace(거래처원장.폐기여부, "'", "''") & "'"
                sSQL &= ",고객담당자='" & Replace(거래처원장.고객담당자, "'", "''") & "'"
                sSQL &= ",계정코드='" & Replace(거래처원장.계정코드, "'", "''") & "'"
                ' Only the row whose id equals Me.ID is changed.
                sSQL &= " where id=" & Me.ID
                cmd.CommandText = sSQL
            End If
            ' This one call runs either the insert or the update built above.
            cmd.ExecuteNonQuery()

            ' Finds the new row's ID by 자료종류 '0', date and voucher number. If several rows share
            ' that date and number, the ID of whichever row the reader returns first is stored.
            If b추가 = True Then
                sSQL = "select ID from " & cls거래처원장.TBLNAME_거래처원장
                sSQL &= " where "
                sSQL &= "   자료종류='" & "0" & "'"
                sSQL &= " and 거래일자=" & str거래일자
                sSQL &= " and 전표번호=" & 거래처원장.전표번호
                cmd.CommandText = sSQL
                dr = cmd.ExecuteReader

                '방금 추가자료의 ID값을 취득            
                If dr.HasRows Then
                    dr.Read()
                    거래처원장.ID = CInt(cls공통.checknull(dr.GetValue(dr.GetOrdinal("ID")), "N"))
                End If
                dr.Close()
            End If

            ' Set only after the write and any ID lookup have both completed.
            bFunc = True

        Catch expLib
            ' Resources are released here as well, because the throw skips the cleanup at
            ' write_exit.
            DbManager.resetodbcCmd(cmd, dr)
            Throw New Exception(expLib.ToString)
        End Try

' Both the normal path and the skipped-duplicate path end here.
write_exit:
        DbManager.resetodbcCmd(cmd, dr)
        write거래처원장레코드 = bFunc
    End Function

    '거래처원장레코드에 현재잔액 업데이트 : 없으면 추가, 있으면 업데이트
    Public Function write레코드_현재잔액(ByRef 거래처원장 As cls거래처원장, _
                                       Optional ByVal str연산자 As String = "+") As Boolean
        ' Keeps one accumulating row per partner with 자료종류 '4' dated 현재. The first call of the day
        ' inserts it and later calls add to or subtract from it. Errors are shown in a message box
        ' and returned as False rather than thrown.
        Dim bRet As Boolean = True
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bInsertNeeded As Boolean
        Dim str거래일자 As String
        Dim exp As Exception

        Try
            ' The running-total row is always dated with DbManager's 현재 value, whatever the
            ' record's own 거래일자.
            str거래일자 = DbManager.DATE_QT & DbManager.cls기준일자종류.현재 & DbManager.DATE_QT

            cmd = DbManager.g_odbcConnection.CreateCommand
            ' Enlisting in the shared transaction makes this adjustment commit or roll back
            ' together with the caller's other writes.
            cmd.Transaction = DbManager.g_odbcTrans

            '거래처별 일별 잔액 : 현재 잔액이 업데이트 되므로, 계속 'update'를 해준다.
            cmd.CommandText = "select ID from " & cls거래처원장.TBLNAME_거래처원장 & _
                              " where " & _
                              "   자료종류='" & "4" & "'" & _
                              " and 거래일자=" & str거래일자 & _
                              " and 거래처코드='" & Replace(거래처원장.거래처코드, "'", "''") & "'" & _
                              " and 폐기여부='N'"
            dr = cmd.ExecuteReader

            bInsertNeeded = True
            If dr.HasRows Then
                bInsertNeeded = False
            End If
            dr.Close()

            ' Each amount is wrapped in parentheses, so with "-" a value of −200 becomes 0-(-200)
            ' = 200. Without them the SQL would read 0--200, where -- starts a comment.
            If bInsertNeeded = True Then
                ' The first write of the day applies str연산자 to the amounts against a starting
                ' value of zero.
                cmd.CommandText = "insert into " & cls거래처원장.TBLNAME_거래처원장 & _
                                  " (거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 매입금액, 매출금액, 외상매입차변, 외상매입대변" & _
                                  "   , 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변, 폐기여부" & _
                                  "   , 고객담당자, 계정코드" & _
                                  " )" & _
                                  "  values(" & str거래일자 & ",'" & "4" & "',0,''" & _
                                  ",'" & Replace(거래처원장.거래처코드, "'", "''") & "',0" & str연산자 & "(" & 거래처원장.매입금액 & "),0" & str연산자 & "(" & 거래처원장.매출금액 & ")" & _
                                  ",0" & str연산자 & "(" & 거래처원장.외상매입차변 & "),0" & str연산자 & "(" & 거래처원장.외상매입대변 & "),0" & str연산자 & "(" & 거래처원장.외상매출차변 & ")" & _
                                  ",0" & str연산자 & "(" & 거래처원장.외상매출대변 & "),0" & str연산자 & "(" & 거래처원장.카드외상매출차변 & "),0" & str연산자 & "(" & 거래처원장.카드외상매출대변 & ")" & _
                                  ",'N'" & _
                                  ",'" & Replace(거래처원장.고객담당자, "'", "''") & "'" & _
                                  ",'" & Replace(거래처원장.계정코드, "'", "''") & "'" & _
                                  ")"
            Else
                ' str연산자 is "+" to add a voucher's amounts or "-" to take them back out. Only the
                ' eight columns named here are adjusted.
                cmd.CommandText = "update " & cls거래처원장.TBLNAME_거래처원장 & _
                                " set " & _
                                "매입금액=매입금액" & str연산자 & "(" & 거래처원장.매입금액 & ")" & _
                                ",매출금액=매출금액" & str연산자 & "(" & 거래처원장.매출금액 & ")" & _
                                ",외상매입차변=외상매입차변" & str연산자 & "(" & 거래처원장.외상매입차변 & ")" & _
                                ",외상매입대변=외상매입대변" & str연산자 & "(" & 거래처원장.외상매입대변 & ")" & _
                                ",외상매출차변=외상매출차변" & str연산자 & "(" & 거래처원장.외상매출차변 & ")" & _
                                ",외상매출대변=외상매출대변" & str연산자 & "(" & 거래처원장.외상매출대변 & ")" & _
                                ",카드외상매출차변=카드외상매출차변" & str연산자 & "(" & 거래처원장.카드외상매출차변 & ")" & _
                                ",카드외상매출대변=카드외상매출대변" & str연산자 & "(" & 거래처원장.카드외상매출대변 & ")" & _
                                " where " & _
                                "   자료종류='" & "4" & "'" & _
                                " and 거래일자=" & str거래일자 & _
                                " and 거래처코드='" & Replace(거래처원장.거래처코드, "'", "''") & "'" & _
                                " and 폐기여부='N'"
            End If
            ' The update matches only live rows with 자료종류 '4', the 현재 date and this partner.
            cmd.ExecuteNonQuery()

            cmd.Dispose()

        Catch exp
            bRet = False
            ' The error text is shown to the user and not rethrown, so callers must check the
            ' False result.
            MsgBox(exp.ToString, MsgBoxStyle.Critical)

        End Try

        '연결종료 및 해제
        If Not dr Is Nothing Then
            ' Closes a reader that is still open, for example when an error occurs between
            ' ExecuteReader and Close.
            If Not dr.IsClosed Then dr.Close()
        End If
        If Not cmd Is Nothing Then
            cmd.Dispose()
        End If

        Return bRet
    End Function


    '거래처원장 데이터 삭제
    Public Function delete레코드(ByVal scrid As String, _
                                ByVal dt거래일자 As DateTime, _
                                ByVal n전표번호 As Long, _
                                ByVal str거래처코드 As String) As Boolean
        ' Removes every 자료종류 '0' row with the given date and voucher number, for all partners on
        ' that voucher.
        Dim bRet As Boolean = False
        Dim str거래일자 As String
        Dim cmd As OdbcCommand
        Dim exp As Exception

        bRet = True

        Try
            str거래일자 = g_작업환경.str날짜구분문자 & dt거래일자.ToShortDateString & DbManager.DATE_QT

            cmd = DbManager.g_odbcConnection.CreateCommand
            ' Runs inside the shared transaction, so the delete is rolled back if the caller rolls
            ' back.
            cmd.Transaction = DbManager.g_odbcTrans

            cmd.CommandText = "delete from " & cls거래처원장.TBLNAME_거래처원장 & _
                              " where " & _
                              "   자료종류='" & "0" & "'" & _
                              " and 거래일자=" & str거래일자 & _
                              " and 전표번호=" & n전표번호
            cmd.ExecuteNonQuery()

            bRet = True

        Catch exp
            ' Any failure is rethrown as a new exception carrying the original's full text; True
            ' is returned only when the delete ran.
            Throw New Exception(exp.ToString)
        End Try

        Return bRet

    End Function

End Class 'end of 거래처원장
