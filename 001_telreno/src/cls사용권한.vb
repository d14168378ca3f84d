Imports System.Data.Odbc

''' <summary>
''' The rights of one user on one screen (table 사용권한: 사용자아이디, 화면번호 and the Y/N flags).
''' </summary>
Public Class cls사용권한
    Public Shared TBLNAME_사용권한 As String = "사용권한"

    Public scrid As String
    Public 화면번호 As String = ""
    Public 사용자아이디 As String = ""

    Private m_권한 As New Hashtable

    Public Sub New(Optional ByVal scr_id As String = "")
        scrid = scr_id
    End Sub

    ''' <summary>
    ''' Reads the rights of 사용자아이디 on 화면번호; False when there is no such record.
    ''' </summary>
    Public Function read사용권한레코드() As Boolean
        Dim cmd As OdbcCommand = Nothing, dr As OdbcDataReader = Nothing
        m_권한.Clear()
        Try
            setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 모든권한, 거부권한, 조회권한, 추가권한, 수정권한, 폐기권한, 출력권한 FROM " & TBLNAME_사용권한 &
                              " WHERE 사용자아이디=? AND 화면번호=? AND 폐기여부='N'"
            cmd.Parameters.AddWithValue("사용자아이디", 사용자아이디)
            cmd.Parameters.AddWithValue("화면번호", 화면번호)
            dr = cmd.ExecuteReader()
            If Not dr.Read() Then
                ' No record: the administrator and a user of level 1 (모든권한=1 in 6500) have all rights.
                If Not (사용자아이디 = 관리자ID() OrElse (사용자아이디 = g_작업환경.작업자아이디 AndAlso g_작업환경.작업자보안레벨 = 1)) Then Return False
                m_권한("모든권한") = True
                Return True
            End If
            For i As Integer = 0 To dr.FieldCount - 1
                m_권한(dr.GetName(i)) = (checknull(dr.GetValue(i), "S") = "Y")
            Next
            Return True
        Catch ex As Exception
            disErrMsg(scrid, "사용권한을 읽을 수 없습니다.", ex, 0)
            Return False
        Finally
            resetodbcCmd(cmd, dr)
        End Try
    End Function

    Private Function 권한(ByVal 이름 As String) As Boolean
        Return m_권한.ContainsKey(이름) AndAlso CBool(m_권한(이름))
    End Function

    Public Function have모든권한() As Boolean
        Return 권한("모든권한")
    End Function

    Public Function have거부권한() As Boolean
        Return 권한("거부권한")
    End Function

    Public Function have조회권한() As Boolean
        Return 권한("조회권한") OrElse have모든권한()
    End Function

    Public Function have추가권한() As Boolean
        Return 권한("추가권한") OrElse have모든권한()
    End Function

    Public Function have수정권한() As Boolean
        Return 권한("수정권한") OrElse have모든권한()
    End Function

    Public Function have폐기권한() As Boolean
        Return 권한("폐기권한") OrElse have모든권한()
    End Function

    Public Function have인쇄권한() As Boolean
        Return 권한("출력권한") OrElse have모든권한()
    End Function

    ''' <summary>
    ''' Opening balances may be entered only with all rights.
    ''' </summary>
    Public Function have기초잔액등록() As Boolean
        Return have모든권한()
    End Function

    ''' <summary>
    ''' Day and month closing need all rights: the 사용권한 table has no flag of its own for them.
    ''' </summary>
    Public Function have마감작업() As Boolean
        Return have모든권한()
    End Function
End Class
