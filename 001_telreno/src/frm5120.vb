Imports System.Data.Odbc

''' <summary>
''' Partner picker: lists the partners whose code or name contains the search text (limited to the
''' given 거래처구분 and the 매입매출처 when one is set) and returns the chosen code and name in
''' m_str거래처코드 / m_str거래처명 with m_bSelected.
''' </summary>
Public Class frm5120
    Inherits SearchListForm

    Public m_strCallerID As String
    Public m_str전표종류 As String = ""
    Public m_str거래처명 As String = ""
    Public m_str거래처코드 As String = ""
    Public m_str거래처구분 As String = ""
    Public m_bSelected As Boolean = False
    ''' <summary>
    ''' When set, a search that finds exactly one partner picks it without showing the list.
    ''' </summary>
    Public m_b자동선택 As Boolean = True

    Public Sub New(ByVal scrid As String)
        MyBase.New("5120-거래처 선택", 420, 400)
        m_strCallerID = scrid
    End Sub

    Private Sub frm5120_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ed검색어.Text = m_str거래처명
        search()
        If m_b자동선택 AndAlso grid.Rows.Count = 1 Then
            selectRow(0)
        End If
    End Sub

    Protected Overrides Sub setQuery(ByVal cmd As OdbcCommand)
        With g_작업환경.m_cls거래처마스터_필드정보
            cmd.CommandText = "select 거래처." & .거래처코드 & " as 거래처코드, 거래처." & .거래처명 & " as 거래처명" &
                              " from " & cls거래처마스터.TBLNAME_거래처마스터 & " 거래처" &
                              " where (거래처." & .거래처코드 & " like ? or 거래처." & .거래처명 & " like ?)"
            cmd.Parameters.AddWithValue("@코드", "%" & Trim(ed검색어.Text) & "%")
            cmd.Parameters.AddWithValue("@명", "%" & Trim(ed검색어.Text) & "%")
            If m_str거래처구분 <> "" AndAlso .거래처구분 <> "" Then
                cmd.CommandText &= " and 거래처." & .거래처구분 & " in (?, ?)"
                cmd.Parameters.AddWithValue("@구분", m_str거래처구분)
                cmd.Parameters.AddWithValue("@구분2", cls거래처구분.매입매출처)
            End If
            If .폐기여부 <> "" Then cmd.CommandText &= " and 거래처." & .폐기여부 & "='N'"
            cmd.CommandText &= " order by 거래처." & .거래처명
        End With
    End Sub

    Protected Overrides Function errorScreenId() As String
        Return m_strCallerID
    End Function

    Protected Overrides Sub selectRow(ByVal row As Integer)
        m_str거래처코드 = cls공통.checknull(grid.Rows(row).Cells("거래처코드").Value, "S")
        m_str거래처명 = cls공통.checknull(grid.Rows(row).Cells("거래처명").Value, "S")
        m_bSelected = True
        Me.Close()
    End Sub
End Class
