' Lists transactions per sales representative over a date range into a spread sheet, and also
' holds a small client class that creates a TCP socket. loadSpread영업사원별거래내역 builds one SELECT over
' the ledger table. It joins the product, optional category and customer tables, plus the
' credit-limit table when asked, and aliases the configured master column names to fixed names. It
' fills the sheet in COL_LIST_영업사원별거래내역 order, adds sales and purchase amounts into the
' search-condition object, and shows progress on an optional status bar.
Imports System.Data.Odbc
Imports System.Web.UI.WebControls
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.IO
Imports System.Text.RegularExpressions.Regex


Partial Public Class cls매입매출장

    ''' <summary>
    ''' Record fields of the partial class; the listing below does not read or set them and works
    ''' only on query rows.
    ''' </summary>
    Public 거래일자 As System.DateTime

    Public 전표번호 As Integer
    Public 전표종류 As String


    Public 거래처코드 As String
    Public 거래처명 As String

    Public 상품코드 As String
    Public 단가 As Double
    Public 수량 As Double
    Public 폐기여부 As String
    Public 고객담당자 As String


    ''' <summary>
    ''' Spread column order of the listing; COUNT is the column total (14), and each value also
    ''' indexes strFieldArray_영업사원별거래내역 for the row field to read.
    ''' </summary>
    Public Enum COL_LIST_영업사원별거래내역
        고객담당자
        거래일자
        거래구분
        분류명
        품번
        품명
        수량
        단가
        금액
        거래처코드
        거래처명
        상호
        전화
        주소
        COUNT
    End Enum


    ''' <summary>
    ''' Returns False only when g_canDoQuery refuses. Any other failure hides the progress bar and
    ''' rethrows a new Exception whose message is the original ex.ToString(), so the original
    ''' exception type is lost. 검색조건 supplies the dates and the 거래처별 flag and receives the row count
    ''' and amount totals.
    ''' </summary>
    Public Function loadSpread영업사원별거래내역(ByVal scrid As String, _
                                 ByRef sb1 As System.Windows.Forms.StatusBar, _
                                 ByRef spread As FarPoint.Win.Spread.FpSpread, _
                                 ByRef 검색조건 As cls매입매출장검색조건, _
                                 ByVal str고객담당자 As String) As Boolean


        Dim cmd As OdbcCommand
        Dim dr As OdbcDataReader
        Dim dataAdapter As OdbcDataAdapter = New OdbcDataAdapter()
        Dim row As DataRow
        Dim i As Integer
        Dim dt As New DataTable()

        loadSpread영업사원별거래내역 = True

        Dim prgbar As ProgressBar

        Dim strSQL As String
        Dim str작업 As String
        Dim strText As String
        Dim str거래처명 As String

        Dim b폐기여부포함 As String = "N"

        Dim n As Integer
        Dim rowCount As Integer

        '--------------------------
        '진행 프로그레스 상태바 설정
        If sb1 IsNot Nothing Then
            prgbar = newProgressBar(Nothing)
            prgbar.Parent = sb1
            prgbar.Visible = False
        End If

        Try

            If g_canDoQuery(scrid) = False Then
                MsgBox("잠시 후에 다시 시도하여주십시오.", vbInformation)
                If sb1 IsNot Nothing Then prgbar.Dispose()
                Return False
            End If

            spread.ActiveSheet.RowCount = 0 ' 기존 내용 삭제

            검색조건.initResult()

            ' '전체' turns the representative filter off.
            If Trim(str고객담당자) = "전체" Then
                str고객담당자 = ""
            End If

            setodbcCmd(cmd, dr)

            cmd.CommandTimeout = g_작업환경.DB_TIMEOUT_집계
            cmd.Parameters.Clear()

            str거래처명 = g_작업환경.m_cls거래처마스터_필드정보.거래처코드
            Dim str고객담당자_필드명 = g_작업환경.m_cls거래처마스터_필드정보.고객담당자
            ' Inside this With, '.' means product master field info. The nested With switches it
            ' to customer fields, and after that block ends, .상품코드 and .상품분류코드 refer to the
            ' product master again.
            With g_작업환경.m_cls상품마스터_필드정보

                strSQL = "SELECT "
                strSQL = strSQL & " 수불.거래일자, 수불.전표번호, 수불.전표종류, 수불.상품코드, 수불.수량, 수불.단가, 수불.수량 * 수불.단가 as 금액 "
                strSQL = strSQL & ", 수불.거래처코드"

                If .상품분류코드 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품분류코드 & " AS " & "상품분류코드"
                    strSQL = strSQL & ", 분류.상품분류명"
                Else
                    strSQL = strSQL & ", '' as 상품분류코드"
                    strSQL = strSQL & ", '' as 상품분류명"
                End If

                If .상품명 <> "" Then
                    strSQL = strSQL & ", 상품." & .상품명 & " as 상품명"
                Else
                    strSQL = strSQL & ", '' as 상품명"
                End If

                ' With b거래처별_영업담당 the representative comes from table B, joined per customer;
                ' otherwise it comes from the ledger row. The select, join, filter and ORDER BY
                ' repeat this choice, so they must change together.
                If 검색조건.b거래처별_영업담당 Then
                    strSQL = strSQL & ", B.고객담당자"
                Else
                    strSQL = strSQL & ", 수불.고객담당자"
                End If


                With g_작업환경.m_cls거래처마스터_필드정보

                    If .거래처명 <> "" Then
                        strSQL = strSQL & ", 거래처." & .거래처명
                        ' The alias is added only when the configured name differs: a column named
                        ' 상호명 gives '거래처.상호명 as 상호', while 상호 gives '거래처.상호'. Either way the row
                        ' is read by the fixed name.
                        If .거래처명 <> "거래처명" Then
                            strSQL = strSQL & " as 거래처명"
                        End If
                    Else
                        strSQL = strSQL & ", '' as 거래처명"
                    End If

                    If .상호 <> "" Then
                        strSQL = strSQL & ", 거래처." & .상호
                        If .상호 <> "상호" Then
                            strSQL = strSQL & " as 상호"
                        End If
                    Else
                        strSQL = strSQL & ", '' as 상호"
                    End If

                    If .전화 <> "" Then
                        strSQL = strSQL & ", 거래처." & .전화
                        If .전화 <> "전화" Then
                            strSQL = strSQL & " as 전화"
                        End If
                    Else
                        strSQL = strSQL & ", '' as 전화"
                    End If

                    If .주소 <> "" Then
                        strSQL = strSQL & ", 거래처." & .주소
                        If .주소 <> "주소" Then
                            strSQL = strSQL & " as 주소"
                        End If
                    Else
                        strSQL = strSQL & ", '' as 주소"
                    End If


                End With


                strSQL = strSQL & " FROM " & cls매입매출장.TBLNAME_매입매출장 & " AS 수불"


                If 검색조건.b거래처별_영업담당 Then
                    strSQL = strSQL & " LEFT JOIN " & cls거래처여신한도.TBLNAME_거래처여신한도 & " AS B ON 수불.거래처코드=B.거래처코드"
                End If

                strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품" & " ON 수불.상품코드=상품." & .상품코드

                If .상품분류코드 <> "" Then
                    strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류" & " ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                End If

                With g_작업환경.m_cls거래처마스터_필드정보
                    strSQL = strSQL & " LEFT JOIN " & cls거래처마스터.TBLNAME_거래처마스터 & " " & "거래처" & " ON 수불.거래처코드=거래처." & .거래처코드
                End With


                strSQL = strSQL & " WHERE "
                ' Only rows with 자료종류 '0' and 폐기여부 'N' are listed; both dates are inlined as
                ' short-date text between DATE_QT, and both ends are inclusive.
                strSQL = strSQL & "     수불.자료종류='0'"
                strSQL = strSQL & " AND 수불.거래일자 >=" & DATE_QT & 검색조건.시작일자.ToShortDateString() & DATE_QT
                strSQL = strSQL & " AND 수불.거래일자 <=" & DATE_QT & 검색조건.종료일자.ToShortDateString() & DATE_QT

                strSQL = strSQL & " and 수불.폐기여부='" & b폐기여부포함 & "'"

                If str고객담당자 <> "" Then
                    If 검색조건.b거래처별_영업담당 Then
                        strSQL = strSQL & " and B.고객담당자=?"
                    Else
                        strSQL = strSQL & " and 수불.고객담당자=?"
                    End If
                    ' The only bound parameter; it matches the single '?' added just above and is
                    ' skipped when the filter is off.
                    cmd.Parameters.AddWithValue("고객담당자", str고객담당자)
                End If

                strSQL = strSQL & " ORDER BY "
                If 검색조건.b거래처별_영업담당 Then
                    strSQL = strSQL & " B.고객담당자"
                Else
                    strSQL = strSQL & " 수불.고객담당자"
                End If
                strSQL = strSQL & ", 수불.거래일자, 수불.전표번호"

            End With


            cmd.CommandText = strSQL

            'progressBar를 처리하는 곳의 상태바에 검색중임을 표시
            If sb1 IsNot Nothing Then
                sb1.Text = "검색중..."
                Application.DoEvents()
            End If

            dt.Clear()
            dataAdapter.SelectCommand = cmd
            dataAdapter.Fill(dt)

            If sb1 IsNot Nothing Then
                sb1.Text = ""
                ' The bar is shown only after Fill returns, because the percentages need the row
                ' count.
                prgbar.Show()
                Application.DoEvents()
            End If


            n = dt.Rows.Count
            rowCount = n

            검색조건.n자료개수 = n
            spread.ActiveSheet.RowCount = n

            strText = ""
            str작업 = ""

            i = 0

            For Each row In dt.Rows

                If sb1 IsNot Nothing Then
                    ' Progress updates when the rounded percent is a multiple of 10: with 250
                    ' rows, i = 25 gives 10 and i = 26 gives CInt(10.4) = 10, so both update,
                    ' while i = 30 gives 12 and is skipped. With zero rows the loop never runs, so
                    ' nothing is divided by zero.
                    If CInt(i / rowCount * 100) Mod 10 = 0 Then
                        prgbar.Value = CInt(i / rowCount * 100)
                        Application.DoEvents()
                    End If
                End If

                If i >= spread.ActiveSheet.RowCount Then
                    spread.ActiveSheet.AddRows(i, 1)
                End If

                str작업 = checknull(row("전표종류"), "S")

                Dim cvtTo거래원장 As Double = 0

                Dim c As Integer
                For c = 0 To COL_LIST_영업사원별거래내역.COUNT - 1

                    strText = ""
                    Select Case c
                        Case COL_LIST_영업사원별거래내역.거래구분
                            strText = cls전표.get전표종류명(str작업)
                        Case COL_LIST_영업사원별거래내역.수량
                            cvtTo거래원장 = CType(checknull(row(Me.strFieldArray_영업사원별거래내역(c)), "D"), Double)
                            strText = cls작업환경.format_internal_qty(cvtTo거래원장)
                        Case COL_LIST_영업사원별거래내역.단가
                            cvtTo거래원장 = CType(checknull(row(Me.strFieldArray_영업사원별거래내역(c)), "D"), Double)
                            strText = cls작업환경.format_internal_price(cvtTo거래원장)
                        Case COL_LIST_영업사원별거래내역.금액
                            cvtTo거래원장 = CType(checknull(row(Me.strFieldArray_영업사원별거래내역(c)), "D"), Double)
                            ' Amounts go to the sales total for 매출 and AS선출고 and to the purchase
                            ' total for 매입; other voucher kinds are listed but counted in neither.
                            If str작업 = cls전표종류.매출 Or str작업 = cls전표종류.AS선출고 Then
                                검색조건.매출금액합계 += cvtTo거래원장
                            ElseIf str작업 = cls전표종류.매입 Then
                                검색조건.매입금액합계 += cvtTo거래원장
                            End If
                            strText = cls작업환경.format_internal(cvtTo거래원장)
                        Case Else
                            cvtTo거래원장 = 0
                            If strFieldArray_영업사원별거래내역(c) <> "" Then
                                strText = checknull(row(Me.strFieldArray_영업사원별거래내역(c)), "S")
                            End If
                    End Select

                    spread.ActiveSheet.Cells(i, c).Text = strText

                Next


                i = i + 1

            Next

            dt.Clear()
        Catch ex As Exception
            loadSpread영업사원별거래내역 = False
            Call resetodbcCmd(cmd, dr)
            If sb1 IsNot Nothing Then prgbar.Visible = False
            If sb1 IsNot Nothing Then prgbar.Dispose()
            If sb1 IsNot Nothing Then sb1.Refresh()
            ' Because of this rethrow, the return after End Try is reached only on success.
            Throw New Exception(ex.ToString())
        End Try

        Call resetodbcCmd(cmd, dr)
        If sb1 IsNot Nothing Then prgbar.Visible = False
        If sb1 IsNot Nothing Then prgbar.Dispose()
        If sb1 IsNot Nothing Then sb1.Refresh()

        Return loadSpread영업사원별거래내역
    End Function

End Class

Public Class cls만상Client

    ''' <summary>
    ''' Shared, so each new instance overwrites the value seen by all instances.
    ''' </summary>
    Public Shared scrid As String
    Public Const clsName As String = "만상Client"

    ''' <summary>
    ''' Stores scr_id in the shared field, then builds an IPv4 TCP socket in a Using block, which
    ''' disposes it when the block ends.
    ''' </summary>
    Public Sub New(Optional ByVal scr_id As String = "")

        scrid = scr_id

        Dim ep As EndPoint
        Dim sockAddr As New SocketAddress(AddressFamily.InterNetwork, 1024)
        Using sock As New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

            ep = ep.Create(sockAddr)
            sock.Connect(ep)
        End Using

    End Sub

End Class
