' Fills the main form's settings, work status, work log and daily statistics tabs from the global
' work environment g_작업환경, and runs the login dialog loop. The statistics path first calls
' canRun2510, which loads m_사용권한 for the current worker. The same m_사용권한 then decides which
' detailed balance rows are shown, so that call must come first. Two report objects, m_결산보고서 for
' the work date and m_결산보고서_전일 for the day before, each load balances and then slip totals, and
' the grids show both sets of figures plus their difference. The settings and statistics routines
' switch to a wait cursor and restore the default cursor on every exit path, including errors.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "작업설정"
    ''' <summary>
    ''' Copies the saved environment into the settings tab controls and then shows the registration
    ''' key state; any exception is reported through disErrMsg with this screen's id.
    ''' </summary>
    Private Sub set작업설정()
        Try
            Cursor = Cursors.WaitCursor

            With g_작업환경
                '회사정보
                MainStatusBar.Panels(1).Text = .회사정보.상호
                MainStatusBar.Panels(2).Text = .회사정보.사업자번호
                MainStatusBar.Panels(4).Text = .작업자아이디 & "(" & .작업자명 & ")"

                '금액환경
                chk부가세포함매입단가.Checked = .b부가세포함매입단가
                chk부가세포함매출단가.Checked = .b부가세포함단가

                '출력환경
                With ed거래명세서프린터명
                    .Text = g_작업환경.거래명세서_프린터명
                End With
                With ed거래명세서출력양식종류
                    .Text = g_작업환경.거래명세서_출력양식종류
                End With
                chk거래명세서인감도장출력여부.Checked = g_작업환경.거래명세서_b인감도장출력여부
                chk거래명세서외상잔액표시여부.Checked = g_작업환경.거래명세서_b외상잔액표시여부

                With ed세금계산서프린터명
                    .Text = g_작업환경.세금계산서_프린터명
                End With
                chk세금계산서인감도장출력여부.Checked = g_작업환경.세금계산서_b인감도장출력여부

                With ed세금계산서기본품명
                    .Text = g_작업환경.세금계산서_기본품목명
                End With

                With ed일반보고서프린터명
                    .Text = g_작업환경.일반보고서_프린터명
                End With
                With ed일반보고서글꼴이름
                    .Text = g_작업환경.일반보고서_자료글꼴_이름
                End With
                With ed일반보고서글꼴크기
                    .Text = g_작업환경.일반보고서_자료글꼴_크기
                End With

                '소수점자리수
                With ed수량소수점
                    .Text = g_작업환경.n소수점자릿수_수량
                End With
                With ed단가소수점
                    .Text = g_작업환경.n소수점자릿수_단가
                End With
                With ed금액소수점
                    .Text = g_작업환경.n소수점자릿수
                End With
                With ed계산서소수점
                    .Text = g_작업환경.n소수점자릿수_세금계산서
                End With

                '등록정보
                lb인증키설명.Visible = True
                llb인증키요청.Visible = True
                btn인증키확인.Visible = True
                ' Because of Trim, a key made only of spaces counts as not entered.
                If (Trim(.인증키) <> "") Then '인증키 입력값 있음
                    If (g_작업환경.환경설정.valid인증키(g_작업환경) = False) Then '인증키 입력값 오류 
                        ' An invalid key is blanked, and Exit Try jumps past the rest of the block
                        ' to the cursor reset, so the request controls stay visible for re-entry.
                        ed인증키.Text = ""
                        Exit Try
                    End If
                    ed인증키.Text = .인증키
                    lb인증키설명.Visible = False
                    llb인증키요청.Visible = False
                    btn인증키확인.Visible = False
                Else '인증키 입력값 없음
                    ' With no key, the field holds a notice text instead of an empty value.
                    ed인증키.Text = "인증키가 등록되지 않았습니다."
                End If
            End With

        Catch ex As Exception
            ' The cursor is reset before the error dialog so no wait cursor shows while it is
            ' open; it is set to the default again after End Try.
            Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

        Cursor = Cursors.Default
    End Sub
