' Holds the voucher-type codes as shared strings, plus helpers that build on them. Codes "1" to
' "9" and "A" to "D" are one character, while 재고조정 and 계좌이체 use two. getSimple적요 turns a code into
' a short description through cls전표.get전표종류명. create전표종류 issues the CREATE TABLE for the
' voucher-type table through DbManager, and the 전표종류 column is sized to hold the two-character
' codes.
Option Strict On
Public Class cls전표종류
    Public Shared TBLNAME_전표종류 As String = "전표종류"

    Public Shared 입금 As String = "1"
    Public Shared 출금 As String = "2"
    Public Shared 매입 As String = "3"
    Public Shared 매출 As String = "4"
    Public Shared 대체 As String = "5"
    Public Shared AS입고 As String = "6"
    Public Shared AS출고 As String = "7"
    Public Shared AS교체 As String = "8"
    Public Shared AS선출고 As String = "9"

    Public Shared 데모수탁 As String = "A"
    Public Shared 데모위탁 As String = "B"
    Public Shared 판매수탁 As String = "C"
    Public Shared 판매위탁 As String = "D"

    Public Shared 재고조정 As String = "99"
    Public Shared 계좌이체 As String = "55"

    ''' <summary>
    ''' 입금, 출금 and 대체 hit empty Case branches, so they return "". Any other code returns its name
    ''' from cls전표.get전표종류명, prefixed by 품목형태 and a space when 품목형태 is non-blank after trimming. For
    ''' example, "4" with "부품" gives "부품 " plus the name.
    ''' </summary>
    Public Shared Function getSimple적요(ByVal str전표종류 As String, Optional ByVal str품목형태 As String = "") As String
        Dim str적요 As String = ""
        Select Case str전표종류
            Case cls전표종류.입금
            Case cls전표종류.출금
            Case cls전표종류.대체
            Case Else
                str적요 = ""
                If Trim(str품목형태) <> "" Then
                    str적요 = str품목형태 & " "
                End If
                str적요 += cls전표.get전표종류명(str전표종류)

        End Select
        Return str적요
    End Function

    ''' <summary>
    ''' Returns False if DbManager.g_canDoQuery refuses the screen id, after showing a retry
    ''' message. It also returns False if the CREATE TABLE throws, for example when the table
    ''' already exists.
    ''' </summary>
    Public Shared Function create전표종류(ByVal scrid As String) As Boolean
        Dim odbcCmd As Odbc.OdbcCommand
        Dim dataReader As Odbc.OdbcDataReader
        create전표종류 = True

        Dim strSQL As String
        Try
            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbOKOnly Or vbInformation)
                Return False
            End If
            '만약 TABLE이 없다면 새로이 만들어야 한다.
            Call DbManager.setodbcCmd(odbcCmd, dataReader)
            '///////////////////////////////////////////////////////
            ' 전표 TABLE
            '///////////////////////////////////////////////////////
            strSQL = "CREATE TABLE " & TBLNAME_전표종류
            strSQL += "("
            ' MySQL needs AUTO_INCREMENT, while other engines use IDENTITY(1,1) for the same
            ' auto-numbered ID.
            If Common.g_작업환경.DB종류 = "MYSQL" Then
                strSQL = strSQL & "ID           INTEGER NOT NULL AUTO_INCREMENT,"
            Else
                strSQL = strSQL & "ID     INTEGER IDENTITY(1,1) NOT NULL,"
            End If
            ' Two characters, so codes such as "99" and "55" fit.
            strSQL = strSQL & "전표종류 VARCHAR (2) NULL ,"
            strSQL = strSQL & "전표종류명 VARCHAR (32) NULL ,"
            strSQL = strSQL & "수정가능여부 VARCHAR (1) NULL ,"
            strSQL = strSQL & "차대변구분 VARCHAR (1) NULL ,"
            strSQL = strSQL & "입출금구분 VARCHAR (1) NULL ,"
            strSQL = strSQL & "폐기여부 VARCHAR (1) NULL DEFAULT 'N',"
            strSQL = strSQL & "CONSTRAINT U1_전표종류 UNIQUE (ID)"
            ' DbManager.g_strCHARSET is appended after the closing parenthesis as a table option.
            strSQL = strSQL & ") " & DbManager.g_strCHARSET

            odbcCmd.CommandText = strSQL
            odbcCmd.ExecuteNonQuery()
        Catch ex As Exception

            create전표종류 = False
            Call DbManager.resetodbcCmd(odbcCmd, dataReader)

        End Try

        ' This runs on both paths, after the Catch has already reset the command on failure.
        Call DbManager.resetodbcCmd(odbcCmd, dataReader)

    End Function

    Public Shared Function is매입전표(ByVal str전표종류 As String) As Boolean
        ' Exact comparison with no trimming, so "3 " does not count as 매입.
        If str전표종류 = cls전표종류.매입 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function is매출전표(ByVal str전표종류 As String) As Boolean
        If str전표종류 = cls전표종류.매출 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
