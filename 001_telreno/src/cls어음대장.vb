Namespace 어음관련

    ''' <summary>
    ''' The bill (어음) register. A voucher with a bill amount prepares its bill lines in 어음대장_임시;
    ''' posting copies them to 어음대장. 전표일자 is the voucher's 거래일자.
    ''' </summary>
    Public Class cls어음대장

        Private Const 필드목록 As String = "거래일자, 자료종류, 전표번호, 전표종류, 거래처코드, 어음구분, 어음번호, 어음금액, 발행일자, 만기일자, 발행인, 지급은행, 처리상태, 처리일자, 적요, 비고, 폐기여부"

        Public 전표일자 As Date
        Public 전표번호 As Integer
        Public 전표종류 As String = ""

        Private Shared Function deleteRows(ByVal strTable As String, ByVal dt전표일자 As Date, ByVal n전표번호 As Integer) As Boolean
            Return DbManager.executeSQL("DELETE FROM " & strTable & " WHERE 거래일자=? AND 전표번호=?", dt전표일자.Date, n전표번호)
        End Function

        Public Function delete어음대장레코드(ByVal dt전표일자 As Date, ByVal n전표번호 As Integer) As Boolean
            Return deleteRows(DbManager.TBLNAME_어음대장, dt전표일자, n전표번호)
        End Function

        Public Function delete어음대장임시레코드(ByVal dt전표일자 As Date, ByVal n전표번호 As Integer) As Boolean
            Return deleteRows(DbManager.TBLNAME_어음대장임시, dt전표일자, n전표번호)
        End Function

        ''' <summary>
        ''' Posts the temporary bill lines of obj's voucher, stamped with its 전표종류.
        ''' </summary>
        Public Function copy어음대장임시레코드(ByVal obj As cls어음대장) As Boolean
            Return DbManager.executeSQL("INSERT INTO " & DbManager.TBLNAME_어음대장 & " (" & 필드목록 & ")" _
                                      & " SELECT 거래일자, 자료종류, 전표번호, ?, 거래처코드, 어음구분, 어음번호, 어음금액, 발행일자, 만기일자, 발행인, 지급은행, 처리상태, 처리일자, 적요, 비고, 폐기여부" _
                                      & " FROM " & DbManager.TBLNAME_어음대장임시 & " WHERE 거래일자=? AND 전표번호=?",
                                        obj.전표종류, obj.전표일자.Date, obj.전표번호)
        End Function

    End Class

End Namespace