#End Region

#Region "작업상태"
    ''' <summary>
    ''' Only the worker whose id equals 관리자ID may change the start and end dates; everyone else
    ''' searches with whatever dates the pickers already hold.
    ''' </summary>
    Private Sub set작업상태()
        Dim bAdmin As Boolean = False

        bAdmin = False
        If (g_작업환경.작업자아이디 = 관리자ID) Then
            bAdmin = True
        End If
        dt시작일자.Enabled = bAdmin
        dt종료일자.Enabled = bAdmin

        ' The grid is emptied before the search so no rows from the previous view remain.
        spread작업상태.ActiveSheet.RowCount = 0

        process검색_작업상태()

        Try
            Dim strHostName As String
            Dim iphost As System.Net.IPHostEntry

            ' The label shows "host(first address)"; any failure in the name lookup, including an
            ' empty address list, leaves the label blank.
            strHostName = System.Net.Dns.GetHostName()
            iphost = System.Net.Dns.Resolve(strHostName)

            lbClientName.Text = strHostName & "(" & iphost.AddressList(0).ToString & ")"
        Catch ex As Exception
            lbClientName.Text = ""
        End Try
    End Sub
#End Region

#Region "작업로그"
    ''' <summary>
    ''' The log tab uses the same two date pickers as the status tab, so the admin check here
    ''' enables or disables them for both tabs.
    ''' </summary>
    Private Sub set작업로그()
        Dim bAdmin As Boolean = False

        bAdmin = False
        If (g_작업환경.작업자아이디 = 관리자ID) Then
            bAdmin = True
        End If
        dt시작일자.Enabled = bAdmin
        dt종료일자.Enabled = bAdmin

        spread작업로그.ActiveSheet.RowCount = 0

        process검색_작업로그()
    End Sub
#End Region

#Region "DebugTab"
    Private Sub setDebugTab()
        With lboDebug.Items()
        End With
    End Sub
#End Region

#Region "canRun2510"
    ''' <summary>
    ''' Returns True only when a permission record exists for this screen and worker and it carries
    ''' no deny flag; a missing record also yields False.
    ''' </summary>
    Private Function canRun2510() As Boolean
        Dim strScrId As String = ""

        ' The id is built one digit at a time into "2510" and passed through cls공통.getScrId before
        ' the lookup.
        strScrId &= "2"
        strScrId &= "5"
        strScrId &= "1"
        strScrId &= "0"

        ' The lookup fills m_사용권한, which set작업통계 later reads for have모든권한, so this call must run
        ' before those checks.
        With m_사용권한
            .화면번호 = cls공통.getScrId(strScrId)
            .사용자아이디 = g_작업환경.작업자아이디
            If (.read사용권한레코드) Then
                If (.have거부권한) Then
                    Return False
                Else
                    Return True
                End If
            End If
        End With

        Return False
    End Function
#End Region

