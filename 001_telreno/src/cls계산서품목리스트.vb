' Maps one row of the 계산서품목리스트 table, an item line keyed by 등록일자, 등록번호 and 품목순서, to public fields
' and moves rows between the database and callers over ODBC. Each database method gets a command
' from setodbcCmd, builds SQL text, runs it, and calls resetodbcCmd both in its Catch block and
' after the Try. Callers set 등록일자 and 등록번호, plus 품목순서 for single-row reads and updates, before
' calling. In add mode write레코드 works out 품목순서 itself through get신규품목순서. The bulk readers fill
' caller arrays or a FarPoint spread sheet in 품목순서 order.
Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports FarPoint.Win.Spread
Public Class cls계산서품목리스트
    ''' <summary>
    ''' Screen id given to the constructor; load품목리스트 takes no screen id and passes this field to
    ''' disErrMsg.
    ''' </summary>
    Public scrid As String
    Public ID As Integer
    Public 등록일자 As Date
    Public 등록번호 As Integer
    Public 품목순서 As Integer
    Public 월일 As String
    Public 품목명 As String
    Public 규격 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 공급가액 As Double
    Public 세액 As Double
    Public 비고 As String
    Public 등록시간 As Date
    Public 등록자 As String

    ''' <summary>
    ''' Database column names in the same order as COL_LIST, so strFieldList(ix) is the column shown
    ''' in spread column ix; entry 0 is 품목명, while the enum names that position 품목.
    ''' </summary>
    Public strFieldList() As String = {"품목명", "규격", "수량", "단가", "공급가액", "세액", "비고"}

    ''' <summary>
    ''' Spread column positions used by loadspread; COUNT comes out as 7, the number of shown
    ''' columns, and bounds its column loop.
    ''' </summary>
    Enum COL_LIST
        품목
        규격
        수량
        단가
        공급가액
        세액
        비고
        COUNT
    End Enum

    Public Shared TBLNAME_계산서품목리스트 As String = "계산서품목리스트"

    ''' <summary>
    ''' Sets the key fields to zero and the minimum date here, because initData clears only the data
    ''' fields and so keeps the key when a read resets the object.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
        With Me
            .ID = 0
            .등록일자 = Date.Parse("0001-01-01")
            .등록번호 = 0
            .품목순서 = 0
        End With
        initData()
    End Sub

    Public Sub initData()
        With Me
            ' 월일 is a String, so under Option Strict Off this stores "0", not an empty string.
            .월일 = 0
            .품목명 = ""
            .규격 = ""
            .수량 = 0
            .단가 = 0
            .공급가액 = 0
            .세액 = 0
            .비고 = ""
            .등록시간 = Date.Parse("0001-01-01")
            .등록자 = ""
        End With
    End Sub

    ''' <summary>
    ''' Runs a CREATE TABLE whose ID syntax depends on isDB_MYSQL (AUTO_INCREMENT versus IDENTITY).
    ''' It returns False without running anything when g_canDoQuery refuses. An error message
    ''' appears only when getScrId gives "9004"; otherwise a failure, such as the table already
    ''' existing, just returns False.
    ''' </summary>
    Public Shared Function create계산서품목리스트(ByVal scrid As String) As Boolean
        Dim blnRet As Boolean = True

        Dim odbccmd As System.Data.Odbc.OdbcCommand
        Dim datareader As System.Data.Odbc.OdbcDataReader

        Try


            If g_canDoQuery(scrid) <> True Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                Return False
            End If

            setodbcCmd(odbccmd, datareader)

            Dim strQuery As String

            strQuery = "CREATE TABLE " & TBLNAME_계산서품목리스트
            strQuery += "("

            If g_작업환경.isDB_MYSQL() Then
                strQuery += "ID         " & "INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strQuery += "ID         " & "INTEGER IDENTITY(1,1) NOT NULL,"
            End If


            strQuery += "사업장코드     " & "VARCHAR (10)  NULL ,"
            strQuery += "등록일자       " & "DATETIME NOT NULL,"
            strQuery += "등록번호       " & "INTEGER NOT NULL,"
            strQuery += "품목순서       " & "INTEGER NOT NULL,"
            strQuery += "월일           " & "VARCHAR(4),"
            strQuery += "품목명         " & "VARCHAR(128),"
            strQuery += "규격           " & "VARCHAR(128),"
            ' No comma is added after g_strFloatQty and g_strFloat, so their type text must end
            ' with one for the following column definitions to parse.
            strQuery += "수량           " & g_strFloatQty
            strQuery += "단가           " & g_strFloat
            strQuery += "공급가액       " & g_strFloat
            strQuery += "세액           " & g_strFloat
            strQuery += "비고           " & "VARCHAR(128),"
            strQuery += "등록시간       " & "DATETIME NULL,"
            strQuery += "등록자         " & "VARCHAR(32),"


            ' The composite key keeps 품목순서 unique within one document (등록일자, 등록번호), while ID is a
            ' generated number kept unique on its own.
            strQuery += "CONSTRAINT 계산서품목리스트_PK PRIMARY KEY (등록일자,등록번호,품목순서),"
            strQuery += "CONSTRAINT 계산서품목리스트_U1 UNIQUE (ID)"


            strQuery += ")" & g_strCHARSET

            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            If cls공통.getScrId(scrid) = "9004" Then
                disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
            End If
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function
    ''' <summary>
    ''' Sets 품목순서 to one more than the highest 품목순서 stored for the current 등록일자 and 등록번호. Example:
    ''' stored values 1, 2 and 5 give 6, so gaps left by deletions are never reused.
    ''' </summary>
    Public Function get신규품목순서(ByVal scrid As String) As Boolean

        Dim blnRet As Boolean = True

        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader

        Try
            품목순서 = 0

            setodbcCmd(odbccmd, datareader)

            Dim strQuery As String = ""
            Dim nRet As Integer = 0

            strQuery = "select max(품목순서) as max_품목순서 from " & TBLNAME_계산서품목리스트
            ' The date goes into the SQL as ToShortDateString text between DATE_QT marks, so
            ' matching depends on the current culture's short date format being one the database
            ' accepts.
            strQuery += " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strQuery += " and 등록번호=" & CStr(등록번호)
            odbccmd.CommandText = strQuery
            datareader = odbccmd.ExecuteReader()
            nRet = 0
            If datareader.HasRows Then
                datareader.Read()
                nRet = CType(cls공통.checknull(datareader("max_품목순서"), "N"), Integer)
            End If
            datareader.Close()

            nRet = nRet + 1
            품목순서 = nRet

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function

    ''' <summary>
    ''' Inserts (cls기록종류.추가) or updates (cls기록종류.갱신) the row from the current fields, after stamping
    ''' 등록시간 with Now and 등록자 with the worker id. Numbers and dates are pasted into the SQL text,
    ''' while the five text fields go through ? parameters.
    ''' </summary>
    Public Function write레코드(ByVal scrid As String, ByVal str기록방법 As String) As Boolean
        Dim blnRet As Boolean = True

        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader
        Try
            blnRet = g_canDoQuery(scrid)
            If blnRet = False Then
                Throw New Exception("작업을 다시 시도하여 주십시오.")
            End If

            setodbcCmd(odbccmd, datareader)

            등록시간 = Now
            등록자 = g_작업환경.작업자아이디

            Dim strQuery As String
            Dim strTemp As String

            Select Case str기록방법
                Case cls기록종류.추가

                    ' In add mode 품목순서 is always recalculated, overwriting any value the caller
                    ' set; if that lookup fails, the GoTo skips the insert and the method returns
                    ' False.
                    blnRet = get신규품목순서(scrid)
                    If blnRet = False Then
                        GoTo write레코드_return
                    End If


                    strQuery = "insert into " & TBLNAME_계산서품목리스트
                    strQuery += "(등록일자, 등록번호, 품목순서, 월일, 품목명,"
                    strQuery += "규격, 수량, 단가, 공급가액, 세액,"
                    strQuery += "비고, 등록시간, 등록자)"
                    strQuery += "values ("
                    strQuery += DATE_QT & 등록일자.ToShortDateString & DATE_QT
                    strQuery += "," & CStr(등록번호)
                    strQuery += "," & CStr(품목순서)
                    ' ODBC matches ? markers by position: these three take 월일, 품목명 and 규격, and the
                    ' later two take 비고 and 등록자, in the order of the AddWithValue calls below, so
                    ' reordering either side swaps the values.
                    strQuery += ",?"
                    strQuery += ",?"
                    strQuery += ",?"
                    ' CStr formats Doubles with the current culture, so a comma decimal separator
                    ' would produce invalid SQL here.
                    strQuery += "," & CStr(수량)
                    strQuery += "," & CStr(단가)
                    strQuery += "," & CStr(공급가액)
                    strQuery += "," & CStr(세액)
                    strQuery += ",?"

                    strTemp = strQuery
                    ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ" without converting the local time;
                    ' dropping the Z leaves a plain timestamp literal.
                    strQuery = strTemp & "," & DATE_QT & 등록시간.ToString("u").Replace("Z", "") & DATE_QT
                    strTemp = strQuery
                    strQuery = strTemp & ",?"

                    strQuery += ")"

                Case cls기록종류.갱신
                    ' A 0 in either key part is the constructor's default, meaning no stored row
                    ' has been identified, so the update is refused.
                    If 등록번호 = 0 Then
                        Throw New Exception("등록번호가 0인 경우 자료는 갱신기록할 수 없습니다.")
                    End If

                    If 품목순서 = 0 Then
                        Throw New Exception("품목순서가 0인 경우 자료는 갱신기록할 수 없습니다.")
                    End If

                    strQuery = "update " & TBLNAME_계산서품목리스트

                    strQuery += " set 월일=?"
                    strQuery += " , 품목명=?"
                    strQuery += " , 규격=?"
                    strQuery += " , 수량=" & CStr(수량)
                    strQuery += " , 단가=" & CStr(단가)
                    strQuery += " , 공급가액=" & CStr(공급가액)
                    strQuery += " , 세액=" & CStr(세액)
                    strQuery += " , 비고=?"


                    strTemp = strQuery
                    strQuery = strTemp & " , 등록시간=" & DATE_QT & 등록시간.ToString("u").Replace("Z", "") & DATE_QT
                    strTemp = strQuery
                    strQuery = strTemp & " , 등록자=?"

                    strQuery += " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
                    strQuery += " and 등록번호=" & CStr(등록번호)
                    strQuery += " and 품목순서=" & CStr(품목순서)

                Case Else
                    Throw New Exception("기록방법을 지정하지 않았습니다.")
            End Select

            odbccmd.CommandText = strQuery
            ' Clearing first makes sure exactly the five parameters added below line up with the
            ' five ? markers in either query.
            odbccmd.Parameters.Clear()
            ' If(x, "") sends an empty string in place of Nothing, so an unset text field is
            ' stored as blank rather than failing.
            odbccmd.Parameters.AddWithValue("@월일", If(월일, ""))
            odbccmd.Parameters.AddWithValue("@품목명", If(품목명, ""))
            odbccmd.Parameters.AddWithValue("@규격", If(규격, ""))
            odbccmd.Parameters.AddWithValue("@비고", If(비고, ""))
            odbccmd.Parameters.AddWithValue("@등록자", If(등록자, ""))
            odbccmd.ExecuteNonQuery()
            odbccmd.Parameters.Clear()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try
