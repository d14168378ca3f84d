Imports System.Data.Odbc

''' <summary>
''' The bank list (은행코드, 은행명).
''' </summary>
Public Class cls은행

    Public Shared TBLNAME_은행 As String = "은행"

    ''' <summary>
    ''' Fills the combo with a blank entry and then one entry per bank: 은행코드 as the value and
    ''' 은행명 as the text.
    ''' </summary>
    Public Shared Function load은행리스트(ByVal scrid As String, ByRef cb As Infragistics.Win.UltraWinEditors.UltraComboEditor) As Boolean
        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim bRtn As Boolean = False
        Dim item As Infragistics.Win.ValueListItem

        Try
            cb.Items.Clear()
            item = New Infragistics.Win.ValueListItem
            item.DataValue = ""
            item.DisplayText = ""
            cb.Items.Add(item)

            If DbManager.g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                Return False
            End If

            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT 은행코드, 은행명 FROM " & TBLNAME_은행 & " ORDER BY 은행명"
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                item = New Infragistics.Win.ValueListItem
                item.DataValue = Trim(cls공통.checknull(dr("은행코드"), "S"))
                item.DisplayText = Trim(cls공통.checknull(dr("은행명"), "S"))
                cb.Items.Add(item)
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

End Class
