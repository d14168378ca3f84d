Imports System.Data.Odbc

''' <summary>
''' Bank account lines (계좌내역): one per voucher that moves money in or out of an account. With
''' several accounts in use (not b단일계좌사용), a voucher's lines are prepared in 계좌내역_임시 and
''' copied to 계좌내역 when the voucher is posted.
''' </summary>
Public Class cls은행계좌내역

    Public Shared TBLNAME_계좌내역 As String = "계좌내역"
    Public Shared TBLNAME_계좌내역임시 As String = "계좌내역_임시"

    Private Const 필드목록 As String = "거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 계좌번호, 적요, 입금액, 출금액, 비고, 폐기여부"

    Public 거래일자 As Date
    Public 자료종류 As String = "0"
    Public 전표번호 As Integer
    Public 전표종류 As String = ""
    Public 거래처코드 As String = ""
    Public 계좌번호 As String = ""
    Public 적요 As String = ""
    Public 입금액 As Double
    Public 출금액 As Double
    Public 비고 As String = ""
    Public 폐기여부 As String = "N"

    Private Shared Sub addParam(ByVal cmd As OdbcCommand, ByVal value As Object)
        If value Is Nothing Then value = ""
        cmd.Parameters.AddWithValue("?", value)
    End Sub

    Private Shared Function insertSQL(ByVal strTable As String) As String
        Return "INSERT INTO " & strTable & " (" & 필드목록 & ") VALUES (?,?,?,?,?,?,?,?,?,?,?)"
    End Function

    ' The insertSQL values of o, in order.
    Private Shared Function values(ByVal o As cls은행계좌내역) As Object()
        Return New Object() {o.거래일자.Date, o.자료종류, o.전표번호, o.전표종류, o.거래처코드, o.계좌번호,
                             o.적요, o.입금액, o.출금액, o.비고, o.폐기여부}
    End Function

    Private Shared Function deleteRows(ByVal strTable As String, ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return DbManager.executeSQL("DELETE FROM " & strTable & " WHERE 거래일자=? AND 전표번호=? AND 자료종류='0'", dt거래일자.Date, n전표번호)
    End Function

    ''' <summary>
    ''' Copies the lines of one voucher from strFrom to strTo under another voucher number.
    ''' </summary>
    Private Shared Function copyRows(ByVal strFrom As String, ByVal strTo As String, ByVal dt거래일자 As Date, _
                                     ByVal n원본전표번호 As Integer, ByVal n대상전표번호 As Integer) As Boolean
        Return DbManager.executeSQL("INSERT INTO " & strTo & " (" & 필드목록 & ")" _
                                  & " SELECT 거래일자, 자료종류, ?, 전표종류, 거래처코드, 계좌번호, 적요, 입금액, 출금액, 비고, 폐기여부" _
                                  & " FROM " & strFrom & " WHERE 거래일자=? AND 전표번호=? AND 자료종류='0'",
                                    n대상전표번호, dt거래일자.Date, n원본전표번호)
    End Function

    Public Function delete계좌내역레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return deleteRows(TBLNAME_계좌내역, dt거래일자, n전표번호)
    End Function

    Public Shared Function delete계좌내역임시레코드(ByVal dt거래일자 As Date, ByVal n전표번호 As Integer) As Boolean
        Return deleteRows(TBLNAME_계좌내역임시, dt거래일자, n전표번호)
    End Function

    ''' <summary>
    ''' Prepares a revised voucher: the posted lines of the old number become temporary lines of the
    ''' new number.
    ''' </summary>
    Public Shared Function copy계좌내역레코드(ByVal dt거래일자 As Date, ByVal n이전전표번호 As Integer, ByVal n신규전표번호 As Integer) As Boolean
        Return copyRows(TBLNAME_계좌내역, TBLNAME_계좌내역임시, dt거래일자, n이전전표번호, n신규전표번호)
    End Function

    ''' <summary>
    ''' Posts the temporary lines of obj's voucher.
    ''' </summary>
    Public Function copy계좌내역임시레코드(ByVal obj As cls은행계좌내역) As Boolean
        Return copyRows(TBLNAME_계좌내역임시, TBLNAME_계좌내역, obj.거래일자, obj.전표번호, obj.전표번호)
    End Function

    ''' <summary>
    ''' Writes one posted line. 추가 always inserts; 갱신 replaces the voucher's lines for the account.
    ''' </summary>
    Public Function write계좌내역레코드(ByVal obj As cls은행계좌내역, ByVal str기록방법 As String) As Boolean
        If str기록방법 <> DbManager.cls기록종류.추가 Then
            DbManager.executeSQL("DELETE FROM " & TBLNAME_계좌내역 & " WHERE 거래일자=? AND 전표번호=? AND 자료종류=? AND 계좌번호=?",
                                 obj.거래일자.Date, obj.전표번호, obj.자료종류, obj.계좌번호)
        End If
        Return DbManager.executeSQL(insertSQL(TBLNAME_계좌내역), values(obj))
    End Function

    ''' <summary>
    ''' Writes the voucher's bank amount as a temporary line: receipts and sales deposit it, payments
    ''' and purchases withdraw it.
    ''' </summary>
    Public Shared Function write계좌내역임시레코드_일괄처리(ByVal 전표 As cls전표, ByVal str기록방법 As String) As Boolean
        Dim o As New cls은행계좌내역

        If 전표.은행금액 = 0 Or 전표.계좌번호 = "" Then Return True

        o.거래일자 = 전표.거래일자
        o.전표번호 = 전표.전표번호
        o.전표종류 = 전표.전표종류
        o.거래처코드 = 전표.거래처코드
        o.계좌번호 = 전표.계좌번호
        o.적요 = 전표.적요
        o.비고 = 전표.비고
        If 전표.get입출금구분() = cls입출금구분.출금 Then
            o.출금액 = 전표.은행금액
        Else
            o.입금액 = 전표.은행금액
        End If

        If str기록방법 <> DbManager.cls기록종류.추가 Then
            DbManager.executeSQL("DELETE FROM " & TBLNAME_계좌내역임시 & " WHERE 거래일자=? AND 전표번호=?", o.거래일자.Date, o.전표번호)
        End If
        Return DbManager.executeSQL(insertSQL(TBLNAME_계좌내역임시), values(o))
    End Function

    ''' <summary>
    ''' The balance of an account (all accounts when str계좌번호 is empty) from 1 January of the
    ''' date's year: opening rows plus deposits less withdrawals, up to the date (b당일포함) or the day
    ''' before.
    ''' </summary>
    Public Function get집계잔액(ByVal str계좌번호 As String, ByVal dt기준일자 As Date, ByRef d잔액 As Double, _
                                Optional ByVal b당일포함 As Boolean = True) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            d잔액 = 0
            Call DbManager.setodbcCmd(cmd, dr)
            Dim strSQL As String = "SELECT SUM(입금액-출금액) AS 잔액 FROM " & TBLNAME_계좌내역 _
                                 & " WHERE 자료종류<='1' AND 폐기여부='N' AND 거래일자>=?"
            addParam(cmd, New Date(dt기준일자.Year, 1, 1))
            If b당일포함 Then
                strSQL = strSQL & " AND 거래일자<=?"
            Else
                strSQL = strSQL & " AND 거래일자<?"
            End If
            addParam(cmd, dt기준일자.Date)
            If str계좌번호 <> "" Then
                strSQL = strSQL & " AND 계좌번호=?"
                addParam(cmd, str계좌번호)
            End If
            cmd.CommandText = strSQL
            dr = cmd.ExecuteReader()
            If dr.Read() Then d잔액 = cls공통.checknull(dr("잔액"), "D")
            dr.Close()
            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