' Reached both by falling through after the query and by the GoTo when the 품목순서 lookup fails.
write레코드_return:
        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function


    Public Sub init레코드()
        initData()
    End Sub
    ''' <summary>
    ''' Loads one row by the full three-part key into the fields. Data fields are cleared first, so
    ''' when no row matches, the method still returns True with the key kept and the data blank; ID
    ''' is assigned only when a row is found.
    ''' </summary>
    Public Function read레코드(ByVal scrid As String) As Boolean
        Dim blnRet As Boolean = True

        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader
        Dim strQuery As String
        Try

            setodbcCmd(odbccmd, datareader)

            strQuery = "select * from " & TBLNAME_계산서품목리스트
            strQuery += " where 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strQuery += " and 등록번호=" & CStr(등록번호)
            strQuery += " and 품목순서=" & CStr(품목순서)

            odbccmd.CommandText = strQuery
            datareader = odbccmd.ExecuteReader()
            Dim str등록시간 As String
            init레코드()

            If datareader.HasRows Then
                datareader.Read()
                ID = CType(cls공통.checknull(datareader("ID"), "N"), Integer)
                월일 = cls공통.checknull(datareader("월일"), "S")
                품목명 = cls공통.checknull(datareader("품목명"), "S")
                규격 = cls공통.checknull(datareader("규격"), "S")
                수량 = CType(cls공통.checknull(datareader("수량"), "D"), Double)
                단가 = CType(cls공통.checknull(datareader("단가"), "D"), Double)
                공급가액 = CType(cls공통.checknull(datareader("공급가액"), "D"), Double)
                세액 = CType(cls공통.checknull(datareader("세액"), "D"), Double)
                비고 = cls공통.checknull(datareader("비고"), "S")
                ' 등록시간 is read as text and parsed only when it is not blank, so a NULL keeps the
                ' 0001-01-01 value set by initData.
                str등록시간 = Trim(cls공통.checknull(datareader("등록시간"), "S"))
                If str등록시간 <> "" Then
                    등록시간 = Date.Parse(str등록시간)
                End If
                등록자 = cls공통.checknull(datareader("등록자"), "S")
            End If

            datareader.Close()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function

    ''' <summary>
    ''' Deletes every item row of one document, taking the key as arguments rather than fields and
    ''' formatting the date with getStrDate instead of DATE_QT. Errors are rethrown as a new
    ''' Exception holding e.ToString, so callers must catch them; any normal return is True.
    ''' </summary>
    Public Function delete레코드BY등록번호(ByVal dt등록일자 As Date, ByVal n등록번호 As Integer) As Boolean
        Dim blnRet As Boolean = True
        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader

        Try
            setodbcCmd(odbccmd, datareader)

            Dim strQuery As String

            strQuery = "DELETE FROM " & TBLNAME_계산서품목리스트
            strQuery = strQuery & " WHERE 등록일자=" & cls공통.getStrDate(dt등록일자)
            strQuery = strQuery & " AND 등록번호=" & n등록번호

            odbccmd.CommandText = strQuery
            odbccmd.ExecuteNonQuery()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            Throw New Exception(e.ToString)
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function

    ''' <summary>
    ''' Fills the caller's arrays with the document's rows in 품목순서 order, starting at index 0. The
    ''' array parameters shadow the fields of the same names, so assignments here go to the arrays.
    ''' Capacity comes only from UBound(월일): with arrays sized 0 To 9 and 12 rows, ten rows load and
    ''' two are dropped. The other arrays must be at least that long, and slots past the last row
    ''' keep their old contents.
    ''' </summary>
    Public Function load품목리스트(ByRef 월일() As String, ByRef 품목() As String, ByRef 규격() As String, ByRef 수량() As Double, ByRef 단가() As Double, ByRef 공급가액() As Double, ByRef 세액() As Double, ByRef 비고() As String) As Boolean
        Dim blnRet As Boolean = True

        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader
        Dim strQuery As String
        Try

            setodbcCmd(odbccmd, datareader)

            strQuery = "SELECT * FROM " & TBLNAME_계산서품목리스트
            strQuery += " WHERE 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strQuery += " AND 등록번호=" & CStr(등록번호)
            strQuery += " ORDER BY 품목순서"

            odbccmd.CommandText = strQuery
            datareader = odbccmd.ExecuteReader()
            ' Clears this object's data fields even though only the arrays receive values here.
            init레코드()
            Dim ix As Integer

            ix = 0

            While datareader.Read
                If ix > UBound(월일) Then
                    Exit While
                End If
                월일(ix) = cls공통.checknull(datareader("월일"), "S")
                품목(ix) = cls공통.checknull(datareader("품목명"), "S")
                규격(ix) = cls공통.checknull(datareader("규격"), "S")
                수량(ix) = CType(cls공통.checknull(datareader("수량"), "D"), Double)
                단가(ix) = CType(cls공통.checknull(datareader("단가"), "D"), Double)
                공급가액(ix) = CType(cls공통.checknull(datareader("공급가액"), "D"), Double)
                세액(ix) = CType(cls공통.checknull(datareader("세액"), "D"), Double)
                비고(ix) = cls공통.checknull(datareader("비고"), "S")
                ix = ix + 1
            End While
            datareader.Close()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            disErrMsg(scrid, "오류가 발생되었습니다.", e, 0)
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function
    ''' <summary>
    ''' Empties the active sheet, then writes one row for each record whose 품목명 is not blank,
    ''' skipping blank records without leaving a gap; columns follow COL_LIST. Errors are rethrown
    ''' as a new Exception carrying e.ToString.
    ''' </summary>
    Public Function loadspread(ByRef spread As FarPoint.Win.Spread.FpSpread, Optional ByRef st1 As System.Windows.Forms.StatusBar = Nothing) As Boolean
        Dim blnRet As Boolean = True

        Dim odbccmd As OdbcCommand
        Dim datareader As OdbcDataReader

        Try
            Dim strQuery As String
            Dim dbstr As String
            Dim ix As Integer
            Dim iy As Integer

            spread.ActiveSheet.RowCount = 0

            setodbcCmd(odbccmd, datareader)

            strQuery = "SELECT * FROM " & TBLNAME_계산서품목리스트
            strQuery += " WHERE 등록일자=" & DATE_QT & 등록일자.ToShortDateString & DATE_QT
            strQuery += " AND 등록번호=" & CStr(등록번호)
            strQuery += " ORDER BY 품목순서"

            odbccmd.CommandText = strQuery

            datareader = odbccmd.ExecuteReader()

            iy = 0

            While datareader.Read()
                With spread.ActiveSheet
                    dbstr = cls공통.checknull(datareader(strFieldList(0)), "S")
                    '품목 col index = 0

                    If dbstr <> "" Then
                        ' RowCount starts at 0, so each accepted record adds one row at index iy.
                        If iy >= .RowCount Then
                            .AddRows(iy, 1)
                        End If

                        For ix = 0 To CInt(COL_LIST.COUNT) - 1
                            dbstr = cls공통.checknull(datareader(strFieldList(ix)), "S")
                            Select Case ix
                                Case CType(COL_LIST.수량, Integer)
                                    ' Numeric columns use the cls작업환경 format helpers, and a result
                                    ' of "0" is shown as an empty cell; for example, a 수량 of 0
                                    ' appears blank.
                                    dbstr = cls작업환경.format_internal_qty(cls공통.checknull(datareader(strFieldList(ix)), "D"))
                                    If dbstr = "0" Then
                                        dbstr = ""
                                    End If
                                Case CType(COL_LIST.단가, Integer)
                                    dbstr = cls작업환경.format_internal_price(cls공통.checknull(datareader(strFieldList(ix)), "D"))
                                    If dbstr = "0" Then
                                        dbstr = ""
                                    End If
                                Case CType(COL_LIST.공급가액, Integer), CType(COL_LIST.세액, Integer)
                                    dbstr = cls작업환경.format_internal_계산서(cls공통.checknull(datareader(strFieldList(ix)), "D"))
                                    If dbstr = "0" Then
                                        dbstr = ""
                                    End If
                            End Select

                            ' 품목, 규격 and 비고 reach this line as the raw text from checknull with
                            ' "S".
                            .SetValue(iy, ix, dbstr)
                        Next

                        iy = iy + 1
                    End If
                End With

            End While

            datareader.Close()

        Catch e As Exception
            blnRet = False
            resetodbcCmd(odbccmd, datareader)
            Throw New Exception(e.ToString)
        End Try

        resetodbcCmd(odbccmd, datareader)

        Return blnRet
    End Function


End Class
