' Reads and writes each customer's balance rows in the 거래처원장 table and fills one spread row of the
' combined ledger from a data row. Opening balances live in a row with 자료종류 '1' dated by get기초일자,
' and current balances in a row with 자료종류 '4' dated 현재고. The get methods copy the stored amounts
' into the class's balance fields, and the parameterless overloads pass those same fields and
' 거래처코드 back in, so a get followed by a write works on one shared state. write현잔액 adds or
' subtracts amounts under a sign string and retries on ODBC errors. get현잔액집계 instead sums ledger
' rows between the 기초 and 현재 dates.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports Microsoft.VisualBasic.Compatibility
Imports FarPoint.Win.Spread

Partial Public Class cls거래처원장

    ''' <summary>
    ''' Walks the first COL_COUNT names in strFieldsArray, picks the text for each column by field
    ''' name, and writes it into the given row of the active sheet. COL_COUNT must not exceed the
    ''' array length. drow must hold every named field it reads, plus 전표종류명, 거래처명 and 거래처코드 when
    ''' those columns appear.
    ''' </summary>
    Private Sub setRowValueSpread전체거래처원장(ByRef drow As DataRow, ByRef spread전체거래처원장 As FpSpread,
                                                ByVal strFieldsArray() As String, ByVal COL_COUNT As Integer,
                                                ByVal row As Integer,
                                                ByVal str상대계정코드 As String,
                                                ByVal str적요 As String,
                                                ByVal str수량 As String,
                                                ByVal str단가 As String,
                                                ByVal d합계금액 As Double,
                                                ByVal str외상매출금액 As String,
                                                ByVal str카드외상매출금액 As String,
                                                ByVal str외상매입금액 As String,
                                                ByVal str외상매출잔액 As String,
                                                ByVal str카드외상매출잔액 As String,
                                                ByVal str외상매입잔액 As String)
        Dim strValue, strTemp, str기본 As String
        Dim date거래일자 As DateTime

        Dim col As Integer


        ' Column index and field index are the same, so strFieldsArray must be in the sheet's
        ' column order.
        For col = 0 To COL_COUNT - 1
            str기본 = strFieldsArray(col)
            If str기본 = "거래일자" Then
                strValue = Trim(checknull(drow(strFieldsArray(col)), "S"))
                strTemp = strValue
                ' An empty date stays blank. Any other value must parse as a date, and it is shown
                ' in the current culture's short date form.
                If strTemp <> "" Then
                    date거래일자 = DateTime.Parse(strTemp)
                    strTemp = date거래일자.ToShortDateString
                End If
                strValue = strTemp
            ElseIf str기본 = "전표번호" Then
                strValue = Trim(checknull(drow(strFieldsArray(col)), "N"))
            ElseIf str기본 = "전표종류" Then
                ' The cell text is "name=code". When a counter-account code is given, the pair is
                ' replaced by the 대체 name and code.
                strValue = checknull(drow("전표종류명"), "S") & "=" & checknull(drow(strFieldsArray(col)), "S")
                If str상대계정코드 <> "" Then
                    strValue = cls전표종류명.대체 & "=" & cls전표종류.대체
                End If
            ElseIf str기본 = "거래처명" Then
                strValue = checknull(drow("거래처명"), "S") & "=" & checknull(drow("거래처코드"), "S")
            ElseIf str기본 = "적요" Then
                strValue = str적요
            ElseIf str기본 = "수량" Then
                strValue = str수량
            ElseIf str기본 = "단가" Then
                strValue = str단가
            ElseIf str기본 = "금액" Then
                strValue = cls작업환경.format_internal(d합계금액)
            ElseIf str기본 = "외상매출금액" Then
                strValue = str외상매출금액
                ' A leading "-" marks a negative amount. Negative sales receivables show blue and
                ' positive ones red.
                If strValue <> "" Then
                    If strValue.Chars(0) = "-" Then
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Blue
                    Else
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Red
                    End If
                End If

            ElseIf str기본 = "카드외상매출금액" Then
                strValue = str카드외상매출금액
                If strValue <> "" Then
                    If strValue.Chars(0) = "-" Then
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Blue
                    Else
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Red
                    End If
                End If

            ElseIf str기본 = "외상매입금액" Then
                strValue = str외상매입금액
                ' The colours are the reverse of the sales columns: a negative payable shows red
                ' and a positive one blue.
                If strValue <> "" Then
                    If strValue.Chars(0) = "-" Then
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Red
                    Else
                        spread전체거래처원장.ActiveSheet.Cells(row, col).ForeColor = Color.Blue
                    End If
                End If
            ElseIf str기본 = "외상매출잔액" Then
                strValue = str외상매출잔액
            ElseIf str기본 = "카드외상매출잔액" Then
                strValue = str카드외상매출잔액
            ElseIf str기본 = "외상매입잔액" Then
                strValue = str외상매입잔액
            ElseIf str기본 = "외상잔액" Then
                strValue = ""
                ' Net receivable is the sales balance minus the purchase balance, and the card
                ' balance is left out. For example, 1,000 − 300 gives 700. A zero result leaves
                ' the cell blank.
                Dim d외상잔액 As Double = CDbl(checknull(str외상매출잔액, "D")) - CDbl(checknull(str외상매입잔액, "D"))
                If d외상잔액 <> 0 Then
                    strValue = cls작업환경.format_internal(d외상잔액)
                End If
            Else
                strValue = ""
            End If

            ' Blank values are never written, so a cell keeps any text it already had when its
            ' value is empty.
            If strValue <> "" Then
                spread전체거래처원장.ActiveSheet.Cells(row, col).Text = strValue
            End If

        Next col


    End Sub
    ''' <summary>
    ''' Writes the opening balance from the class's own fields, as loaded by get기초잔액 or set by the
    ''' caller.
    ''' </summary>
    Public Function write기초잔액() As Boolean
        Return write기초잔액(거래처코드, 외상매입대변, 외상매출차변, 카드외상매출차변)
    End Function
    ''' <summary>
    ''' Updates the customer's opening-balance row if one exists and inserts it otherwise. It
    ''' returns False after showing a message box when anything fails.
    ''' </summary>
    Public Function write기초잔액(ByVal str거래처코드 As String,
                                  ByVal d외상매입대변 As Double,
                                  ByVal d외상매출차변 As Double,
                                  ByVal d카드외상매출차변 As Double) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strSQL As String
        Dim ex As Exception

        Try
            cmd = g_odbcConnection.CreateCommand

            ' The command joins g_odbcTrans, so the write belongs to whatever transaction the
            ' caller has open on g_odbcConnection.
            cmd.Transaction = g_odbcTrans

            strSQL = "select * from " & TBLNAME_거래처원장 & " 원장" &
                " where 원장.거래처코드=?" &
                " and 원장.자료종류='" & "1" & "'" &
                " and 원장.거래일자=" & DbManager.cls기준일자종류.get기초일자()

            cmd.CommandText = strSQL
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
            odbcReader = cmd.ExecuteReader
            ' The reader is closed on both branches before the same command is reused, because the
            ' write cannot run while the reader is still open.
            If odbcReader.HasRows Then
                odbcReader.Close()
                ' Only the three opening amounts this method takes are overwritten. The other
                ' debit and credit columns of the row keep their values.
                cmd.CommandText = "update " & TBLNAME_거래처원장 &
                        " set 외상매입대변=" & CStr(d외상매입대변) & ", 외상매출차변=" & CStr(d외상매출차변) &
                        ", 카드외상매출차변=" & CStr(d카드외상매출차변) &
                        " where 자료종류='" & "1" & "'" &
                                  " and 거래일자=" & DbManager.cls기준일자종류.get기초일자() &
                                  " and 거래처코드=?"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
            Else
                odbcReader.Close()
                ' A new row gets zero purchase and sales totals and zero on the opposite sides,
                ' and it is marked not discarded with 'N'.
                cmd.CommandText =
                        "insert into " & TBLNAME_거래처원장 & "(거래처코드, 거래일자, 자료종류" &
                            ", 매입금액, 매출금액" &
                            ", 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변" &
                            ", 카드외상매출차변, 카드외상매출대변, 폐기여부)" &
                        " values (" &
                                  "?" &
                                  ", " & DbManager.cls기준일자종류.get기초일자() & "," &
                                  "'" & "1" & "'" &
                                    ", 0, 0" &
                                    ", 0 " &
                                  ", " & CStr(d외상매입대변) &
                                  ", " & CStr(d외상매출차변) &
                                    ", 0 " &
                                  ", " & CStr(d카드외상매출차변) &
                                    ", 0 " &
                                  ",'N')"
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
            End If

            cmd.ExecuteNonQuery()
            cmd.Dispose()

        Catch exception As Exception
            ' Errors are reported to the user rather than thrown, so callers must check the return
            ' value.
            ex = exception
            result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        ' The reader may still be open if the query failed after ExecuteReader, so it is closed
        ' here whether or not an error occurred.
        If (Not odbcReader Is Nothing) Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        odbcReader = Nothing
        cmd = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Loads the opening balance for the customer held in the class's 거래처코드 field.
    ''' </summary>
    Public Function get기초잔액() As Boolean
        Return get기초잔액(거래처코드)
    End Function
    ''' <summary>
    ''' Fills the balance fields from the opening-balance row. Only the three sides stored by
    ''' write기초잔액 are read, and the opposite sides are always set to zero. With no row, all six
    ''' fields become zero.
    ''' </summary>
    Public Function get기초잔액(ByVal str거래처코드 As String) As Boolean
        Dim result As Boolean = True
        Dim cmd As OdbcCommand
        Dim odbcReader As OdbcDataReader = Nothing
        Dim ex As Exception

        Try
            cmd = g_odbcConnection.CreateCommand
            ' Unlike write기초잔액, this query does not join g_odbcTrans.
            cmd.CommandText = "select * from " & TBLNAME_거래처원장 &
                    " where 거래처코드=?" &
                    " and 자료종류='" & "1" & "'" &
                    " and 거래일자=" & DbManager.cls기준일자종류.get기초일자()
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
            odbcReader = cmd.ExecuteReader
            ' If several rows match, only the first is read.
            If odbcReader.HasRows Then
                odbcReader.Read()

                외상매입차변 = 0
                외상매입대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입대변")), "D"))
                외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출차변")), "D"))
                외상매출대변 = 0
                카드외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드외상매출차변")), "D"))
                카드외상매출대변 = 0
            Else
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0
            End If
            odbcReader.Close()
            cmd.Dispose()

        Catch exception As Exception
            ex = exception
            result = False
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
        End Try
        If (Not odbcReader Is Nothing) Then
            If odbcReader.IsClosed = False Then
                odbcReader.Close()
            End If
        End If
        odbcReader = Nothing
        cmd = Nothing
        Return result

    End Function


    ''' <summary>거래처원장 현잔액 갱신
    '''         날짜조건 없이 갱신. 전체차변,대변 금액 갱신 04/13/2018
    ''' 
    ''' </summary>
    ''' <param name="strSign"></param>
    ''' <param name="str거래처코드"></param>
    ''' <param name="d외상매입차변"></param>
    ''' <param name="d외상매입대변"></param>
    ''' <param name="d외상매출차변"></param>
    ''' <param name="d외상매출대변"></param>
    ''' <param name="d카드외상매출차변"></param>
    ''' <param name="d카드외상매출대변"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 4/8/2014</remarks>
    Public Overloads Function write현잔액(ByVal scrid As String,
                                         ByVal strSign As String) As Boolean
        ' Applies the class's current balance fields under strSign to the customer held in 거래처코드.
        Return write현잔액(scrid,
                           strSign,
                            거래처코드,
                            외상매입차변,
                            외상매입대변,
                            외상매출차변,
                            외상매출대변,
                            카드외상매출차변,
                            카드외상매출대변)
    End Function
    ''' <summary>
    ''' Adds or subtracts each amount to the customer's kind-'4' current-balance row, creating the
    ''' row if needed. It returns True on success; failures reach the caller as exceptions, not as
    ''' False.
    ''' </summary>
    Public Overloads Function write현잔액(ByVal scrid As String,
                                         ByVal strSign As String,
                                         ByVal str거래처코드 As String,
                                         ByVal d외상매입차변 As Double,
                                         ByVal d외상매입대변 As Double,
                                         ByVal d외상매출차변 As Double,
                                         ByVal d외상매출대변 As Double,
                                         ByVal d카드외상매출차변 As Double,
                                         ByVal d카드외상매출대변 As Double) As Boolean

        Dim result As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim loopCount As Integer
        Dim strSQL, strTemp, strWork As String
        Dim ex As Odbc.OdbcException
        Dim exception As Exception
        Dim record유무 As Boolean

        ' Composes a readable description of the requested change, and the end of the method marks
        ' it with success or failure.
        strSQL = "거래처원장 현잔액 갱신" & ": " &
                "누적부호='" & strSign & "'" &
                    ",거래처코드='" & str거래처코드 & "'" &
                        ",외상매입=" & cls작업환경.format_internal(d외상매입차변) & "," &
                                            cls작업환경.format_internal(d외상매입대변) &
                        ",외상매출=" & cls작업환경.format_internal(d외상매출차변) & "," &
                                            cls작업환경.format_internal(d외상매출대변) &
                        ",카드외상매출=" & cls작업환경.format_internal(d카드외상매출차변) & "," &
                                            cls작업환경.format_internal(d카드외상매출대변) &
                    " 에 대한 작업"

        ' loopCount counts ODBC failures for the retry limit below.
        loopCount = 0
        record유무 = True
        Do

            Try
                ' Each attempt starts from a command prepared by setodbcCmd. After a failure,
                ' resetodbcCmd releases it before the next attempt.
                setodbcCmd(odbcCmd, odbcReader)

                odbcCmd.CommandText = "select ID" &
                                " from " & TBLNAME_거래처원장 &
                                " where 거래처코드=?" &
                                " and 자료종류='" & "4" & "'" &
                                " and 거래일자=" & DATE_QT & DbManager.cls기준일자종류.현재고 & DATE_QT
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@거래처코드", str거래처코드)

                odbcReader = odbcCmd.ExecuteReader
                ' record유무 is True when no row exists, so the False branch below updates an
                ' existing row.
                record유무 = (odbcReader.HasRows = False)
                odbcReader.Close()

                If record유무 = False Then
                    strWork = "레코드 갱신"
                    ' Each column becomes "column sign (amount)". The parentheses keep negative
                    ' amounts correct: with strSign "-" and −500, the SQL reads 외상매입차변-(-500),
                    ' which adds 500.
                    odbcCmd.CommandText =
                                  "update " & TBLNAME_거래처원장 &
                                  " set 외상매입차변=외상매입차변" & strSign & "(" & CStr(d외상매입차변) & ")" &
                                  "   , 외상매입대변=외상매입대변" & strSign & "(" & CStr(d외상매입대변) & ")" &
                                  "   , 외상매출차변=외상매출차변" & strSign & "(" & CStr(d외상매출차변) & ")" &
                                  "   , 외상매출대변=외상매출대변" & strSign & "(" & CStr(d외상매출대변) & ")" &
                                  "   , 카드외상매출차변=카드외상매출차변" & strSign & "(" & CStr(d카드외상매출차변) & ")" &
                                  "   , 카드외상매출대변=카드외상매출대변" & strSign & "(" & CStr(d카드외상매출대변) & ")" &
                                  " where 거래처코드=?" &
                                  " and 자료종류='" & "4" & "'" &
                                  " and 거래일자=" & DATE_QT & DbManager.cls기준일자종류.현재고 & DATE_QT
                Else
                    ' For example, strSign "+" and 250 stores 0+(250) = 250, while "-" and 250
                    ' stores −250.
                    strWork = "레코드 추가"
                    ' The insert applies strSign to the amounts against a starting value of zero.
                    odbcCmd.CommandText =
                                "insert into " & TBLNAME_거래처원장 &
                                "(거래처코드, 거래일자, 자료종류, 매입금액, 매출금액, 외상매입차변, 외상매입대변, 외상매출차변, 외상매출대변, 카드외상매출차변, 카드외상매출대변)" &
                                " values (" &
                                        "?" &
                                        ", " & DATE_QT & DbManager.cls기준일자종류.현재고 & DATE_QT &
                                        ",'" & "4" & "'" &
                                        ", 0, 0" &
                                        ", 0" & strSign & "(" & CStr(d외상매입차변) & ")" &
                                        ", 0" & strSign & "(" & CStr(d외상매입대변) & ")" &
                                        ", 0" & strSign & "(" & CStr(d외상매출차변) & ")" &
                                        ", 0" & strSign & "(" & CStr(d외상매출대변) & ")" &
                                        ", 0" & strSign & "(" & CStr(d카드외상매출차변) & ")" &
                                        ", 0" & strSign & "(" & CStr(d카드외상매출대변) & ")" & ")"
                End If
                ' Both statements use one placeholder for the customer code, so the parameter is
                ' rebuilt after the text changes.
                odbcCmd.Parameters.Clear()
                odbcCmd.Parameters.AddWithValue("@거래처코드", str거래처코드)
                odbcCmd.ExecuteNonQuery()
                ' A successful write leaves the loop, which is the only normal exit.
                Exit Do


            Catch ex
                ' ODBC errors are retried. The fourth failure raises loopCount to 4 and throws, so
                ' there are at most four attempts.
                resetodbcCmd(odbcCmd, odbcReader)
                loopCount += 1
                If loopCount > 3 Then
                    result = False
                    strTemp = "네트워크 또는 DB관련 오류가 발생되었습니다."
                    Throw New Exception(strTemp & vbCrLf & ex.ToString)
                End If

            Catch exception
                ' Any error that is not an ODBC error is wrapped and thrown at once, without a
                ' retry.
                result = False
                resetodbcCmd(odbcCmd, odbcReader)
                strTemp = "오류가 발생되었습니다."
                Throw New Exception(strTemp & vbCrLf & exception.ToString)
            End Try
        Loop
        ' Releases the command and reader after the successful pass.
        resetodbcCmd(odbcCmd, odbcReader)

        If result = True Then
            strSQL &= " 성공."
        Else
            strSQL &= " 실패."
        End If

        Return result

    End Function

    ''' <summary>
    ''' Loads the current balance for the customer held in the class's 거래처코드 field.
    ''' </summary>
    Public Function get현잔액() As Boolean
        Return get현잔액(거래처코드)
    End Function
    ''' <summary>
    ''' Fills all six debit and credit fields from the customer's kind-'4' current-balance row, or
    ''' sets them to zero when there is none. Errors are rethrown after the command is reset.
    ''' </summary>
    Public Function get현잔액(ByVal str거래처코드 As String) As Boolean
        Dim result As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim ex As Exception

        Try
            setodbcCmd(odbcCmd, odbcReader)
            ' This matches the same row that write현잔액 updates or inserts, using the 현재고 date
            ' quoted with DATE_QT.
            odbcCmd.CommandText =
                "select * from " & TBLNAME_거래처원장 &
                " where 거래처코드=?" &
                " and 자료종류='" & "4" & "'" &
                " and 거래일자=" & DATE_QT & DbManager.cls기준일자종류.현재고 & DATE_QT
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@거래처코드", str거래처코드)

            odbcReader = odbcCmd.ExecuteReader
            ' If several rows match, only the first is read.
            If odbcReader.HasRows Then
                odbcReader.Read()

                외상매입차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입차변")), "D"))
                외상매입대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입대변")), "D"))
                외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출차변")), "D"))
                외상매출대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출대변")), "D"))
                카드외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드외상매출차변")), "D"))
                카드외상매출대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드외상매출대변")), "D"))
            Else
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0
            End If
            odbcReader.Close()
        Catch exception As Exception
            ex = exception
            result = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try

        resetodbcCmd(odbcCmd, odbcReader)

        Return result
    End Function

    ''' <summary>거래처원장 현잔액 분할계산 조회:
    '''     기초+현재액 계산. 중간단계(1차 이전)는 미계산. 04/13/2018
    ''' </summary>
    ''' <param name="str거래처코드"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function get현잔액집계() As Boolean
        ' Totals the ledger for the customer held in the class's 거래처코드 field.
        Return get현잔액집계(거래처코드)
    End Function
    ''' <summary>
    ''' Sums purchases, sales and all debit and credit columns for one customer over the 기초 to 현재
    ''' date range, counting only rows not marked discarded. The totals overwrite the class fields,
    ''' including 매입금액 and 매출금액, which the other getters leave unchanged.
    ''' </summary>
    Public Function get현잔액집계(ByVal str거래처코드 As String) As Boolean
        Dim result As Boolean = True
        Dim odbcCmd As OdbcCommand = Nothing
        Dim odbcReader As OdbcDataReader = Nothing
        Dim strDateDelimiterChar As String
        Dim ex As Exception

        Try
            ' Dates here are wrapped in the configured delimiter character, whereas the other
            ' methods use DATE_QT.
            strDateDelimiterChar = g_작업환경.str날짜구분문자

            setodbcCmd(odbcCmd, odbcReader)
            ' 자료종류 is compared as a string, so codes sorting at or below '1' are included, while
            ' the kind-'4' current-balance row is not.
            odbcCmd.CommandText = "select sum(매입금액) as 매입금액합계, sum(매출금액) as 매출금액합계 " &
                ", sum(외상매입차변) as 외상매입차변합계, sum(외상매입대변) as 외상매입대변합계 " &
                ", sum(외상매출차변) as 외상매출차변합계, sum(외상매출대변) as 외상매출대변합계 " &
                ", sum(카드외상매출차변) as 카드외상매출차변합계, sum(카드외상매출대변) as 카드외상매출대변합계" &
                " from " & TBLNAME_거래처원장 &
                " where 거래처코드=?" &
                " and 자료종류 <= '" & "1" & "'" &
                " and 거래일자 >=" & strDateDelimiterChar & DbManager.cls기준일자종류.기초 & strDateDelimiterChar &
                " and 거래일자 <=" & strDateDelimiterChar & DbManager.cls기준일자종류.현재 & strDateDelimiterChar &
                " and 폐기여부='N'"
            odbcCmd.Parameters.Clear()
            odbcCmd.Parameters.AddWithValue("@거래처코드", str거래처코드)

            odbcReader = odbcCmd.ExecuteReader
            ' An aggregate without GROUP BY returns one row even when nothing matches, so empty
            ' sums arrive as NULL and pass through checknull.
            If odbcReader.HasRows Then
                odbcReader.Read()
                매입금액 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매입금액합계")), "D"))
                매출금액 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("매출금액합계")), "D"))
                외상매입차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입차변합계")), "D"))
                외상매입대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매입대변합계")), "D"))
                외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출차변합계")), "D"))
                외상매출대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("외상매출대변합계")), "D"))
                카드외상매출차변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드외상매출차변합계")), "D"))
                카드외상매출대변 = CDbl(checknull(odbcReader.GetValue(odbcReader.GetOrdinal("카드외상매출대변합계")), "D"))
            Else
                매입금액 = 0
                매출금액 = 0
                외상매입차변 = 0
                외상매입대변 = 0
                외상매출차변 = 0
                외상매출대변 = 0
                카드외상매출차변 = 0
                카드외상매출대변 = 0
            End If
            odbcReader.Close()
            odbcCmd.Dispose()

        Catch exception As Exception
            ex = exception
            result = False
            resetodbcCmd(odbcCmd, odbcReader)
            Throw New Exception(ex.ToString)
        End Try
        ' resetodbcCmd runs after the explicit Dispose on the success path and also on the error
        ' path before the rethrow.
        resetodbcCmd(odbcCmd, odbcReader)
        Return result

    End Function

End Class
