' Holds one row of a purchase-price table keyed by trade date and product code, and moves it
' between these fields and the database over ODBC. The shared create routine builds the table, and
' its identity column syntax depends on the configured DB type. exist레코드 loads the row matching
' the current 거래일자 and 상품코드 into the fields. write매입가격레코드 checks for that same key and then
' inserts or updates. Each database method calls setodbcCmd before its queries and resetodbcCmd
' afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc

Public Class cls상품일자별매입가격
    Inherits cls상품마스터

    Public ID As Integer
    ''' <summary>
    ''' Together with 상품코드 this is the key for lookup and write; only its ToShortDateString text
    ''' reaches the SQL.
    ''' </summary>
    Public 거래일자 As Date
    Public 상품코드 As String
    Public 매출가격 As Double
    Public 매입가격 As Double
    Public 매입가격세액미분리 As Double
    Public 매입최저가격 As Double
    Public 매입최고가격 As Double

    Public 등록일시 As Date
    Public 등록자 As String

    Public Shared TBLNAME_상품일자별매입가격 As String = "상품일자별매입가격"

    Public Sub New()
        MyBase.New("")


    End Sub

    ''' <summary>
    ''' Clears values and audit fields but leaves ID, 거래일자 and 상품코드, so the instance can be reloaded
    ''' or rewritten for the same key; 0001-01-01 acts as the empty timestamp.
    ''' </summary>
    Public Sub initData()
        매출가격 = 0
        매입가격 = 0
        매입가격세액미분리 = 0
        매입최저가격 = 0
        매입최고가격 = 0
        등록일시 = Date.Parse("0001-01-01")
        등록자 = ""
    End Sub


    Public Shared Function create상품일자별매입가격(ByVal scrid As String) As Boolean
        Dim bIsSuccess As Boolean = True

        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader

        Dim sqlstr As String
        Try
            ' When querying is not allowed, the user is told to retry and the table is not
            ' touched.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, rd)

            sqlstr = "CREATE TABLE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            sqlstr = sqlstr & "("


            ' MySQL needs AUTO_INCREMENT, while other databases get IDENTITY(1,1) numbering from 1
            ' in steps of 1.
            If g_작업환경.DB종류 = "MYSQL" Then
                sqlstr = sqlstr & "ID             INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                sqlstr = sqlstr & "ID             INTEGER IDENTITY(1,1) NOT NULL,"
            End If

            sqlstr = sqlstr & "사업장코드         VARCHAR (10)  NULL ,"
            sqlstr = sqlstr & "거래일자           DATETIME NOT NULL,"
            sqlstr = sqlstr & "상품코드           VARCHAR (128)  NOT NULL ,"

            ' No comma is appended here, so the column separator has to come from g_strFloat for
            ' the statement to stay valid.
            sqlstr = sqlstr & "매출가격           " & DbManager.g_strFloat
            sqlstr = sqlstr & "매입가격           " & DbManager.g_strFloat
            sqlstr = sqlstr & "매입가격세액미분리 " & DbManager.g_strFloat

            '매입가격재계산가능 -- 수동으로 'Y'를 설정한다. 이경우 덮어쓰기로써 다시 계산되지 않음
            sqlstr = sqlstr & "매입가격재계산가능 CHAR(1) NULL DEFAULT 'N',"

            sqlstr = sqlstr & "매입최저가격       " & DbManager.g_strFloat
            sqlstr = sqlstr & "매입최고가격       " & DbManager.g_strFloat


            sqlstr = sqlstr & "등록일시           DATETIME NULL,"
            sqlstr = sqlstr & "등록자             VARCHAR(32) NULL,"

            ' The key allows at most one row per product per day; ID is unique separately so the
            ' row can also be found by number.
            sqlstr = sqlstr & "CONSTRAINT PK_상품일자별매입가격 PRIMARY KEY (거래일자,상품코드),"
            sqlstr = sqlstr & "CONSTRAINT U1_상품일자별매입가격 UNIQUE (ID)"

            sqlstr = sqlstr & ") " & DbManager.g_strCHARSET


            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Failure is only reported through the return value; unlike the other methods, no
            ' message is shown.
            bIsSuccess = False
        End Try
        Call DbManager.resetodbcCmd(cmd, rd)

        Return bIsSuccess
    End Function

    Public Function exist레코드(ByVal scrid As String, ByRef bExist As Boolean) As Boolean
        Dim bIsSuccess As Boolean = True
        '이것이 OUT 변수이므로 먼저 설정을 해준다.
        bExist = False
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim sqlstr As String
        Try

            Call DbManager.setodbcCmd(cmd, rd)

            sqlstr = "SELECT * FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            ' The date goes into the text between DATE_QT marks; the product code is bound to the
            ' ? placeholder, with Nothing sent as an empty string.
            sqlstr = sqlstr & " WHERE 거래일자=" & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT & ""
            sqlstr = sqlstr & " AND 상품코드=?"

            cmd.CommandText = sqlstr
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            rd = cmd.ExecuteReader

            ' Only the first row is read, which is enough because the primary key allows a single
            ' match.
            If rd.HasRows Then
                rd.Read()
                ID = CLng(cls공통.checknull(rd("ID"), "L"))
                매출가격 = cls공통.checknull(rd("매출가격"), "D")
                매입가격 = cls공통.checknull(rd("매입가격"), "D")
                매입가격세액미분리 = cls공통.checknull(rd("매입가격세액미분리"), "D")
                매입최저가격 = cls공통.checknull(rd("매입최저가격"), "D")
                매입최고가격 = cls공통.checknull(rd("매입최고가격"), "D")
                등록일시 = rd("등록일시")
                등록자 = cls공통.checknull(rd("등록자"), "S")
                ' A missing row still returns True with bExist False, so callers must check both
                ' results.
                bExist = True
            End If
            rd.Close()

        Catch ex As Exception
            bIsSuccess = False
            Call DbManager.resetodbcCmd(cmd, rd)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try


        Call DbManager.resetodbcCmd(cmd, rd)

        Return bIsSuccess
    End Function

    Public Function write매입가격레코드(ByVal scrid As String) As Boolean
        Dim bIsSuccess As Boolean = True
        Dim bInsert As Boolean
        bInsert = True
        Dim cmd As OdbcCommand
        Dim rd As OdbcDataReader
        Dim sqlstr As String

        Try

            Call DbManager.setodbcCmd(cmd, rd)

            sqlstr = "SELECT * FROM " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
            sqlstr = sqlstr & " WHERE 거래일자=" & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT
            sqlstr = sqlstr & " AND 상품코드=?"

            cmd.CommandText = sqlstr
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            rd = cmd.ExecuteReader

            ' Any existing row for the key turns the write into an UPDATE of that row instead of
            ' an INSERT.
            If rd.HasRows Then
                bInsert = False
            End If
            rd.Close()

            ' ODBC placeholders are positional, so parameters must be added in the same order as
            ' their ? marks appear in sqlstr.
            cmd.Parameters.Clear()
            If bInsert = True Then
                sqlstr = "INSERT INTO " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                sqlstr = sqlstr & "(거래일자, 상품코드, 매출가격, 매입가격, 매입가격세액미분리, 매입최저가격, 매입최고가격, 등록일시, 등록자)"
                sqlstr = sqlstr & "VALUES ("
                sqlstr = sqlstr & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT
                sqlstr = sqlstr & ",?"
                cmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
                sqlstr = sqlstr & "," & 매출가격
                sqlstr = sqlstr & "," & 매입가격
                sqlstr = sqlstr & "," & 매입가격세액미분리
                sqlstr = sqlstr & "," & 매입최저가격
                sqlstr = sqlstr & "," & 매입최고가격
                ' Format "u" gives "yyyy-MM-dd HH:mm:ss" followed by Z; removing the Z leaves a
                ' plain timestamp of the local clock.
                sqlstr = sqlstr & "," & DbManager.DATE_QT & Now.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                sqlstr = sqlstr & ",?"
                cmd.Parameters.AddWithValue("등록자", If(g_작업환경.작업자아이디, ""))
                sqlstr = sqlstr & ")"
            Else
                ' Only the price and audit columns are rewritten; ID and 매입가격재계산가능 keep their
                ' stored values.
                sqlstr = "UPDATE " & cls상품일자별매입가격.TBLNAME_상품일자별매입가격
                sqlstr = sqlstr & " SET 매출가격=" & 매출가격
                sqlstr = sqlstr & ", 매입가격=" & 매입가격
                sqlstr = sqlstr & ", 매입가격세액미분리=" & 매입가격세액미분리
                sqlstr = sqlstr & ", 매입최저가격=" & 매입최저가격
                sqlstr = sqlstr & ", 매입최고가격=" & 매입최고가격
                sqlstr = sqlstr & ", 등록일시=" & DbManager.DATE_QT & Now.ToString("u").Replace("Z", "") & DbManager.DATE_QT
                sqlstr = sqlstr & ", 등록자=?"
                ' 등록자 is added before 상품코드 because its ? comes earlier in the UPDATE text.
                cmd.Parameters.AddWithValue("등록자", If(g_작업환경.작업자아이디, ""))

                sqlstr = sqlstr & " WHERE 거래일자=" & DbManager.DATE_QT & 거래일자.ToShortDateString & DbManager.DATE_QT
                sqlstr = sqlstr & " AND 상품코드=?"
                cmd.Parameters.AddWithValue("상품코드", If(상품코드, ""))
            End If


            cmd.CommandText = sqlstr

            cmd.ExecuteNonQuery()
        Catch ex As Exception
            bIsSuccess = False
            Call DbManager.resetodbcCmd(cmd, rd)
            ' The error is shown to the user here, and the caller also gets False.
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Call DbManager.resetodbcCmd(cmd, rd)

        Return bIsSuccess
    End Function
End Class
