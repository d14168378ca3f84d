' Holds one transaction statement: client details, totals split by payment type, slip identity,
' payment flags, item fields and note texts, all as public fields. copyFrom copies the header,
' payment and note fields from another instance. loadSpread거래명세서 fills a spread with the item rows
' of one slip. It reads those rows from the ledger table, joined to the product master, and takes
' the product column names from g_작업환경.m_cls상품마스터_필드정보. Spread column n is filled from the reader
' field named m_strFieldList(n), so that array and COL_LIST must stay in the same order.
Imports System.Data.Odbc

Public Class cls거래명세서
    Public 거래처코드 As String
    Public 사업자번호 As String
    Public 상호 As String
    Public 거래처명 As String
    Public 대표자 As String
    Public 전화 As String
    Public 긴급전화 As String
    Public 팩스 As String
    Public 주소 As String
    Public 합계금액 As Double = 0
    Public b부가세포함 As Boolean = False
    Public 외상금액 As Double = 0
    Public 현금금액 As Double = 0
    Public 은행금액 As Double = 0
    Public 카드금액 As Double = 0
    Public 어음금액 As Double = 0
    Public 수리비 As Double = 0
    Public 운반비 As Double = 0
    Public 외상잔액 As Double = 0
    Public 주문번호 As String
    Public 거래일자 As String
    Public 전표번호 As String
    Public 전표종류 As String '거래 = "0", 매입 = "1", 매출 = "2"
    ' 카드 매출 여부및 카드명 
    Public b카드매출 As Boolean
    Public 카드명 As String
    ' 계좌 입금 및 은행계좌 명 
    Public b계좌입금 As Boolean
    Public 은행명 As String
    Public 계좌번호 As String
    Public 어음번호 As String
    '------품목정보
    Public 상품분류코드 As String
    Public 상품분류명 As String
    Public 상품제조사 As String
    Public 상품모델명 As String
    Public 상품코드 As String
    Public 상품명 As String
    Public 상품규격 As String
    Public 상품단위 As String
    Public 수량 As Double
    Public 단가 As Double
    Public 금액 As Double

    '------상단 및 하단 주석
    Public 상단_주석 As String
    Public 담당자_전자우편 As String
    Public 하단_주석1 As String           '==> 2015.2.5일 명세서 하단 주석2 " (추가 )
    Public 하단_주석2 As String           '==> 2015.2.5일 명세서 하단 주석2 " (추가 )
    '------전달사항
    Public 내부전달사항 As String
    '2013.12.1일
    Public m_strFieldList() As String = {"상품분류코드", "상품분류명", "상품제조사", "상품모델명", "상품코드", "상품명", "상품규격", "상품단위", "수량",
                                          "단가", "합계금액", "공급가", "부가세", "비고"}
    '----------------------------------------------------------------------------------
    Enum COL_LIST
        상품분류코드 = 0
        상품분류명
        상품제조사
        상품모델명
        상품코드
        상품명
        상품규격
        상품단위
        수량
        단가
        금액
        공급가액
        세액
        비고
        ''' <summary>
        ''' COUNT is one past the last column, so it is 14 and bounds the fill loop; it equals the
        ''' length of m_strFieldList, so index 10 (금액) reads the field "합계금액", 11 reads "공급가" and 12
        ''' reads "부가세".
        ''' </summary>
        COUNT
    End Enum

    ''' <summary>
    ''' The item fields (상품분류코드 through 금액) and m_strFieldList are not copied, so the target keeps
    ''' its own values for them.
    ''' </summary>
    Public Sub copyFrom(ByVal 거래명세서 As cls거래명세서)
        With (거래명세서)
            거래처코드 = .거래처코드
            사업자번호 = .사업자번호
            상호 = .상호
            거래처명 = .거래처명
            대표자 = .대표자
            전화 = .전화
            긴급전화 = .긴급전화
            팩스 = .팩스
            주소 = .주소

            합계금액 = .합계금액
            b부가세포함 = .b부가세포함
            외상금액 = .외상금액
            현금금액 = .현금금액
            은행금액 = .은행금액
            카드금액 = .카드금액
            어음금액 = .어음금액
            수리비 = .수리비
            운반비 = .운반비
            외상잔액 = .외상잔액

            주문번호 = .주문번호

            거래일자 = .거래일자
            전표번호 = .전표번호
            전표종류 = .전표종류

            ' 카드 매출 여부및 카드명 
            b카드매출 = .b카드매출
            카드명 = .카드명
            ' 계좌 입금 및 은행계좌 명 
            b계좌입금 = .b계좌입금
            은행명 = .은행명
            계좌번호 = .계좌번호
            어음번호 = .어음번호


            '==> (2016.2.3추가)  명세서별 품목정보는 스프레드를 이용함.
            상단_주석 = .상단_주석
            담당자_전자우편 = .담당자_전자우편
            하단_주석1 = .하단_주석1         '==> 2016.2.3일 명세서 하단 주석2 " (추가 )
            하단_주석2 = .하단_주석2


            내부전달사항 = .내부전달사항
        End With
    End Sub
    ''' <summary>
    ''' Returns False when the query gate refuses or an exception occurs, otherwise True; the sheet
    ''' is emptied first in every case.
    ''' </summary>
    Public Function loadSpread거래명세서(ByVal scrid As String, ByRef spread거래명세서 As FarPoint.Win.Spread.FpSpread,
                                    ByVal str거래일자 As String, ByVal n전표번호 As Integer, Optional ByVal b비고포함 As Boolean = False) As Boolean
        loadSpread거래명세서 = True
        Dim rs As OdbcDataReader = Nothing
        Dim rsCmd As OdbcCommand = Nothing
        Try
            ' The sheet is cleared before the gate check, so a refused or failed load leaves no
            ' old rows behind.
            With (spread거래명세서)
                '일단 청소함.
                .ActiveSheet.RowCount = 0

                ' When the gate refuses, the method returns before any command is prepared.
                If g_canDoQuery(scrid) = False Then
                    MsgBox("잠시 후에 다시 시도하여주십시오.", MsgBoxStyle.Information)
                    Return False
                End If
                ' rsCmd and rs are released by resetodbcCmd after the Try, and also inside the
                ' Catch.
                setodbcCmd(rsCmd, rs)

                With (g_작업환경.m_cls상품마스터_필드정보)
                    Dim strSQL As String
                    Dim strFieldname As String = ""

                    '2013.12.1일 거래명세서출력양식을 생성하기위해서 조회함.
                    strFieldname = ""
                    ' Each optional product column is selected under a fixed alias, or as an empty
                    ' literal when the field map has no name for it, so every alias that
                    ' m_strFieldList looks up exists in the result; e.g. a mapped name MAKER adds
                    ' ", 상품.MAKER as 상품제조사".
                    If .상품분류코드 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품분류코드 & " as 상품분류코드"
                        ' 분류.상품분류명 is only valid because the 분류 join is added under the same
                        ' condition further down.
                        strFieldname = strFieldname & ", 분류.상품분류명"
                    Else
                        strFieldname = strFieldname & ", '' as 상품분류코드"
                        strFieldname = strFieldname & ", '' as 상품분류명"
                    End If
                    If .상품제조사 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품제조사 & " as 상품제조사"
                    Else
                        strFieldname = strFieldname & ", '' as 상품제조사"
                    End If
                    If .상품모델명 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품모델명 & " as 상품모델명"
                    Else
                        strFieldname = strFieldname & ", '' as 상품모델명"
                    End If
                    If .상품명 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품명 & " as 상품명"
                    Else
                        strFieldname = strFieldname & ", '' as 상품명"
                    End If
                    If .상품규격 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품규격 & " as 상품규격"
                    Else
                        strFieldname = strFieldname & ", '' as 상품규격"
                    End If
                    If .상품단위 <> "" Then
                        strFieldname = strFieldname & ", 상품." & .상품단위 & " as 상품단위"
                    Else
                        strFieldname = strFieldname & ", '' as 상품단위"
                    End If

                    ' 상품코드 is not added here; column 4 reads it from 입출.*, the ledger row's own
                    ' code.
                    strSQL = "SELECT 입출.*" & strFieldname
                    strSQL = strSQL & " FROM (SELECT * FROM " & cls매입매출장.TBLNAME_매입매출장
                    strSQL = strSQL & "    WHERE "
                    strSQL = strSQL & "        자료종류='0'"                                '---- Common.g_strTR_TYPE(TR_거래)
                    ' The date is bound as a parameter; the slip number is an Integer written
                    ' straight into the text.
                    strSQL = strSQL & "    AND 거래일자=?"
                    strSQL = strSQL & "    AND 전표번호=" & n전표번호
                    ' Rows marked as discarded are left out.
                    strSQL = strSQL & "    AND 폐기여부='N'"
                    strSQL = strSQL & ") 입출"
                    ' A LEFT JOIN keeps ledger rows whose product code has no master row; their
                    ' product columns come back NULL.
                    strSQL = strSQL & " LEFT JOIN " & cls상품마스터.TBLNAME_상품마스터 & " 상품 ON 입출.상품코드=상품." & .상품코드
                    If .상품분류코드 <> "" Then
                        strSQL = strSQL & " LEFT JOIN " & cls상품분류.TBLNAME_상품분류 & " 분류 ON 상품." & .상품분류코드 & "=분류.상품분류코드"
                    End If
                    ' Rows appear in the spread in ascending ID order.
                    strSQL = strSQL & " ORDER BY 입출.ID"

                    rsCmd.CommandText = strSQL
                    rsCmd.Parameters.Clear()
                    ' ODBC binds ? placeholders by position, so the name given here has no effect;
                    ' a Nothing date is bound as "".
                    rsCmd.Parameters.AddWithValue("거래일자", If(str거래일자, ""))
                    rs = rsCmd.ExecuteReader()
                    ' Clearing the parameters after the reader opens leaves the shared command
                    ' with none for its next use.
                    rsCmd.Parameters.Clear()
                End With

                Dim n As Integer
                Dim j As Integer = 0
                Dim strData As String
                While rs.Read
                    ' The sheet starts with 0 rows, so j always equals RowCount here and one row
                    ' is appended per record.
                    If j >= .ActiveSheet.RowCount Then
                        .ActiveSheet.AddRows(j, 1)
                    End If
                    For n = 0 To COL_LIST.COUNT - 1
                        strData = ""
                        ' Numeric columns are read with "D" and formatted by kind: quantity and
                        ' price each have their own formatter, and the three amount columns share
                        ' format_internal.
                        Select Case n
                            Case COL_LIST.수량
                                strData = cls작업환경.format_internal_qty(cls공통.checknull(rs(m_strFieldList(n)), "D"))
                            Case COL_LIST.단가
                                strData = cls작업환경.format_internal_price(cls공통.checknull(rs(m_strFieldList(n)), "D"))
                            Case COL_LIST.금액, COL_LIST.공급가액, COL_LIST.세액
                                strData = cls작업환경.format_internal(cls공통.checknull(rs(m_strFieldList(n)), "D"))
                            Case COL_LIST.비고
                                ' 비고 is read only when it was asked for, so strData stays ""
                                ' otherwise.
                                If b비고포함 = True And m_strFieldList(n) <> "" Then     '2013.5.9일 추가( 비고포함=false 이면 나오지 않는다.)
                                    strData = cls공통.checknull(rs(m_strFieldList(n)), "S")
                                End If
                            Case Else
                                If m_strFieldList(n) <> "" Then
                                    strData = cls공통.checknull(rs(m_strFieldList(n)), "S")
                                End If
                        End Select
                        ' With b비고포함 False the 비고 cell is not written at all, rather than being
                        ' set to "".
                        If n <> COL_LIST.비고 Then     '2013.5.9일 추가( 비고포함=false 이면 나오지 않는다.)
                            .ActiveSheet.Cells(j, n).Text = strData
                        ElseIf b비고포함 = True Then
                            .ActiveSheet.Cells(j, n).Text = strData
                        End If
                    Next n
                    j = j + 1
                End While
                ' The reader is closed only on the normal path; resetodbcCmd below runs after both
                ' paths.
                rs.Close()
            End With
        Catch expt As Exception
            resetodbcCmd(rsCmd, rs)
            ' Rows filled before the exception stay in the sheet; only the result and the error
            ' message show the failure.
            loadSpread거래명세서 = False
            disErrMsg(scrid, "오류가 발생되었습니다.", expt, 0)
        End Try
        resetodbcCmd(rsCmd, rs)
    End Function

End Class
