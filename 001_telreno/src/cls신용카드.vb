Imports System.Data.Odbc

''' <summary>
''' The company's cards, keyed by 카드구분 and 카드번호. A card combo entry is
''' "카드구분=카드번호=카드명=거래은행명" (see cls카드번호).
''' </summary>
Public Class cls신용카드

    Public Shared TBLNAME_신용카드 As String = "신용카드"

    Public scrid As String

    ''' <summary>
    ''' 카드구분 and 카드번호 together select the row read by get신용카드레코드, so both must be set before calling
    ''' it.
    ''' </summary>
    Public 카드구분 As String = ""
    Public 카드번호 As String = ""
    Public 카드명 As String = ""
    Public 거래은행명 As String = ""
    ''' <summary>
    ''' This is reset to 0 at the start of every get신용카드레코드 call, so a missing card or a failed
    ''' query leaves it at 0.
    ''' </summary>
    Public 카드수수료율 As Double

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Fills the list with one "카드구분=카드번호=카드명=거래은행명" entry per card.
    ''' </summary>
    Public Shared Function get신용카드리스트(ByVal scrid As String, ByRef strList As ArrayList) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            ' The list is cleared before the query check, so a refused query still returns False
            ' with an empty list.
            strList.Clear()
            If DbManager.g_canDoQuery(scrid) = False Then Return False

            Call DbManager.setodbcCmd(cmd, dr)
            ' The LEFT JOIN keeps cards whose 거래은행코드 matches no bank, so every card is listed.
            cmd.CommandText = "SELECT 카드.카드구분, 카드.카드번호, 카드.카드명, 은행.은행명 FROM " & TBLNAME_신용카드 & " 카드" _
                            & " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행 ON 카드.거래은행코드=은행.은행코드" _
                            & " ORDER BY 카드.카드구분, 카드.카드번호"
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                ' Each of the four parts is trimmed before joining, so callers splitting on "="
                ' get them without padding.
                strList.Add(Trim(cls공통.checknull(dr("카드구분"), "S")) & "=" & Trim(cls공통.checknull(dr("카드번호"), "S")) _
                            & "=" & Trim(cls공통.checknull(dr("카드명"), "S")) & "=" & Trim(cls공통.checknull(dr("은행명"), "S")))
            Loop
            dr.Close()

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' This runs on both the success and the error path, after any reset already done in Catch.
        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' Reads the card named by 카드구분 and 카드번호. A card that is not found leaves 카드수수료율 at 0
    ''' and returns False.
    ''' </summary>
    Public Function get신용카드레코드() As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            카드수수료율 = 0
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 카드.*, 은행.은행명 FROM " & TBLNAME_신용카드 & " 카드" _
                            & " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행 ON 카드.거래은행코드=은행.은행코드" _
                            & " WHERE 카드.카드구분=? AND 카드.카드번호=?"
            ' ODBC binds ? markers by position and ignores the names, so these two adds must stay
            ' in 카드구분, 카드번호 order; Nothing is sent as an empty string.
            cmd.Parameters.AddWithValue("p0", If(카드구분, ""))
            cmd.Parameters.AddWithValue("p1", If(카드번호, ""))
            dr = cmd.ExecuteReader()
            ' Only the first matching row is read, and bRtn becomes True only here.
            If dr.Read() Then
                카드명 = Trim(cls공통.checknull(dr("카드명"), "S"))
                거래은행명 = Trim(cls공통.checknull(dr("은행명"), "S"))
                카드수수료율 = cls공통.checknull(dr("카드수수료율"), "D")
                bRtn = True
            End If
            dr.Close()

        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            bRtn = False
            Call disErrMsg(Me.scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

End Class
