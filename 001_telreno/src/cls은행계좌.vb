Imports System.Data.Odbc

''' <summary>
''' The company's bank accounts. An account combo entry is "계좌번호=계좌명=은행명".
''' </summary>
Public Class cls은행계좌

    Public Shared TBLNAME_은행계좌 As String = "은행계좌"

    ''' <summary>
    ''' Fills the list with one "계좌번호=계좌명=은행명" entry per account.
    ''' </summary>
    Public Shared Function get은행계좌리스트(ByVal scrid As String, ByRef strList As ArrayList) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            strList.Clear()
            If DbManager.g_canDoQuery(scrid) = False Then Return False

            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 계좌.계좌번호, 계좌.계좌명, 은행.은행명 FROM " & TBLNAME_은행계좌 & " 계좌" _
                            & " LEFT JOIN " & cls은행.TBLNAME_은행 & " 은행 ON 계좌.은행코드=은행.은행코드" _
                            & " ORDER BY 계좌.계좌번호"
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                strList.Add(Trim(cls공통.checknull(dr("계좌번호"), "S")) & "=" & Trim(cls공통.checknull(dr("계좌명"), "S")) _
                            & "=" & Trim(cls공통.checknull(dr("은행명"), "S")))
            Loop
            dr.Close()

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg(scrid, "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return bRtn
    End Function

    ''' <summary>
    ''' The account code a bank line posts to: the 계정코드 of the account's 예금종류.
    ''' </summary>
    Public Shared Function get계좌계정코드(ByVal scrid As String, ByVal str계좌번호 As String, ByRef str계정코드 As String) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False

        Try
            str계정코드 = ""
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 종류.계정코드 FROM " & TBLNAME_은행계좌 & " 계좌" _
                            & " LEFT JOIN " & cls예금종류.TBLNAME_예금종류 & " 종류 ON 계좌.예금종류=종류.예금종류" _
                            & " WHERE 계좌.계좌번호=?"
            cmd.Parameters.AddWithValue("p0", If(str계좌번호, ""))
            dr = cmd.ExecuteReader()
            If dr.Read() Then
                str계정코드 = Trim(cls공통.checknull(dr("계정코드"), "S"))
            End If
            dr.Close()

            bRtn = True
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Throw New Exception(ex.ToString)
        Finally
            Call DbManager.resetodbcCmd(cmd, dr)
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' The 계좌번호 part of a combo entry.
    ''' </summary>
    Public Shared Function get계좌번호(ByVal str계좌 As String) As String
        Return getsplitvalue(Trim(str계좌), 0)
    End Function

    ''' <summary>
    ''' The 은행명 part of a combo entry.
    ''' </summary>
    Public Shared Function get은행명(ByVal str계좌 As String) As String
        Return getsplitvalue(Trim(str계좌), 2)
    End Function

End Class