#Region "작업통계"
    ''' <summary>
    ''' Builds the daily comparison of work-date figures, previous-day figures and their difference,
    ''' in both the slip statistics grid and the balance grid.
    ''' </summary>
    Private Sub set작업통계()
        Try
            Me.Cursor = Cursors.WaitCursor


            With spread작업통계.ActiveSheet
                ' The row 0 amount cells are cleared before the permission check, so a denied or
                ' failed run leaves them blank; no other cells are reset here.
                .Cells(0, 2).Text = ""
                .Cells(0, 4).Text = ""
                .Cells(0, 5).Text = ""
            End With


            ' If access is denied, control jumps straight to the label at the end, which only
            ' restores the cursor.
            If (canRun2510() = False) Then
                GoTo seed작업통계
            End If

            ' Both reports use type "1", so the start and end are both the work date and the month
            ' branch below is not taken.
            m_결산보고서.보고서종류 = "1"
            m_결산보고서_전일.보고서종류 = "1"
            m_결산보고서.시작일자 = g_작업환경.작업일자
            m_결산보고서.종료일자 = g_작업환경.작업일자
            Select Case m_결산보고서.보고서종류
                Case "1"    'ByDate
                Case "2"    'ByMonth
                    Dim nYear As Integer
                    Dim nMonth As Integer

                    nYear = g_작업환경.작업일자.Year
                    nMonth = g_작업환경.작업일자.Month
                    ' For type "2", the range covers the whole month of the work date; for
                    ' example, a work date in April gives the 1st to the 30th through DaysInMonth.
                    m_결산보고서.시작일자 = DateTime.Parse(Format(nYear, "0000") & "-" & Format(nMonth, "00") & "-01")
                    m_결산보고서.종료일자 = DateTime.Parse(Format(nYear, "0000") & "-" & Format(nMonth, "00") & "-" & Format(DateTime.DaysInMonth(nYear, nMonth), "00"))
                ' Any other report type skips the whole update.
                Case Else
                    GoTo seed작업통계
            End Select

            With m_결산보고서
                ' Balances are read as of the end date and slip totals over the date range; a
                ' False from either stops the update, leaving the grids untouched apart from the
                ' cleared cells.
                If (.시재.get시재(ScreenId, .종료일자) = False) Then GoTo seed작업통계
                If (.전표.get집계(ScreenId, .시작일자, .종료일자) = False) Then GoTo seed작업통계
            End With

            ' The previous day is the work date minus one day and serves as both start and end, so
            ' the comparison is always single day against single day.
            Dim dt전날 As DateTime = g_작업환경.작업일자
            dt전날 = dt전날.Subtract(TimeSpan.FromDays(1))
            With m_결산보고서_전일
                .시작일자 = dt전날
                .종료일자 = dt전날
                If (.시재.get시재(ScreenId, .종료일자) = False) Then GoTo seed작업통계
                If (.전표.get집계(ScreenId, .시작일자, .종료일자) = False) Then GoTo seed작업통계
            End With

            'Spread Init
            Dim valueCell As New FarPoint.Win.Spread.CellType.NumberCellType()
            ' Amount columns use a number cell prepared by cls공통.setNumCellValue with 0, and count
            ' columns use a number cell with no decimals.
            cls공통.setNumCellValue(valueCell, 0)
            Dim countCell As New FarPoint.Win.Spread.CellType.NumberCellType()
            countCell.DecimalPlaces = 0
            ' Every row of both grids is locked, so the figures are read-only.
            For i As Integer = 0 To spread작업통계.ActiveSheet.RowCount - 1
                spread작업통계.ActiveSheet.Rows(i).Locked = True
            Next
            For i As Integer = 0 To spread시재.ActiveSheet.RowCount - 1
                spread시재.ActiveSheet.Rows(i).Locked = True
            Next

            '작업통계
            With spread작업통계.ActiveSheet
                '금액
                .Columns(2).CellType = valueCell
                .Columns(4).CellType = valueCell
                .Columns(5).CellType = valueCell
                '건수
                .Columns(1).CellType = countCell
                .Columns(3).CellType = countCell
                '건수
                .Cells(0, 1).Text = m_결산보고서.전표.입금전표개수
                .Cells(1, 1).Text = m_결산보고서.전표.출금전표개수
                .Cells(2, 1).Text = m_결산보고서.전표.매입전표개수
                .Cells(3, 1).Text = m_결산보고서.전표.매출전표개수
                .Cells(4, 1).Text = m_결산보고서.전표.AS선출고개수
                .Cells(5, 1).Text = m_결산보고서.전표.데모위탁전표개수
                .Cells(6, 1).Text = m_결산보고서.전표.판매위탁전표개수
                .Cells(7, 1).Text = m_결산보고서.전표.데모수탁전표개수
                .Cells(8, 1).Text = m_결산보고서.전표.판매수탁전표개수
                .Cells(9, 1).Text = m_결산보고서.전표.전표입력개수
                .Cells(10, 1).Text = m_결산보고서.전표.전표수정개수
                .Cells(11, 1).Text = m_결산보고서.전표.전표폐기개수
                '금액
                .Cells(0, 2).Text = g_작업환경.format_internal(m_결산보고서.전표.입금금액합계)
                .Cells(1, 2).Text = g_작업환경.format_internal(m_결산보고서.전표.출금금액합계)
                .Cells(2, 2).Text = g_작업환경.format_internal(m_결산보고서.전표.매입금액합계)
                .Cells(3, 2).Text = g_작업환경.format_internal(m_결산보고서.전표.매출금액합계)
                .Cells(4, 2).Text = g_작업환경.format_internal(m_결산보고서.전표.AS선출고합계)

                '건수
                .Cells(0, 3).Text = m_결산보고서_전일.전표.입금전표개수
                .Cells(1, 3).Text = m_결산보고서_전일.전표.출금전표개수
                .Cells(2, 3).Text = m_결산보고서_전일.전표.매입전표개수
                .Cells(3, 3).Text = m_결산보고서_전일.전표.매출전표개수
                .Cells(4, 3).Text = m_결산보고서_전일.전표.AS선출고개수
                .Cells(5, 3).Text = m_결산보고서_전일.전표.데모위탁전표개수
                .Cells(6, 3).Text = m_결산보고서_전일.전표.판매위탁전표개수
                .Cells(7, 3).Text = m_결산보고서_전일.전표.데모수탁전표개수
                .Cells(8, 3).Text = m_결산보고서_전일.전표.판매수탁전표개수
                .Cells(9, 3).Text = m_결산보고서_전일.전표.전표입력개수
                .Cells(10, 3).Text = m_결산보고서_전일.전표.전표수정개수
                .Cells(11, 3).Text = m_결산보고서_전일.전표.전표폐기개수
                '금액
                .Cells(0, 4).Text = g_작업환경.format_internal(m_결산보고서_전일.전표.입금금액합계)
                .Cells(1, 4).Text = g_작업환경.format_internal(m_결산보고서_전일.전표.출금금액합계)
                .Cells(2, 4).Text = g_작업환경.format_internal(m_결산보고서_전일.전표.매입금액합계)
                .Cells(3, 4).Text = g_작업환경.format_internal(m_결산보고서_전일.전표.매출금액합계)
                .Cells(4, 4).Text = g_작업환경.format_internal(m_결산보고서_전일.전표.AS선출고합계)

                '증감액합계
                .Cells(0, 5).Text = g_작업환경.format_internal(m_결산보고서.전표.입금금액합계 - m_결산보고서_전일.전표.입금금액합계)
                .Cells(1, 5).Text = g_작업환경.format_internal(m_결산보고서.전표.출금금액합계 - m_결산보고서_전일.전표.출금금액합계)
                .Cells(2, 5).Text = g_작업환경.format_internal(m_결산보고서.전표.매입금액합계 - m_결산보고서_전일.전표.매입금액합계)
                .Cells(3, 5).Text = g_작업환경.format_internal(m_결산보고서.전표.매출금액합계 - m_결산보고서_전일.전표.매출금액합계)
                .Cells(4, 5).Text = g_작업환경.format_internal(m_결산보고서.전표.AS선출고합계 - m_결산보고서_전일.전표.AS선출고합계)
            End With

            With spread시재.ActiveSheet
                'Spread Init
                .Columns(1).CellType = valueCell
                .Columns(2).CellType = valueCell
                .Columns(3).CellType = valueCell

                .Cells(0, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.현금잔액)
                .Cells(1, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.은행잔액)
                .Cells(2, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.외상매출금)
                .Cells(3, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.카드잔액)
                .Cells(4, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.받을어음)
                ' Rows 5 to 7, rows 9 to 11 and the ROW_시재_ rows are written only when
                ' m_사용권한.have모든권한 is set; without it those cells are left as they were.
                If (m_사용권한.have모든권한) Then
                    .Cells(5, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.대여금)
                    .Cells(6, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.기타당좌자산)
                    .Cells(7, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.당좌자산합계)
                End If
                .Cells(8, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.재고자산)
                If (m_사용권한.have모든권한) Then
                    .Cells(9, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.고정자산)
                    .Cells(10, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.이연자산)
                    .Cells(11, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.자산총계)
                End If

                ' The payables rows 12 to 14 are written whatever the permission.
                .Cells(12, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.외상매입금)
                .Cells(13, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.지급어음)
                .Cells(14, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.미지급금)
                If (m_사용권한.have모든권한) Then
                    .Cells(ROW_시재_단기차입금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.유동부채합계)
                    .Cells(ROW_시재_고정부채, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.고정부채)
                    .Cells(ROW_시재_부채총계, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.부채총계)
                    .Cells(ROW_시재_자본금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본총계)
                    ' The liabilities-plus-equity row is computed here as 부채총계 plus 자본총계 rather
                    ' than read from the report.
                    .Cells(ROW_시재_부채와자본총계, 1).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.부채총계 + m_결산보고서.시재.자본.자본총계)
                End If

                ' Column 2 repeats the same rows and permission checks for the previous day's
                ' report.
                .Cells(0, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.현금잔액)
                .Cells(1, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.은행잔액)
                .Cells(2, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.외상매출금)
                .Cells(3, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.카드잔액)
                .Cells(4, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.받을어음)
                If (m_사용권한.have모든권한) Then
                    .Cells(5, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.대여금)
                    .Cells(6, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.기타당좌자산)
                    .Cells(7, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.당좌자산합계)
                End If
                .Cells(8, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.재고자산)
                If (m_사용권한.have모든권한) Then
                    .Cells(9, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.고정자산)
                    .Cells(10, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.이연자산)
                    .Cells(11, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자산.자산총계)
                End If

                .Cells(12, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.외상매입금)
                .Cells(13, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.지급어음)
                .Cells(14, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.미지급금)
                If (m_사용권한.have모든권한) Then
                    .Cells(ROW_시재_단기차입금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.유동부채합계)
                    .Cells(ROW_시재_고정부채, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.고정부채)
                    .Cells(ROW_시재_부채총계, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.부채총계)
                    .Cells(ROW_시재_자본금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.자본.자본총계)
                    .Cells(ROW_시재_부채와자본총계, 2).Text = g_작업환경.format_internal(m_결산보고서_전일.시재.부채.부채총계 + m_결산보고서_전일.시재.자본.자본총계)
                End If

                ' Column 3 is the work-date value minus the previous-day value for each row
                ' written above.
                .Cells(0, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.현금잔액 - m_결산보고서_전일.시재.자산.현금잔액)
                .Cells(1, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.은행잔액 - m_결산보고서_전일.시재.자산.은행잔액)
                .Cells(2, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.외상매출금 - m_결산보고서_전일.시재.자산.외상매출금)
                .Cells(3, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.카드잔액 - m_결산보고서_전일.시재.자산.카드잔액)
                .Cells(4, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.받을어음 - m_결산보고서_전일.시재.자산.받을어음)
                If (m_사용권한.have모든권한) Then
                    .Cells(5, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.대여금 - m_결산보고서_전일.시재.자산.대여금)
                    .Cells(6, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.기타당좌자산 - m_결산보고서_전일.시재.자산.기타당좌자산)
                    .Cells(7, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.당좌자산합계 - m_결산보고서_전일.시재.자산.당좌자산합계)
                End If
                .Cells(8, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.재고자산 - m_결산보고서_전일.시재.자산.재고자산)
                If (m_사용권한.have모든권한) Then
                    .Cells(9, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.고정자산 - m_결산보고서_전일.시재.자산.고정자산)
                    .Cells(10, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.이연자산 - m_결산보고서_전일.시재.자산.이연자산)
                    .Cells(11, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자산.자산총계 - m_결산보고서_전일.시재.자산.자산총계)
                End If

                .Cells(12, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.외상매입금 - m_결산보고서_전일.시재.부채.외상매입금)
                .Cells(13, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.지급어음 - m_결산보고서_전일.시재.부채.지급어음)
                .Cells(14, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.미지급금 - m_결산보고서_전일.시재.부채.미지급금)
                If (m_사용권한.have모든권한) Then
                    .Cells(ROW_시재_단기차입금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.차입금 - m_결산보고서_전일.시재.부채.차입금)
                    .Cells(ROW_시재_선수금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.선수금 - m_결산보고서_전일.시재.부채.선수금)
                    .Cells(ROW_시재_예수금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.예수금 - m_결산보고서_전일.시재.부채.예수금)
                    .Cells(ROW_시재_가수금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.가수금 - m_결산보고서_전일.시재.부채.가수금)
                    .Cells(ROW_시재_기타유동부채, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.기타유동부채 - m_결산보고서_전일.시재.부채.기타유동부채)
                    .Cells(ROW_시재_유동부채합계, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.유동부채합계 - m_결산보고서_전일.시재.부채.유동부채합계)
                    .Cells(ROW_시재_고정부채, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.고정부채 - m_결산보고서_전일.시재.부채.고정부채)
                    .Cells(ROW_시재_부채총계, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.부채총계 - m_결산보고서_전일.시재.부채.부채총계)
                    .Cells(ROW_시재_자본금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본금 - m_결산보고서_전일.시재.자본.자본금)
                    .Cells(ROW_시재_자본잉여금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본잉여금 - m_결산보고서_전일.시재.자본.자본잉여금)
                    .Cells(ROW_시재_이익잉여금, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.이익잉여금 - m_결산보고서_전일.시재.자본.이익잉여금)
                    .Cells(ROW_시재_자본조정, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본조정 - m_결산보고서_전일.시재.자본.자본조정)
                    .Cells(ROW_시재_자본총계, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.자본.자본총계 - m_결산보고서_전일.시재.자본.자본총계)
                    ' The combined difference is today's liabilities plus equity minus yesterday's
                    ' liabilities plus equity.
                    .Cells(ROW_시재_부채와자본총계, 3).Text = g_작업환경.format_internal(m_결산보고서.시재.부채.부채총계 + m_결산보고서.시재.자본.자본총계 - (m_결산보고서_전일.시재.부채.부채총계 + m_결산보고서_전일.시재.자본.자본총계))
                End If
            End With
        Catch ex As Exception
            ' An error resets the cursor before the message, then control falls through to the
            ' label, which resets it again.
            Me.Cursor = Cursors.Default
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try

