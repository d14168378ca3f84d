''' <summary>
''' Represents one row of the fixed-asset register and moves it between the object's public fields
''' and a database table over ODBC. create고정자산관리대장 builds a CREATE TABLE statement whose ID column
''' syntax depends on whether g_작업환경.DB종류 is "MYSQL". write레코드 inserts or updates a row from the
''' current field values, according to the requested write kind. initAll and initData reset the
''' fields to blank defaults before a record is filled in. The COL_ constants give grid column
''' positions, and the 검색_ fields, 자료개수 and 합계잔존가 sit beside the row data.
''' </summary>
Public Class cls고정자산관리대장

    Public ID As Integer
    Public 구입일자 As Date
    Public 전표번호 As Integer
    Public 전표종류 As String
    Public 전표종류명 As String
    Public 계정코드 As String
    Public 계정명 As String
    Public 계정분류 As String
    Public 계정분류명 As String
    Public 관리번호 As String
    Public 명칭 As String
    Public 수량 As Double
    Public 구입원가 As Double
    Public 잔존가액 As Double
    Public 내용연한 As Integer
    Public 감가상각률 As Double
    Public 비고 As String
    Public 처분여부 As String
    Public 처분금액 As String
    Public 처분일자 As Date
    Public 처분전표번호 As Integer
    Public 폐기여부 As String

    Public 검색_계정분류 As String
    Public 검색_계정코드 As String
    Public 검색어 As String
    Public 자료개수 As Integer
    Public 합계잔존가 As Double


    ''' <summary>
    ''' Column indexes are zero-based and run from 0 to 17, with ID last. COL_COUNT (18) is the
    ''' total, so inserting a column means renumbering the later indexes and COL_COUNT.
    ''' </summary>
    Public Const COL_구입일자 As Integer = 0
    Public Const COL_전표번호 As Integer = 1
    Public Const COL_전표종류 As Integer = 2
    Public Const COL_계정과목 As Integer = 3
    Public Const COL_관리번호 As Integer = 4
    Public Const COL_명칭 As Integer = 5
    Public Const COL_수량 As Integer = 6
    Public Const COL_구입원가 As Integer = 7
    Public Const COL_잔존가액 As Integer = 8
    Public Const COL_내용연한 As Integer = 9
    Public Const COL_상각률 As Integer = 10
    Public Const COL_처분여부 As Integer = 11
    Public Const COL_비고 As Integer = 12
    Public Const COL_처분금액 As Integer = 13
    Public Const COL_처분일자 As Integer = 14
    Public Const COL_처분전표 As Integer = 15
    Public Const COL_폐기여부 As Integer = 16
    Public Const COL_ID As Integer = 17
    Public Const COL_COUNT As Integer = 18

    Public Shared TBLNAME_고정자산관리대장 As String = "고정자산관리대장"

    ''' <summary>
    ''' Resets the key fields first and then calls initData for the remaining values.
    ''' Date.Parse("0001-01-01") yields Date.MinValue, which serves as the empty date.
    ''' </summary>
    Public Sub initAll()
        With Me
            .ID = 0
            .구입일자 = Date.Parse("0001-01-01")
            .전표번호 = 0
            .전표종류 = ""
            .계정코드 = ""
            .계정분류 = ""
            .관리번호 = ""

            .initData()
        End With
    End Sub
    ''' <summary>
    ''' Clears only the descriptive and disposal values and leaves the key fields untouched, so a
    ''' caller can blank the details while keeping the row's identity.
    ''' </summary>
    Public Sub initData()
        With Me
            .명칭 = ""
            .수량 = 0
            .구입원가 = 0
            .잔존가액 = 0
            .내용연한 = 0
            .감가상각률 = 0
            .비고 = ""
            ' The disposal and discard flags start as "N", and 처분금액 starts as the string "0"
            ' because the field is a String. write레코드 writes the disposal columns only when 처분여부
            ' is "Y".
            .처분여부 = "N"
            .처분금액 = "0"
            .처분일자 = Date.Parse("0001-01-01")
            .처분전표번호 = 0
            .폐기여부 = "N"

        End With
    End Sub
    ''' <summary>
    ''' Returns False without running anything, after asking the user to retry, when
    ''' DbManager.g_canDoQuery rejects scrid. Any exception during the CREATE, for example when the
    ''' table already exists, also returns False.
    ''' </summary>
    Public Shared Function create고정자산관리대장(ByVal scrid As String) As Boolean
        Dim crt고정자산관리대장True As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If


            DbManager.setodbcCmd(odbcCmd, odbcReader)

            Dim strQuery As String = "CREATE TABLE " + TBLNAME_고정자산관리대장
            strQuery += "("
            ' MySQL takes AUTO_INCREMENT. The other branch uses IDENTITY(1,1), so the database
            ' generates ID starting at 1 and stepping by 1.
            If g_작업환경.DB종류 = "MYSQL" Then
                strQuery += "ID         INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery += "ID         INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            strQuery += "사업장코드     VARCHAR (10)    NULL ,"
            strQuery += "구입일자       datetime        NOT NULL ,"
            strQuery += "전표번호       integer         not null,"
            strQuery += "전표종류       VARCHAR (2)     not null,"
            strQuery += "계정코드       VARCHAR (24)    not null,"
            strQuery += "고정자산종류   VARCHAR (32)    NULL ,"
            strQuery += "고정자산명칭   VARCHAR (128)   NULL ,"
            ' g_strFloat is appended with no separator and the next text starts a new column name,
            ' so it must carry its own type text and trailing comma for the statement to parse.
            strQuery += "구입원가       " + DbManager.g_strFloat
            strQuery += "연가치하락율   " + DbManager.g_strFloat
            strQuery += "현재가격       " + DbManager.g_strFloat
            strQuery += "비고           VARCHAR (128)   NULL ,"
            strQuery += "폐기여부       VARCHAR (1)     NULL DEFAULT 'N',"
            ' The primary key joins the slip identity (date, number, kind, account) with ID, and
            ' the UNIQUE constraint keeps ID distinct on its own as well.
            strQuery += "CONSTRAINT PK_고정자산관리대장 PRIMARY KEY (구입일자,전표번호,전표종류,계정코드,ID),"
            strQuery += "CONSTRAINT U1_고정자산관리대장 UNIQUE (ID)"
            strQuery += ") " + DbManager.g_strCHARSET
            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception
            crt고정자산관리대장True = False
        End Try
        DbManager.resetodbcCmd(odbcCmd, odbcReader)
        Return crt고정자산관리대장True
    End Function
    ''' <summary>
    ''' Adds one positional "?" parameter, sending Nothing as an empty string. ODBC binds these by
    ''' order, so each call must come in the same order as its "?" in the query text.
    ''' </summary>
    Private Shared Sub addParam(ByVal odbcCmd As Odbc.OdbcCommand, ByVal value As String)
        odbcCmd.Parameters.AddWithValue("?", If(value, ""))
    End Sub
    ''' <summary>
    ''' Returns True only if the statement executes without an exception. On failure it reports
    ''' through disErrMsg with scrid and returns False.
    ''' </summary>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        Dim write월수금현황Succeed As Boolean = True
        Dim odbcCmd As Odbc.OdbcCommand
        Dim odbcReader As Odbc.OdbcDataReader
        Dim strQuery As String

        Try
            DbManager.setodbcCmd(odbcCmd, odbcReader)
            ' Parameters are cleared first because "?" placeholders are matched by position, and
            ' leftover entries would shift every binding.
            odbcCmd.Parameters.Clear()

            Select Case str기록방법
                Case DbManager.cls기록종류.추가
                    strQuery = "INSERT INTO " + TBLNAME_고정자산관리대장
                    strQuery += "( 구입일자, 전표번호, 전표종류, 계정코드, 계정분류"
                    strQuery += ", 관리번호, 명칭, 수량, 구입원가"
                    strQuery += ", 잔존가액, 내용연한, 감가상각률, 비고"
                    strQuery += ", 처분여부"
                    ' The same 처분여부 = "Y" test is repeated when values are appended. This keeps
                    ' the column list and the value list the same length.
                    If 처분여부 = "Y" Then
                        strQuery += ", 처분금액, 처분일자, 처분전표번호"
                    End If
                    strQuery += ", 폐기여부)"
                    strQuery += " values ("
                    ' Dates and numbers go into the text directly, while strings go through
                    ' parameters. Dates use ToShortDateString, so their format follows the current
                    ' culture, and they are wrapped in DbManager.DATE_QT. Numbers use CStr, so
                    ' 전표번호 12 becomes ",12".
                    strQuery += DbManager.DATE_QT + 구입일자.ToShortDateString + DbManager.DATE_QT
                    strQuery += "," + CStr(전표번호)
                    strQuery += ",?"
                    addParam(odbcCmd, 전표종류)
                    strQuery += ",?"
                    addParam(odbcCmd, 계정코드)
                    strQuery += ",?"
                    addParam(odbcCmd, 계정분류)


                    strQuery += ",?"
                    addParam(odbcCmd, 관리번호)
                    strQuery += ",?"
                    addParam(odbcCmd, 명칭)
                    strQuery += "," + CStr(수량)
                    strQuery += "," + CStr(구입원가)
                    strQuery += "," + CStr(잔존가액)
                    strQuery += "," + CStr(내용연한)
                    strQuery += "," + CStr(감가상각률)
                    strQuery += ",?"
                    addParam(odbcCmd, 비고)
                    strQuery += ",?"
                    addParam(odbcCmd, 처분여부)
                    If 처분여부 = "Y" Then
                        strQuery += ",?"
                        addParam(odbcCmd, 처분금액)
                        strQuery += "," + DbManager.DATE_QT + 처분일자.ToShortDateString + DbManager.DATE_QT
                        strQuery += "," + CStr(처분전표번호)
                    End If
                    strQuery += ",?"
                    addParam(odbcCmd, 폐기여부)
                    strQuery += " )"
                ' Only the descriptive, quantity, value and disposal columns change. The row is
                ' found by date, slip number, slip kind, account code and management number, so
                ' those fields must still hold the stored values.
                Case DbManager.cls기록종류.갱신
                    strQuery = "UPDATE " + TBLNAME_고정자산관리대장
                    strQuery += " SET 명칭=?"
                    addParam(odbcCmd, 명칭)
                    strQuery += ", 수량=" + CStr(수량)
                    strQuery += ", 구입원가=" + CStr(구입원가)
                    strQuery += ", 잔존가액=" + CStr(잔존가액)
                    strQuery += ", 내용연한=" + CStr(내용연한)
                    strQuery += ", 감가상각률=" + CStr(감가상각률)
                    strQuery += ", 비고=?"
                    addParam(odbcCmd, 비고)
                    strQuery += ", 처분여부=?"
                    addParam(odbcCmd, 처분여부)
                    If 처분여부 = "Y" Then
                        strQuery += ", 처분금액=?"
                        addParam(odbcCmd, 처분금액)
                        strQuery += ", 처분일자=" + DbManager.DATE_QT + 처분일자.ToShortDateString + DbManager.DATE_QT
                        strQuery += ", 처분전표번호=" + CStr(처분전표번호)
                    End If
                    strQuery += ", 폐기여부=?"
                    addParam(odbcCmd, 폐기여부)
                    ' WHERE parameters are added after the SET ones, matching their text order:
                    ' 명칭, 비고, 처분여부, then 처분금액 if disposed, then 폐기여부, 전표종류, 계정코드 and 관리번호.
                    strQuery += " WHERE 구입일자=" + DbManager.DATE_QT + 구입일자.ToShortDateString + DbManager.DATE_QT
                    strQuery += " AND 전표번호=" + CStr(전표번호)
                    strQuery += " AND 전표종류=?"
                    addParam(odbcCmd, 전표종류)
                    strQuery += " AND 계정코드=?"
                    addParam(odbcCmd, 계정코드)
                    strQuery += " AND 관리번호=?"
                    addParam(odbcCmd, 관리번호)
            End Select

            odbcCmd.CommandText = strQuery
            odbcCmd.ExecuteNonQuery()

        Catch ex As Exception
            write월수금현황Succeed = False
            DbManager.resetodbcCmd(odbcCmd, odbcReader)
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        DbManager.resetodbcCmd(odbcCmd, odbcReader)
        Return write월수금현황Succeed
    End Function
    Public Function loadSpread고정자산(ByVal scrid As String, ByRef spread고정자산 As FarPoint.Win.Spread.FpSpread) As Boolean
        Dim 고정자산성공 As Boolean = True
        Try

        Catch ex As Exception
            고정자산성공 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try
        Return 고정자산성공
    End Function
End Class
