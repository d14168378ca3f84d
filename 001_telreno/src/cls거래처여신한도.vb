' Stores one credit-terms row per customer code: credit limit, credit days, bank account details,
' a Y/N invoice-issue flag, and who last changed it and when. create거래처여신한도 builds the table, with
' the identity syntax chosen by database type. The instance methods share the public fields.
' read레코드 fills them from the row matching 거래처코드. write레코드 and update발주SMS발송여부 first check whether
' that row exists, then insert or update it. Each database method borrows a command and reader
' through DbManager.setodbcCmd and hands them back through resetodbcCmd.
Imports System.Data.Odbc
Public Class cls거래처여신한도
    Public Const clsName As String = "거래처여신한도"
    ''' <summary>
    ''' Screen identifier given to the constructor; this class does not read it again, and the
    ''' shared create method takes its own scrid argument.
    ''' </summary>
    Public scrid As String

    '필드
    Public ID As Long
    ''' <summary>
    ''' Lookup key for every read and write, and the table's primary key, so it must be set before
    ''' calling any instance method.
    ''' </summary>
    Public 거래처코드 As String
    Public 여신한도액 As Double
    Public 여신일수 As Integer
    Public 은행코드 As String
    Public 계좌번호 As String
    Public 예금주 As String
    Public 고객담당자 As String
    Public 계산서발행여부 As String '계산서발행여부 (Y:발행, N:미발행)
    Public 최종수정일자 As Date
    Public 최종수정자 As String

    Public Shared TBLNAME_거래처여신한도 As String = "customer_credit_limit"

    ''' <summary>
    ''' Resets key and data fields, so a fresh object has an empty customer code and a zero ID.
    ''' </summary>
    Sub New(Optional ByVal scr_id As String = "")
        Me.scrid = scr_id
        initAll()
    End Sub

    Public Sub initAll()
        Call initKey()
        Call initData()
    End Sub
    ''' <summary>
    ''' Clears only the key fields, kept apart from initData so read레코드 can reset the data without
    ''' losing the code it searches by.
    ''' </summary>
    Public Sub initKey()
        Me.ID = 0
        Me.거래처코드 = ""
    End Sub
    Public Sub initData()
        '' FIELD  initialization
        Me.여신한도액 = 0
        Me.여신일수 = 0
        Me.은행코드 = ""
        Me.계좌번호 = ""
        Me.예금주 = ""
        Me.고객담당자 = ""
        Me.계산서발행여부 = ""
        ' Year-1 date marks "never modified"; read레코드 uses the same value when the column is
        ' empty.
        Me.최종수정일자 = Date.Parse("0001-01-01")
        Me.최종수정자 = ""
    End Sub

    ''' <summary>
    ''' Returns False, without throwing, when the connection check fails or when any exception
    ''' occurs while building or running the CREATE statement.
    ''' </summary>
    Public Shared Function create거래처여신한도(ByVal scrid As String) As Boolean
        Dim bRtn As Boolean = True

        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        Dim strSql As String
        Try
            ' When this gate is closed the user gets a message box and the table is not created.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            DbManager.setodbcCmd(objCmd, objRd)

            strSql = "CREATE TABLE " & TBLNAME_거래처여신한도 & "("

            ' MySQL takes AUTO_INCREMENT, while any other configured database gets the
            ' IDENTITY(1,1) form.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSql = strSql & "ID      INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSql = strSql & "ID      INTEGER IDENTITY(1,1) NOT NULL,"
            End If


            strSql = strSql & "거래처코드      VARCHAR(32)     NOT NULL,"
            ' The float column type and whatever follows it come from DbManager.g_strFloat, so the
            ' separator before 여신일수 depends on that string.
            strSql = strSql & "여신한도액      " & DbManager.g_strFloat
            strSql = strSql & "여신일수        INTEGER         NULL DEFAULT  0,"
            strSql = strSql & "은행코드        CHAR(2)         NULL ,"
            strSql = strSql & "계좌번호        VARCHAR(50)     NULL ,"
            strSql = strSql & "예금주          VARCHAR(32)     NULL ,"
            strSql = strSql & "최종수정일자    datetime       NULL ,"
            strSql = strSql & "최종수정자      VARCHAR (32)    NULL ,"
            strSql = strSql & "고객담당자      VARCHAR(32) NULL,"
            strSql = strSql & "계산서발행여부  CHAR(1) NULL DEFAULT 'Y',"

            ' Customer code is the primary key and ID only has to be unique, so there can be at
            ' most one credit row per customer.
            strSql = strSql & "CONSTRAINT customer_credit_limit_PK PRIMARY KEY (거래처코드),"
            strSql = strSql & "CONSTRAINT customer_credit_limit_U1 UNIQUE (ID)"
            ' DbManager.g_strCHARSET is appended after the closing parenthesis, where table
            ' options such as a character set go.
            strSql = strSql & ")" & DbManager.g_strCHARSET

            objCmd.CommandText = strSql
            objCmd.ExecuteNonQuery()
        Catch ex As Exception
            bRtn = False
        End Try
        ' Runs on both the success and failure paths, because the Catch above does not rethrow.
        DbManager.resetodbcCmd(objCmd, objRd)
        Return bRtn
    End Function

    ''' <summary>
    ''' Upserts the current fields keyed by 거래처코드 and returns True once the statement runs. Any
    ''' error is rethrown as a new Exception carrying the original text, after the command has been
    ''' released.
    ''' </summary>
    Public Function write레코드() As Boolean
        write레코드 = False
        Dim rtnVal As Boolean = True

        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        Dim strSql As String
        Try

            DbManager.setodbcCmd(objCmd, objRd)

            '레코드 존재유무 확인
            strSql = "SELECT 거래처코드 FROM " & TBLNAME_거래처여신한도
            strSql = strSql & " WHERE 거래처코드=?"
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
            objRd = objCmd.ExecuteReader()
            ' An existing row switches to the UPDATE branch; rtnVal stays True only when the code
            ' is not yet in the table.
            If objRd.HasRows Then
                rtnVal = False
            End If
            objRd.Close()

            ' The modification stamp is set on the object before either branch, so both INSERT and
            ' UPDATE write the same time and the object reflects what was saved.
            Me.최종수정일자 = Date.Now()
            Me.최종수정자 = Common.g_작업환경.작업자아이디

            strSql = ""
            If rtnVal = True Then
                'INSERT
                '-------------------------------------------
                strSql = "INSERT INTO " & TBLNAME_거래처여신한도
                strSql = strSql & " (거래처코드, 여신한도액, 여신일수, 은행코드, 계좌번호, 예금주, 고객담당자, 계산서발행여부, 최종수정일자, 최종수정자)"
                strSql = strSql & " VALUES ("
                strSql = strSql & " ?"
                ' Numeric fields are concatenated straight into the SQL text, so only the string
                ' fields take ? placeholders.
                strSql = strSql & ", " & Me.여신한도액
                strSql = strSql & ", " & Me.여신일수
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                strSql = strSql & ",?"
                ' The "u" format gives "yyyy-MM-dd HH:mm:ss" followed by Z; removing the Z leaves
                ' a literal the database can read, quoted with DbManager.DATE_QT.
                strSql = strSql & ", " & DbManager.DATE_QT & Me.최종수정일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                strSql = strSql & ",?"
                strSql = strSql & ")"
                ' ODBC binds ? markers by position, not by the @ names, so these calls must follow
                ' the placeholder order of the INSERT text: code, bank, account, holder, manager,
                ' invoice flag, modifier.
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
                objCmd.Parameters.AddWithValue("@은행코드", If(Me.은행코드, ""))
                objCmd.Parameters.AddWithValue("@계좌번호", If(Me.계좌번호, ""))
                objCmd.Parameters.AddWithValue("@예금주", If(Me.예금주, ""))
                objCmd.Parameters.AddWithValue("@고객담당자", If(Me.고객담당자, ""))
                objCmd.Parameters.AddWithValue("@계산서발행여부", If(Me.계산서발행여부, ""))
                objCmd.Parameters.AddWithValue("@최종수정자", If(Me.최종수정자, ""))
                '-------------------------------------------
            Else
                'UPDATE
                '-------------------------------------------
                strSql = "UPDATE " & TBLNAME_거래처여신한도
                strSql = strSql & " SET 여신한도액=" & Me.여신한도액
                strSql = strSql & ", 여신일수=" & Me.여신일수
                strSql = strSql & ", 은행코드=?"
                strSql = strSql & ", 계좌번호=?"
                strSql = strSql & ", 예금주=?"
                strSql = strSql & ", 고객담당자=?"
                strSql = strSql & ", 계산서발행여부=?"
                strSql = strSql & ", 최종수정일자=" & DbManager.DATE_QT & Me.최종수정일자.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                strSql = strSql & ", 최종수정자=?"
                strSql = strSql & " WHERE 거래처코드=?"
                ' In the UPDATE the customer code binds last because its placeholder sits in the
                ' WHERE clause after the SET list.
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@은행코드", If(Me.은행코드, ""))
                objCmd.Parameters.AddWithValue("@계좌번호", If(Me.계좌번호, ""))
                objCmd.Parameters.AddWithValue("@예금주", If(Me.예금주, ""))
                objCmd.Parameters.AddWithValue("@고객담당자", If(Me.고객담당자, ""))
                objCmd.Parameters.AddWithValue("@계산서발행여부", If(Me.계산서발행여부, ""))
                objCmd.Parameters.AddWithValue("@최종수정자", If(Me.최종수정자, ""))
                objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
                '-------------------------------------------
            End If

            If strSql <> "" Then
                objCmd.CommandText = strSql
                objCmd.ExecuteNonQuery()
            End If

            write레코드 = True
        Catch ex As Exception
            write레코드 = False
            ' The command is released here before rethrowing, so the release at the end only runs
            ' on success.
            DbManager.resetodbcCmd(objCmd, objRd)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRd)
    End Function
    ''' <summary>
    ''' Loads the row for 거래처코드 into the fields. When no row exists it still returns True, leaving
    ''' the data fields at their initData defaults and the key untouched.
    ''' </summary>
    Public Function read레코드() As Boolean
        read레코드 = False
        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        Dim strSql As String
        Try
            DbManager.setodbcCmd(objCmd, objRd)
            ' Data fields are reset before the query, so values from an earlier read never survive
            ' a miss.
            Call initData()
            '레코드 존재유무 확인
            strSql = "SELECT * FROM " & TBLNAME_거래처여신한도
            strSql = strSql & " WHERE 거래처코드=?"
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
            objRd = objCmd.ExecuteReader()
            If objRd.HasRows Then
                objRd.Read()
                Me.ID = CLng(cls공통.checknull(objRd("ID"), "L"))
                Me.거래처코드 = cls공통.checknull(objRd("거래처코드"), "S")
                Me.여신한도액 = CDbl(cls공통.checknull(objRd("여신한도액"), "D"))
                Me.여신일수 = CInt(cls공통.checknull(objRd("여신일수"), "N"))
                Me.은행코드 = cls공통.checknull(objRd("은행코드"), "S")
                Me.계좌번호 = cls공통.checknull(objRd("계좌번호"), "S")
                Me.예금주 = cls공통.checknull(objRd("예금주"), "S")
                Me.고객담당자 = cls공통.checknull(objRd("고객담당자"), "S")
                Me.계산서발행여부 = cls공통.checknull(objRd("계산서발행여부"), "S")
                ' The date is read as a string and parsed; an empty or null column becomes year 1,
                ' the same value initData uses.
                Dim str최종수정일자 As String = cls공통.checknull(objRd("최종수정일자"), "S")
                If str최종수정일자 = "" Then
                    str최종수정일자 = "0001-01-01"
                End If
                Me.최종수정일자 = Date.Parse(str최종수정일자)
                Me.최종수정자 = cls공통.checknull(objRd("최종수정자"), "S")
            End If
            objRd.Close()
            read레코드 = True
        Catch ex As Exception
            read레코드 = False
            DbManager.resetodbcCmd(objCmd, objRd)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRd)
    End Function

    '발주시 SMS발송 여부 변경함수
    Public Function update발주SMS발송여부(ByVal strVal As String) As Boolean
        update발주SMS발송여부 = False
        Dim rtnVal As Boolean = True

        Dim objCmd As OdbcCommand
        Dim objRd As OdbcDataReader

        Dim strSql As String
        Try
            DbManager.setodbcCmd(objCmd, objRd)


            ' These stamps change the object only; neither statement below writes the modification
            ' columns.
            Me.최종수정일자 = Date.Now()
            Me.최종수정자 = Common.g_작업환경.작업자아이디
            '레코드 존재유무 확인
            strSql = "SELECT 발주SMS발송여부 FROM " & TBLNAME_거래처여신한도
            strSql = strSql & " WHERE 거래처코드=?"
            objCmd.CommandText = strSql
            objCmd.Parameters.Clear()
            objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
            objRd = objCmd.ExecuteReader()
            If objRd.HasRows Then
                rtnVal = False
            End If
            objRd.Close()

            If rtnVal = True Then
                'INSERT
                '-------------------------------------------
                strSql = "INSERT INTO " & TBLNAME_거래처여신한도
                strSql = strSql & "(거래처코드, 여신한도액, 여신일수, 발주SMS발송여부)"
                strSql = strSql & " VALUES ("
                strSql = strSql & "?"
                strSql = strSql & ", 0, 0"
                strSql = strSql & ", ?"
                strSql = strSql & ")"
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
                objCmd.Parameters.AddWithValue("@발주SMS발송여부", If(strVal, ""))
                '-------------------------------------------
            Else
                'UPDATE
                '-------------------------------------------
                strSql = "UPDATE " & TBLNAME_거래처여신한도
                strSql = strSql & " SET 발주SMS발송여부=?"
                strSql = strSql & " WHERE 거래처코드=?"
                ' The flag binds before the code, matching the order of its SET and WHERE
                ' placeholders.
                objCmd.Parameters.Clear()
                objCmd.Parameters.AddWithValue("@발주SMS발송여부", If(strVal, ""))
                objCmd.Parameters.AddWithValue("@거래처코드", If(Me.거래처코드, ""))
                '-------------------------------------------
            End If

            If strSql <> "" Then
                objCmd.CommandText = strSql
                objCmd.ExecuteNonQuery()
            End If

            update발주SMS발송여부 = True
        Catch ex As Exception
            update발주SMS발송여부 = False
            DbManager.resetodbcCmd(objCmd, objRd)
            Throw New Exception(ex.ToString)
        End Try

        DbManager.resetodbcCmd(objCmd, objRd)
    End Function

End Class
