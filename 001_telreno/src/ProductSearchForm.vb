Imports System.Data.Odbc

''' <summary>
''' Product picker over the product master: lists the products whose code, name or model contains
''' the search text. The choice is returned in m_선택된상품코드, and m_cls상품마스터 is loaded with
''' that product's record.
''' </summary>
Public Class ProductSearchForm
    Inherits SearchListForm

    ''' <summary>
    ''' Preset search text, copied into the search box when the form loads.
    ''' </summary>
    Public m_str검색어 As String = ""
    Public m_선택된상품코드 As String = ""
    ''' <summary>
    ''' The caller must set this before a row is chosen, because selectRow writes the code into it
    ''' and loads its record.
    ''' </summary>
    Public m_cls상품마스터 As cls상품마스터

    Public Sub New()
        MyBase.New("상품 선택", 560, 420)
    End Sub

    Private Sub ProductSearchForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ed검색어.Text = m_str검색어
        search()
    End Sub

    Protected Overrides Sub setQuery(ByVal cmd As OdbcCommand)
        ' Trimmed text wrapped in wildcards, so " tv " becomes "%tv%" and matches anywhere in the
        ' field.
        Dim str검색어 As String = "%" & Trim(ed검색어.Text) & "%"
        With g_작업환경.m_cls상품마스터_필드정보
            cmd.CommandText = "select " & .상품코드 & " as 상품코드, " & .상품명 & " as 상품명"
            ' Optional columns configured as blank are left out of both the select list and the
            ' filter.
            If .상품모델명 <> "" Then cmd.CommandText &= ", " & .상품모델명 & " as 상품모델명"
            If .상품규격 <> "" Then cmd.CommandText &= ", " & .상품규격 & " as 상품규격"
            cmd.CommandText &= " from " & cls상품마스터.TBLNAME_상품마스터 &
                               " where (" & .상품코드 & " like ? or " & .상품명 & " like ?"
            ' ODBC binds by position, so parameters must be added in the same order as the ?
            ' marks.
            cmd.Parameters.AddWithValue("@코드", str검색어)
            cmd.Parameters.AddWithValue("@명", str검색어)
            If .상품모델명 <> "" Then
                cmd.CommandText &= " or " & .상품모델명 & " like ?"
                cmd.Parameters.AddWithValue("@모델명", str검색어)
            End If
            cmd.CommandText &= ")"
            If .상품폐기여부 <> "" Then cmd.CommandText &= " and " & .상품폐기여부 & "='N'"
            cmd.CommandText &= " order by " & .상품명
        End With
    End Sub

    Protected Overrides Function errorScreenId() As String
        Return "ProductSearchForm"
    End Function

    Protected Overrides Sub selectRow(ByVal row As Integer)
        ' Reads the cell by the alias given in setQuery.
        m_선택된상품코드 = cls공통.checknull(grid.Rows(row).Cells("상품코드").Value, "S")
        m_cls상품마스터.상품코드 = m_선택된상품코드
        m_cls상품마스터.get레코드()
        Me.Close()
    End Sub
End Class
