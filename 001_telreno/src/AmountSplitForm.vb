''' <summary>
''' What BankAmountForm and CardAmountForm share: a voucher's amount split over a list of "a=b=..." entries,
''' one row per entry with its parts read-only and an amount column last, showing the voucher's lines. 확인
''' sums the amounts into m_d합계금액, offers each row with an amount to takeRow with its amount (after
''' takeRow(Nothing) starts over), calls setWritten and closes.
''' </summary>
Public MustInherit Class AmountSplitForm
    Inherits System.Windows.Forms.Form

    Public m_str작업종류 As String
    Public m_거래일자 As Date
    Public m_전표번호 As Integer
    Public m_전표종류 As String
    Public m_전표종류명 As String
    Public m_전표보조종류 As String
    Public m_거래처코드 As String
    Public m_적요 As String
    Public m_d합계금액 As Double = 0

    Private grid As New DataGridView
    Private btn확인 As New Button
    Private m_str제목 As String

    Protected Sub New(ByVal str제목 As String, ByVal nWidth As Integer, ByVal ParamArray str항목() As String)
        Dim btn취소 As New Button, pnl As New Panel
        m_str제목 = str제목
        Me.Text = str제목
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(nWidth, 260)
        grid.Dock = DockStyle.Fill
        grid.AllowUserToAddRows = False
        For Each str As String In str항목
            grid.Columns.Add(str, str)
        Next
        grid.Columns.Add("금액", "금액")
        For i As Integer = 0 To str항목.Length - 1
            grid.Columns(i).ReadOnly = True
        Next
        grid.Columns("금액").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        pnl.Dock = DockStyle.Bottom : pnl.Height = 36
        btn확인.Text = "확인" : btn확인.SetBounds(nWidth - 170, 6, 75, 25)
        btn취소.Text = "취소" : btn취소.SetBounds(nWidth - 85, 6, 75, 25)
        btn취소.DialogResult = DialogResult.Cancel
        AddHandler btn확인.Click, AddressOf btn확인_Click
        pnl.Controls.AddRange(New Control() {btn확인, btn취소})
        Me.Controls.AddRange(New Control() {grid, pnl})
        Me.CancelButton = btn취소
    End Sub

    ''' <summary>
    ''' Titles the form with the voucher and lists the entries, each with the amount of the voucher's lines for it:
    ''' its temporary lines (strTemp), else its posted lines (strTable); with neither, the voucher's
    ''' current amount goes on the first row. The lines' columns strKeys name an entry as its first parts do.
    ''' </summary>
    Protected Sub loadRows(ByVal list As ArrayList, ByVal d금액 As Double, ByVal strKeys As String, ByVal str금액 As String, _
                           ByVal strTemp As String, ByVal strTable As String)
        Dim n As Integer = grid.Columns.Count - 1
        Dim nKeys As Integer = strKeys.Split(","c).Length
        Dim h As Hashtable = read금액(strTemp, strKeys, nKeys, str금액)
        If h.Count = 0 Then h = read금액(strTable, strKeys, nKeys, str금액)
        Me.Text = m_str제목 & " [" & m_전표종류명 & " " & m_거래일자.ToShortDateString & " " & m_전표번호 & "]"
        For Each str As String In list
            Dim s() As String = (str & New String("="c, n - 1)).Split("="c)
            Dim values(n) As Object
            Array.Copy(s, values, n)
            values(n) = ""
            Dim key As String = String.Join("=", s, 0, nKeys)
            If h.ContainsKey(key) Then values(n) = cls작업환경.format_internal(h(key))
            grid.Rows.Add(values)
        Next
        If h.Count = 0 AndAlso grid.Rows.Count > 0 AndAlso d금액 <> 0 Then grid.Rows(0).Cells(n).Value = cls작업환경.format_internal(d금액)
        grid.ReadOnly = (m_str작업종류 = DbManager.cls작업종류.조회)
        btn확인.Enabled = Not grid.ReadOnly
    End Sub

    ' The voucher's amount (str금액 summed) per entry key ("a=b" of the nKeys columns strKeys) in strTable's lines.
    Private Function read금액(ByVal strTable As String, ByVal strKeys As String, ByVal nKeys As Integer, ByVal str금액 As String) As Hashtable
        Dim cmd As Odbc.OdbcCommand
        Dim dr As Odbc.OdbcDataReader
        Dim h As New Hashtable

        Try
            Call DbManager.setodbcCmd(cmd, dr)
            cmd.CommandText = "SELECT " & strKeys & ", SUM(" & str금액 & ") FROM " & strTable _
                            & " WHERE 거래일자=? AND 전표번호=? AND 자료종류='0' GROUP BY " & strKeys
            cmd.Parameters.AddWithValue("p0", m_거래일자.Date)
            cmd.Parameters.AddWithValue("p1", m_전표번호)
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                Dim str() As String = New String(nKeys - 1) {}
                For i As Integer = 0 To nKeys - 1 : str(i) = Trim(cls공통.checknull(dr(i), "S")) : Next
                h(String.Join("=", str)) = cls공통.checknull(dr(nKeys), "D")
            Loop
            dr.Close()
        Catch ex As Exception
            Call DbManager.resetodbcCmd(cmd, dr)
            Call disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try

        Call DbManager.resetodbcCmd(cmd, dr)
        Return h
    End Function

    ''' <summary>
    ''' The voucher as the temporary-line writers take it: its date, number, kinds, partner and 적요.
    ''' </summary>
    Protected Function get전표() As cls전표
        Dim o As New cls전표
        o.거래일자 = m_거래일자 : o.전표번호 = m_전표번호 : o.전표종류 = m_전표종류 : o.전표보조종류 = m_전표보조종류
        o.거래처코드 = m_거래처코드 : o.적요 = m_적요
        Return o
    End Function

    Protected MustOverride Sub takeRow(ByVal row As DataGridViewRow, ByVal d금액 As Double)
    Protected MustOverride Sub setWritten()

    ' Every amount is read before anything is written, so a typing error leaves the voucher's lines as they were.
    Private Sub btn확인_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim d(grid.Rows.Count - 1) As Double
        Try
            grid.EndEdit()
            For Each row As DataGridViewRow In grid.Rows
                d(row.Index) = cls공통.checknull(row.Cells(grid.Columns.Count - 1).Value, "D")
            Next
            m_d합계금액 = 0
            takeRow(Nothing, 0)
            For Each row As DataGridViewRow In grid.Rows
                If d(row.Index) <> 0 Then takeRow(row, d(row.Index))
                m_d합계금액 += d(row.Index)
            Next
            setWritten()
            Me.Close()
        Catch ex As Exception
            disErrMsg("", "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub
End Class
