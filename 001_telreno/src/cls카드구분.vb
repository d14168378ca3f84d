' Fills a combo box with card kinds read from the card-kind table over the shared ODBC connection,
' and maps the two kind codes to their display names. If the table has no rows, it calls
' writeDefault카드구분 and queries once more. The other two classes only hold shared string constants.
Imports system.data.odbc
Public Class cls카드구분
    Dim odbcCmd As Odbc.OdbcCommand
    Dim odbcRd As Odbc.OdbcDataReader
    ''' <summary>
    ''' These codes, "1" and "2", are the values get카드구분명 matches and the ones listed in
    ''' writeDefault카드구분.
    ''' </summary>
    Public Shared 구매 As String = "1"
    Public Shared 판매 As String = "2"
    Public Shared TBLNAME_신용카드구분 As String = "신용카드구분"

    Public Function get카드구분명(ByVal str구분 As String) As String
        ' For example, "2" returns "판매카드"; any other code returns an empty string.
        Select Case str구분
            Case 구매
                Return "구매카드"
            Case 판매
                Return "판매카드"
        End Select
        Return ""
    End Function
    Private Function writeDefault카드구분() As Boolean
        Dim arr구분코드() As String = {"1", "2"}
        Dim arr구분명() As String = {"구매카드", "판매카드"}
        writeDefault카드구분 = True
        Try
        Catch ex As Exception
            writeDefault카드구분 = False
            MsgBox(ex.ToString, 16)
        End Try
    End Function
    '콤보박스에 신용카드 리스트를 로드
    Public Function load카드구분(ByRef cb As ComboBox) As Boolean
        load카드구분 = True
        Dim cmd As Odbc.OdbcCommand
        Dim sql As String
        Dim Rd As Odbc.OdbcDataReader
        Try
            cb.Items.Clear()
            sql = "select * from " & TBLNAME_신용카드구분 & " order by 카드구분"
            cmd = DbManager.g_odbcConnection.CreateCommand
            cmd.CommandText = sql
            Rd = cmd.ExecuteReader
            ' On an empty table the reader is closed before writeDefault카드구분 runs, and the same
            ' command then runs the query again.
            If Rd.HasRows = False Then
                Rd.Close()
                Me.writeDefault카드구분()
                cmd.CommandText = sql
                Rd = cmd.ExecuteReader
            End If
            If Rd.HasRows Then
                Do While Rd.Read
                    Dim str카드구분, str카드구분명 As String
                    str카드구분 = cls공통.checknull(Rd.GetValue(Rd.GetOrdinal("카드구분")), "S")
                    str카드구분명 = cls공통.checknull(Rd.GetValue(Rd.GetOrdinal("카드구분명")), "S")
                    ' Each item has the form "name=code", for example "구매카드=1", so the code is the
                    ' text after "=".
                    cb.Items.Add(str카드구분명 & "=" & str카드구분)
                Loop
            End If
            Rd.Close()
            cmd.Dispose()
        Catch ex As Exception
            load카드구분 = False
            MsgBox(ex.ToString, 16)
        End Try
        ' This cleanup runs whether or not an exception occurred, and the IsClosed check skips a
        ' reader the normal path already closed.
        If Rd Is Nothing = False Then
            If Rd.IsClosed = False Then
                Rd.Close()
            End If
        End If
        If cmd Is Nothing = False Then
            cmd.Dispose()
        End If
    End Function

End Class

''' <summary>
''' These short labels differ from the full names that get카드구분명 returns.
''' </summary>
Public Class cls카드구분명
    Public Shared 구매 As String = "구매"
    Public Shared 판매 As String = "판매"
End Class
Public Class cls카드거래종류
    Public Shared 거래 As String = "1"
    Public Shared 입출금 As String = "2"
End Class
