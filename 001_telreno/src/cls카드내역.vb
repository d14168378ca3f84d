Imports System.Data.Odbc

''' <summary>
''' Card lines (카드내역). A card sale or purchase writes a 거래 line (거래금액); the receipt that
''' settles card sales writes an 입출금 line (입출금액) and marks the sale lines it settled with
''' 입출금여부 'Y' and the settling voucher in 관련일자/관련전표번호 (관련전표종류 is kept in memory only). With several cards in
''' use (not b단일카드사용), a voucher's lines are prepared in 카드내역_임시 and copied when posted.
''' </summary>
Public Class cls카드내역

    ''' <summary>
    ''' Every statement in the class joins this shared, writable name into its SQL, so changing it
    ''' redirects all reads and writes of the posted lines.
    ''' </summary>
    Public Shared TBLNAME_카드내역 As String = "카드내역"
    ''' <summary>
    ''' Only the temporary-line paths use this table: deleteRows, copyRows and write전표2카드내역임시레코드.
    ''' </summary>
    Public Shared TBLNAME_카드내역임시 As String = "카드내역_임시"

    ''' <summary>
    ''' insertSQL and copyRows both use this list. Its 18 columns must stay in the same order as the
    ''' 18 placeholders of insertSQL and the 18 values of values(). ID and the joined display fields
    ''' are deliberately left out.
    ''' </summary>
    Private Const 필드목록 As String = "거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" _
                                   & ", 거래금액, 입출금액, 카드수수료율, 카드수수료, 입출금여부, 관련일자, 관련전표번호, 비고, 폐기여부"

    ''' <summary>
    ''' Instance methods pass this to disErrMsg when they report an error.
    ''' </summary>
    Public scrid As String

    ''' <summary>
    ''' The key of update입출금관련 and update폐기여부. read레코드 sets it to 0 first and leaves it there when
    ''' no row matches, so check it before updating.
    ''' </summary>
    Public ID As Integer
    Public 거래일자 As Date
    ''' <summary>
    ''' "0" is the 거래 code of cls자료종류. deleteRows, copyRows and the readers filter on this value.
    ''' </summary>
    Public 자료종류 As String = "0"
    Public 전표번호 As Integer
    Public 전표종류 As String = ""
    Public 거래처코드 As String = ""
    ''' <summary>
    ''' 거래처명, 카드명 and 계좌번호 are filled from the joins in read레코드 and are never written back. 필드목록
    ''' does not contain them.
    ''' </summary>
    Public 거래처명 As String = ""
    Public 카드구분 As String = ""
    Public 카드번호 As String = ""
    Public 카드명 As String = ""
    Public 거래은행명 As String = ""
    Public 계좌번호 As String = ""
    Public 카드거래종류 As String = ""
    Public 적요 As String = ""
    Public 거래금액 As Double
    Public 입출금액 As Double
    Public 정액수수료 As Double
    Public 카드수수료율 As Double
    Public 카드수수료 As Double
    Public 입출금여부 As String = "N"
    ''' <summary>
    ''' A year of 1 (Nothing) means "no settling voucher". dateValue stores it as NULL.
    ''' </summary>
    Public 관련일자 As Date
    Public 관련전표번호 As Integer
    Public 관련전표종류 As String = ""
    Public 비고 As String = ""
    Public 폐기여부 As String = "N"

    ''' <summary>
    ''' A blank screen id is enough when the object only carries values, as in write전표2카드내역임시레코드.
    ''' </summary>
    Public Sub New(ByVal scr_id As String)
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Parameters are positional "?" markers, so they bind in call order. A Nothing value is sent
    ''' as an empty string, not NULL.
    ''' </summary>
    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As Object)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("?", value)
    End Sub

    ''' <summary>
    ''' A date of year 1 means "none" and is stored as NULL.
    ''' </summary>
    Private Shared Function dateValue(ByVal d As Date) As Object
        ' Any date of year 1 becomes NULL. Other dates lose their time of day, so a value at 14:30
        ' is stored at midnight.
        If d.Year = 1 Then Return DBNull.Value
        Return d.Date
    End Function

    ''' <summary>
    ''' The table name is the only variable part, so one statement serves both the posted and the
    ''' temporary table.
    ''' </summary>
    Private Shared Function insertSQL(ByVal strTable As String) As String
        Return "INSERT INTO " & strTable & " (" & 필드목록 & ") VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
    End Function

    ' The insertSQL values of o, in order.
    Private Shared Function values(ByVal o As cls카드내역) As Object()
        ' 거래일자 is cut to its date so it matches the date-only WHERE clauses elsewhere. 관련일자 goes
        ' through dateValue, so an unset link is stored as NULL.
        Return New Object() {o.거래일자.Date, o.자료종류, o.전표번호, o.전표종류, o.거래처코드, o.카드구분,
                             o.카드번호, o.카드거래종류, o.적요, o.거래금액, o.입출금액, o.카드수수료율,
                             o.카드수수료, o.입출금여부, dateValue(o.관련일자), o.관련전표번호, o.비고, o.폐기여부}
    End Function

    ''' <summary>
    ''' Removes only the voucher's 거래 (자료종류 '0') lines, matched on the date without time. Rows of
    ''' other 자료종류 with the same date and number stay.
    ''' </summary>
    Private Shared Function deleteRows(ByVal strTable As String, ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return DbManager.executeSQL("DELETE FROM " & strTable & " WHERE 거래일자=? AND 전표번호=? AND 자료종류='0'", dt거래일자.Date, n전표번호)
    End Function

    ''' <summary>
    ''' Copies a voucher's 거래 lines between the two tables and can give them a new voucher number.
    ''' Nothing here deletes lines already in the target first.
    ''' </summary>
    Private Shared Function copyRows(ByVal strFrom As String, ByVal strTo As String, ByVal dt거래일자 As Date, _
                                     ByVal n원본전표번호 As Integer, ByVal n대상전표번호 As Integer) As Boolean
        ' The select list repeats 필드목록 with a "?" in place of 전표번호. Because of that, the first
        ' bound value is the target number, then the date, then the source number, and that order
        ' must match the arguments below.
        Return DbManager.executeSQL("INSERT INTO " & strTo & " (" & 필드목록 & ")" _
                                  & " SELECT 거래일자, 자료종류, ?, 전표종류, 거래처코드, 카드구분, 카드번호, 카드거래종류, 적요" _
                                  & ", 거래금액, 입출금액, 카드수수료율, 카드수수료, 입출금여부, 관련일자, 관련전표번호, 비고, 폐기여부" _
                                  & " FROM " & strFrom & " WHERE 거래일자=? AND 전표번호=? AND 자료종류='0'",
                                    n대상전표번호, dt거래일자.Date, n원본전표번호)
    End Function

    ''' <summary>
    ''' Deletes every posted 거래 line of the voucher, whatever its card.
    ''' </summary>
    Public Function delete카드내역레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return deleteRows(TBLNAME_카드내역, dt거래일자, n전표번호)
    End Function

    Public Shared Function delete카드내역임시레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return deleteRows(TBLNAME_카드내역임시, dt거래일자, n전표번호)
    End Function

    ''' <summary>
    ''' Prepares a revised voucher: the posted lines of the old number become temporary lines of the
    ''' new number.
    ''' </summary>
    Public Shared Function copy카드내역레코드(ByVal dt거래일자 As Date, ByVal n이전전표번호 As Integer, ByVal n신규전표번호 As Integer) As Boolean
        ' The posted lines under the old number stay as they are. Only copies are created in the
        ' temporary table.
        Return copyRows(TBLNAME_카드내역, TBLNAME_카드내역임시, dt거래일자, n이전전표번호, n신규전표번호)
    End Function

    ''' <summary>
    ''' Posts the temporary lines of obj's voucher.
    ''' </summary>
    Public Function copy카드내역임시레코드(ByVal obj As cls카드내역) As Boolean
        ' Source and target number are the same. The temporary lines are not removed by this call.
        Return copyRows(TBLNAME_카드내역임시, TBLNAME_카드내역, obj.거래일자, obj.전표번호, obj.전표번호)
    End Function

    ''' <summary>
    ''' Writes one posted line. 추가 always inserts; 갱신 replaces the voucher's line for the card.
    ''' </summary>
    Public Function write카드내역레코드(ByVal obj As cls카드내역, ByVal str기록방법 As String) As Boolean
        ' Any value other than 추가 deletes first. The delete also matches 자료종류, 카드구분 and 카드번호, so
        ' the voucher's lines for other cards survive.
        If str기록방법 <> DbManager.cls기록종류.추가 Then
            DbManager.executeSQL("DELETE FROM " & TBLNAME_카드내역 & " WHERE 거래일자=? AND 전표번호=? AND 자료종류=? AND 카드구분=? AND 카드번호=?",
                                 obj.거래일자.Date, obj.전표번호, obj.자료종류, obj.카드구분, obj.카드번호)
        End If
        ' Only the insert's result is returned. The outcome of the delete above is ignored.
        Return DbManager.executeSQL(insertSQL(TBLNAME_카드내역), values(obj))
    End Function

    ''' <summary>
    ''' Writes the voucher's card line as a temporary line: a card sale or purchase (거래) its card
    ''' amount as 거래금액; the settling line of a card receipt voucher the voucher total (deposit plus
    ''' fee) as 입출금액, linked to the card sale it settles.
    ''' </summary>
    Public Shared Function write전표2카드내역임시레코드(ByVal 전표 As cls전표, ByVal str기록방법 As String, _
                                                  ByVal dt관련일자 As Date, ByVal n관련전표번호 As Integer, _
                                                  ByVal str관련전표종류 As String, ByVal str입출금여부 As String) As Boolean
        ' A scratch object that only collects the values for values(o).
        Dim o As New cls카드내역("")

        o.거래일자 = 전표.거래일자
        o.전표번호 = 전표.전표번호
        o.전표종류 = 전표.전표종류
        o.거래처코드 = 전표.거래처코드
        o.카드구분 = 전표.카드구분
        o.카드번호 = 전표.카드번호
        o.카드거래종류 = 전표.카드거래종류
        o.적요 = 전표.적요
        ' Exactly one amount is set and the other stays 0. A 거래 voucher with 카드금액 100,000 stores
        ' 거래금액 100,000. A receipt with 합계금액 100,000 stores 입출금액 100,000 and 거래금액 0.
        If 전표.카드거래종류 = cls카드거래종류.거래 Then o.거래금액 = 전표.카드금액 Else o.입출금액 = 전표.합계금액
        o.카드수수료율 = 전표.카드수수료율
        o.카드수수료 = 전표.카드수수료
        ' These four arguments link the settling line to the sale it settles. 관련전표종류 is kept only
        ' on the object.
        o.입출금여부 = str입출금여부
        o.관련일자 = dt관련일자
        o.관련전표번호 = n관련전표번호
        o.관련전표종류 = str관련전표종류
        o.비고 = 전표.비고

        ' Here the delete removes every temporary line of the voucher, not just the matching card.
        ' After a 갱신, the voucher therefore holds only the line inserted next.
        If str기록방법 <> DbManager.cls기록종류.추가 Then
            DbManager.executeSQL("DELETE FROM " & TBLNAME_카드내역임시 & " WHERE 거래일자=? AND 전표번호=?", o.거래일자.Date, o.전표번호)
        End If
        Return DbManager.executeSQL(insertSQL(TBLNAME_카드내역임시), values(o))
    End Function

    ''' <summary>
    ''' Reads the line with this ID, with its partner name, card name and the card's settlement
    ''' account (the deposit account). When it is missing, the fields are cleared (거래일자 year 1) and
    ''' the result is still True.
    ''' </summary>
    Public Function get카드내역레코드() As Boolean
        ' Looks up by ID only, so it finds lines of any 자료종류.
        Return read레코드(" WHERE 내역.ID=?", ID)
    End Function

    ''' <summary>
    ''' Reads the card line of a voucher, as get카드내역레코드 does. With no card line, ID stays 0.
    ''' </summary>
    Public Function get레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        ' If a voucher has several card lines, only the first row the reader returns is loaded.
        Return read레코드(" WHERE 내역.거래일자=? AND 내역.전표번호=? AND 내역.자료종류='0'", dt거래일자.Date, n전표번호)
    End Function

    ''' <summary>
    ''' keys must be given in the same order as the "?" markers in strWhere.
    ''' </summary>
    Private Function read레코드(ByVal strWhere As String, ByVal ParamArray keys() As Object) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            ' The fields are cleared before the query, so a lookup that finds nothing leaves an
            ' empty object and ID 0.
            ID = 0
            거래일자 = Nothing : 전표번호 = 0 : 전표종류 = "" : 거래처코드 = "" : 거래처명 = ""
            카드명 = "" : 계좌번호 = "" : 거래금액 = 0 : 입출금액 = 0 : 카드수수료율 = 0 : 카드수수료 = 0
            입출금여부 = "N" : 관련일자 = Nothing : 관련전표번호 = 0 : 관련전표종류 = "" : 폐기여부 = "N"

            ' The partner master's column names come from configuration. They are joined into the
            ' SQL text, not bound as parameters.
            Dim fld As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보

            Call DbManager.setodbcCmd(cmd, dr)
            ' LEFT JOINs keep the line even when its partner or card row is missing, in which case
            ' those names come back empty. The card's 계좌번호 is read below under the alias 카드계좌번호.
            cmd.CommandText = "SELECT 내역.*, 거래처." & fld.거래처명 & " AS 거래처명, 카드.카드명, 카드.계좌번호 AS 카드계좌번호" _
                            & " FROM " & TBLNAME_카드내역 & " 내역" _
                            & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 내역.거래처코드=거래처." & fld.거래처코드 _
                            & " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " 카드 ON 내역.카드구분=카드.카드구분 AND 내역.카드번호=카드.카드번호" _
                            & strWhere
            For Each key As Object In keys
                addParam(cmd, key)
            Next
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                ID = CInt(cls공통.checknull(dr("ID"), "N"))
                거래일자 = CDate(dr("거래일자"))
                자료종류 = Trim(cls공통.checknull(dr("자료종류"), "S"))
                전표번호 = CInt(cls공통.checknull(dr("전표번호"), "N"))
                전표종류 = Trim(cls공통.checknull(dr("전표종류"), "S"))
                거래처코드 = Trim(cls공통.checknull(dr("거래처코드"), "S"))
                거래처명 = Trim(cls공통.checknull(dr("거래처명"), "S"))
                카드구분 = Trim(cls공통.checknull(dr("카드구분"), "S"))
                카드번호 = Trim(cls공통.checknull(dr("카드번호"), "S"))
                카드명 = Trim(cls공통.checknull(dr("카드명"), "S"))
                계좌번호 = Trim(cls공통.checknull(dr("카드계좌번호"), "S"))
                카드거래종류 = Trim(cls공통.checknull(dr("카드거래종류"), "S"))
                적요 = cls공통.checknull(dr("적요"), "S")
                거래금액 = cls공통.checknull(dr("거래금액"), "D")
                입출금액 = cls공통.checknull(dr("입출금액"), "D")
                카드수수료율 = cls공통.checknull(dr("카드수수료율"), "D")
                카드수수료 = cls공통.checknull(dr("카드수수료"), "D")
                입출금여부 = Trim(cls공통.checknull(dr("입출금여부"), "S"))
                ' A NULL link leaves 관련일자 at year 1, which dateValue turns back into NULL on the
                ' next write.
                If Not IsDBNull(dr("관련일자")) Then 관련일자 = CDate(dr("관련일자"))
                관련전표번호 = CInt(cls공통.checknull(dr("관련전표번호"), "N"))
                비고 = cls공통.checknull(dr("비고"), "S")
                폐기여부 = Trim(cls공통.checknull(dr("폐기여부"), "S"))
            End If
            dr.Close()

            ' Still True when no row matched. Callers tell the two cases apart by ID.
            bRtn = True
        Catch ex As Exception
            ' On failure the error is shown and False is returned. Fields already read keep their
            ' new values.
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Marks this line (by ID) as settled by the given voucher, or, with "N" and year-1 date, as
    ''' not settled. The amount and fee settled are stored with it.
    ''' </summary>
    Public Function update입출금관련(ByVal dt관련일자 As Date, ByVal n관련전표번호 As Integer, _
                                      ByVal str관련전표종류 As String, ByVal str입출금여부 As String) As Boolean
        ' 입출금액, 카드수수료율 and 카드수수료 are written from this object's current fields. Set them, or read
        ' the line, before calling.
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "UPDATE " & TBLNAME_카드내역 & " SET 관련일자=?, 관련전표번호=?, 입출금여부=?" _
                            & ", 입출금액=?, 카드수수료율=?, 카드수수료=? WHERE ID=?"
            ' Passing "N" with a year-1 date clears the link: 관련일자 becomes NULL.
            addParam(cmd, dateValue(dt관련일자))
            addParam(cmd, n관련전표번호)
            addParam(cmd, str입출금여부)
            addParam(cmd, 입출금액)
            addParam(cmd, 카드수수료율)
            addParam(cmd, 카드수수료)
            ' ID is bound last because the WHERE comes last in the statement.
            addParam(cmd, ID)
            ' The number of affected rows is not checked. ID 0 or an unknown ID updates nothing
            ' and still returns True.
            cmd.ExecuteNonQuery()

            관련일자 = dt관련일자
            관련전표번호 = n관련전표번호
            관련전표종류 = str관련전표종류
            입출금여부 = str입출금여부
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Discards (True) or restores (False) the line with this ID.
    ''' </summary>
    Public Function update폐기여부(ByVal b폐기여부 As Boolean) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "UPDATE " & TBLNAME_카드내역 & " SET 폐기여부=? WHERE ID=?"
            ' The same "Y"/"N" value is copied into the field once the update has run.
            addParam(cmd, If(b폐기여부, "Y", "N"))
            addParam(cmd, ID)
            cmd.ExecuteNonQuery()
            폐기여부 = If(b폐기여부, "Y", "N")
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' The card balance from 1 January of the date's year: card sales and purchases (거래금액) less
    ''' what their settling lines received or paid (입출금액), up to the date (b당일포함) or the day
    ''' before. Empty 카드구분/카드번호 take every card; b판매 limits it to sales cards.
    ''' </summary>
    Public Function get집계잔액(ByVal str카드구분 As String, ByVal str카드번호 As String, ByVal dt기준일자 As Date, _
                                ByRef d잔액 As Double, ByVal b당일포함 As Boolean, ByVal b판매 As Boolean) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            ' The balance is reset first, so a failure returns 0 along with False.
            d잔액 = 0
            Call DbManager.setodbcCmd(cmd, dr)
            ' 입출금 lines subtract what they received or paid, and all other lines add their 거래금액.
            ' Example: a sale of 100,000 and its receipt of 97,000 deposit plus 3,000 fee (입출금액
            ' 100,000) net to 0.
            Dim strSQL As String = "SELECT SUM(CASE WHEN 카드거래종류=? THEN -입출금액 ELSE 거래금액 END) AS 잔액" _
                                 & " FROM " & TBLNAME_카드내역 _
                                 & " WHERE 자료종류<='1' AND 폐기여부='N' AND 거래일자>=?"
            ' Each addParam follows the "?" it belongs to as the SQL grows. Reordering the appends
            ' without the parameters would bind the wrong values.
            addParam(cmd, cls카드거래종류.입출금)
            ' Rows dated before 1 January of the date's year are not counted, whatever their 자료종류.
            addParam(cmd, New Date(dt기준일자.Year, 1, 1))
            ' With b당일포함, lines on the date itself count (<=). Without it, the sum stops at the
            ' day before (<).
            strSQL = strSQL & If(b당일포함, " AND 거래일자<=?", " AND 거래일자<?")
            addParam(cmd, dt기준일자.Date)
            ' b판매 takes precedence over str카드구분, which is then ignored.
            If b판매 Then
                strSQL = strSQL & " AND 카드구분=?"
                addParam(cmd, cls카드구분.판매)
            ElseIf str카드구분 <> "" Then
                strSQL = strSQL & " AND 카드구분=?"
                addParam(cmd, str카드구분)
            End If
            If str카드번호 <> "" Then
                strSQL = strSQL & " AND 카드번호=?"
                addParam(cmd, str카드번호)
            End If
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            ' SUM over no matching rows yields NULL in SQL, so the value goes through checknull.
            If dr.Read() Then d잔액 = cls공통.checknull(dr("잔액"), "D")
            dr.Close()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Lists the card sales (판매 cards, 거래 lines) for the card dialog. b전체 shows settled and
    ''' unsettled lines, otherwise b입금 picks settled or unsettled ones; b폐기 shows the discarded
    ''' lines. With 검색조건.b당일입금 the lines settled on 시작일자 are shown, otherwise the sales
    ''' between 시작일자 and 종료일자. The search word looks in 카드번호, 적요, 비고, 거래처코드, 카드명,
    ''' 은행명, 거래처명 and 상호. The count and totals go back into 검색조건.
    ''' </summary>
    Public Function loadSpread카드매출리스트(ByRef spread As FarPoint.Win.Spread.FpSpread, ByVal strFieldArray() As String, _
                                            ByVal COL_COUNT As Integer, ByRef 검색조건 As cls카드내역검색조건, _
                                            ByVal b전체 As Boolean, ByVal b입금 As Boolean, _
                                            ByVal str정렬필드 As String, ByVal b폐기 As Boolean) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim adapter As New OdbcDataAdapter
        Dim dt As New DataTable
        Dim bRtn As Boolean = False

        Try
            ' The sheet and the totals are cleared before the query check, so a refused query
            ' leaves an empty list.
            spread.ActiveSheet.RowCount = 0
            검색조건.initResult()

            ' Returns before any command is set up, so nothing needs resetting.
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Dim fld As cls거래처마스터_필드정보 = g_작업환경.m_cls거래처마스터_필드정보

            Call DbManager.setodbcCmd(cmd, dr)
            ' The bank is reached through the card's 거래은행코드. 정액수수료 also comes from the card, not
            ' the line.
            Dim strSQL As String = "SELECT 내역.*, 카드.카드명, 카드.정액수수료, 은행.은행명, 은행.은행코드" _
                                 & ", 거래처." & fld.거래처명 & " AS 거래처명" _
                                 & " FROM " & TBLNAME_카드내역 & " 내역" _
                                 & " LEFT JOIN " & cls신용카드.TBLNAME_신용카드 & " 카드 ON 내역.카드구분=카드.카드구분 AND 내역.카드번호=카드.카드번호" _
                                 & " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행 ON 카드.거래은행코드=은행.은행코드" _
                                 & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처 ON 내역.거래처코드=거래처." & fld.거래처코드 _
                                 & " WHERE 내역.자료종류='0' AND 내역.카드구분=? AND 내역.카드거래종류=? AND 내역.폐기여부=?"
            addParam(cmd, cls카드구분.판매)
            addParam(cmd, cls카드거래종류.거래)
            addParam(cmd, If(b폐기, "Y", "N"))
            ' In this mode the filter is on the settlement date (관련일자 = 시작일자). 종료일자, b전체 and b입금
            ' are then ignored.
            If 검색조건.b당일입금 Then
                strSQL = strSQL & " AND 내역.입출금여부='Y' AND 내역.관련일자=?"
                addParam(cmd, 검색조건.시작일자.Date)
            Else
                strSQL = strSQL & " AND 내역.거래일자>=? AND 내역.거래일자<=?"
                addParam(cmd, 검색조건.시작일자.Date)
                addParam(cmd, 검색조건.종료일자.Date)
                If Not b전체 Then
                    strSQL = strSQL & " AND 내역.입출금여부=?"
                    addParam(cmd, If(b입금, "Y", "N"))
                End If
            End If
            ' The card filter applies only when both 카드구분 and 카드번호 are given.
            If 검색조건.카드구분 <> "" And 검색조건.카드번호 <> "" Then
                strSQL = strSQL & " AND 내역.카드구분=? AND 내역.카드번호=?"
                addParam(cmd, 검색조건.카드구분)
                addParam(cmd, 검색조건.카드번호)
            End If
            If 검색조건.검색어 <> "" Then
                ' The word is wrapped in %, so any % or _ it contains also acts as a LIKE
                ' wildcard.
                Dim str검색어 As String = "%" & 검색조건.검색어 & "%"
                strSQL = strSQL & " AND (내역.카드번호 LIKE ? OR 내역.적요 LIKE ? OR 내역.비고 LIKE ? OR 내역.거래처코드 LIKE ?" _
                                & " OR 카드.카드명 LIKE ? OR 은행.은행명 LIKE ? OR 거래처." & fld.거래처명 & " LIKE ?"
                ' Seven bindings for the seven LIKE markers in the condition above.
                For i As Integer = 1 To 7
                    addParam(cmd, str검색어)
                Next
                ' The 상호 condition is added only when the partner master has such a column.
                If fld.상호 <> "" Then
                    strSQL = strSQL & " OR 거래처." & fld.상호 & " LIKE ?"
                    addParam(cmd, str검색어)
                End If
                ' Closes the OR group so the AND filters before it still apply to every match.
                strSQL = strSQL & ")"
            End If
            ' Any sort field other than 거래일자 gives the card-number order.
            If str정렬필드 = "거래일자" Then
                strSQL = strSQL & " ORDER BY 내역.거래일자, 내역.전표번호"
            Else
                strSQL = strSQL & " ORDER BY 내역.카드번호, 내역.거래일자, 내역.전표번호"
            End If

            cmd.CommandText = strSQL
            ' The adapter runs cmd with the parameters bound above. The reader dr is not used for
            ' this list.
            adapter.SelectCommand = cmd
            adapter.Fill(dt)

            With spread.ActiveSheet
                .RowCount = dt.Rows.Count
                Dim i As Integer = 0
                For Each row As DataRow In dt.Rows
                    Dim b입금여부 As Boolean = (Trim(cls공통.checknull(row("입출금여부"), "S")) = "Y")
                    Dim b폐기여부 As Boolean = (Trim(cls공통.checknull(row("폐기여부"), "S")) = "Y")
                    Dim d거래금액 As Double = cls공통.checknull(row("거래금액"), "D")
                    Dim d수수료율 As Double = cls공통.checknull(row("카드수수료율"), "D")
                    Dim d정액수수료 As Double = cls공통.checknull(row("정액수수료"), "D")
                    Dim d수수료 As Double
                    Dim d입금예정액 As Double
                    ' For settled lines the stored fee and received amount are shown. d입금액 adds
                    ' the gross sale, d실입금액 the net amount received.
                    If b입금여부 Then
                        d수수료 = cls공통.checknull(row("카드수수료"), "D")
                        d입금예정액 = cls공통.checknull(row("입출금액"), "D")
                        검색조건.d입금액 += d거래금액
                        검색조건.d실입금액 += d입금예정액
                    Else
                        ' For unsettled lines the fee is estimated: the card's flat fee if set,
                        ' otherwise the rate. Example: 100,000 at 2.5 gives 2,500 and an expected
                        ' deposit of 97,500, added to d미입금액 at the gross 100,000.
                        If d정액수수료 <> 0 Then
                            d수수료 = d정액수수료
                        Else
                            d수수료 = cls작업환경.round_internal(d거래금액 * (d수수료율 / 100))
                        End If
                        d입금예정액 = d거래금액 - d수수료
                        검색조건.d미입금액 += d거래금액
                    End If

                    ' strFieldArray names what each column shows. Names not listed below leave the
                    ' cell empty.
                    For c As Integer = 0 To COL_COUNT - 1
                        Dim strText As String = ""
                        Select Case strFieldArray(c)
                            Case "입금여부", "이전입금여부"
                                strText = b입금여부.ToString()
                            Case "폐기여부", "이전폐기여부"
                                strText = b폐기여부.ToString()
                            Case "카드사"
                                ' Cells hold "name=code" text, here card name, 카드구분 and 카드번호
                                ' joined by "=".
                                strText = Trim(cls공통.checknull(row("카드명"), "S")) & "=" & Trim(cls공통.checknull(row("카드구분"), "S")) _
                                        & "=" & Trim(cls공통.checknull(row("카드번호"), "S"))
                            Case "거래은행"
                                If Trim(cls공통.checknull(row("은행명"), "S")) <> "" Then
                                    strText = Trim(cls공통.checknull(row("은행명"), "S")) & "=" & Trim(cls공통.checknull(row("은행코드"), "S"))
                                End If
                            Case "거래일자"
                                strText = CDate(row("거래일자")).ToShortDateString()
                            Case "거래처"
                                strText = Trim(cls공통.checknull(row("거래처명"), "S")) & "=" & Trim(cls공통.checknull(row("거래처코드"), "S"))
                            Case "비고"
                                strText = cls공통.checknull(row("비고"), "S")
                            Case "거래금액"
                                strText = cls작업환경.format_internal(d거래금액)
                            Case "카드수수료율"
                                strText = CStr(d수수료율)
                            Case "정액수수료"
                                strText = cls작업환경.format_internal(d정액수수료)
                            Case "입금예정액"
                                strText = cls작업환경.format_internal(d입금예정액)
                            Case "예정수수료"
                                strText = cls작업환경.format_internal(d수수료)
                            Case "입금액"
                                If b입금여부 Then strText = cls작업환경.format_internal(cls공통.checknull(row("입출금액"), "D"))
                            Case "수수료"
                                If b입금여부 Then strText = cls작업환경.format_internal(cls공통.checknull(row("카드수수료"), "D"))
                            Case "입금일자"
                                If Not IsDBNull(row("관련일자")) Then strText = CDate(row("관련일자")).ToShortDateString()
                            Case "입금전표"
                                If CInt(cls공통.checknull(row("관련전표번호"), "N")) <> 0 Then strText = CStr(row("관련전표번호"))
                            Case "매출전표"
                                strText = CStr(cls공통.checknull(row("전표번호"), "N"))
                            Case "전표종류"
                                strText = Trim(cls공통.checknull(row("전표종류"), "S"))
                            Case "ID"
                                strText = CStr(cls공통.checknull(row("ID"), "N"))
                        End Select
                        ' Only the current 입금여부 and 폐기여부 columns receive the value through
                        ' Formula. Their 이전 copies and every other column get Text.
                        If strFieldArray(c) = "입금여부" Or strFieldArray(c) = "폐기여부" Then
                            .Cells(i, c).Formula = strText
                        Else
                            .Cells(i, c).Text = strText
                        End If
                    Next
                    ' Settled lines are highlighted in pink.
                    If b입금여부 Then .Rows(i).BackColor = Color.FromArgb(255, 192, 192)
                    i += 1
                Next
                검색조건.n자료개수 = i
            End With

            bRtn = True
        Catch ex As Exception
            ' Rows and totals filled before the error stay on the sheet, and False is returned.
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