' This label is the common exit for normal completion, errors and every GoTo, so the wait cursor
' is always cleared.
seed작업통계:
        Me.Cursor = Cursors.Default
    End Sub
#End Region


#Region "Login/Logout"

    ''' <summary>
    ''' Shows the login dialog up to three times and returns True on the first successful attempt;
    ''' cancelling ends the loop at once with False, and three failures return the last attempt's
    ''' False.
    ''' </summary>
    Private Function processLogin(Optional ByVal bLocked As Boolean = False) As Boolean
        Dim dlgLogin As frmLogin
        Dim i As Integer

        'Login
        dlgLogin = New frmLogin
        For i = 0 To 2
            ' The flags are reset each round because the same dialog instance is reused for every
            ' attempt.
            dlgLogin.m_bSuccessful = False
            dlgLogin.m_bLocked = bLocked
            ' When bLocked is set, the main form becomes the dialog's owner.
            If (bLocked) Then
                dlgLogin.Owner = Me
            End If
            dlgLogin.ShowDialog()
            If (dlgLogin.m_bCancel) Then
                processLogin = False
                Exit For
            End If
            processLogin = dlgLogin.m_bSuccessful
            If (processLogin = True) Then
                ' Only after a successful login are the worker details loaded into g_작업환경 and the
                ' login time stamped with Now.
                g_작업환경.set작업자정보()
                g_작업환경.로그인일시 = Now
                Exit For
            End If
        Next

        ' The single dialog instance is disposed once, after the loop, whatever the outcome.
        dlgLogin.Dispose()
    End Function

#End Region

End Class
