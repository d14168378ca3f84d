' Builds a settlement report on the spread결산 grid, putting the current period's figures beside a
' comparison period and the difference between them. Load checks the user's rights, creates the
' report objects, sets the period from m_dt기준일 and calls 집계및표시. The search button, the radio
' buttons and the toolbar call it again later. 집계및표시 works out the comparison range from the
' report kind, has m_cls결산보고서 aggregate, loads 전일실적 and 전일시재, blanks the grid with initSpread and
' then fills it. Cells in columns 0 and 4 whose text reads True or False decide whether some
' amounts are shown or taken out of the totals, and m_bDoEvents keeps the handlers idle until Load
' has finished.
Partial Public Class SettlementReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Screen id set by the caller. Load puts it in the title bar and gives it to the permission
    ''' check, and every aggregation, lookup and error message receives it.
    ''' </summary>
    Public SCR_ID As String
    ''' <summary>
    ''' Grid row that holds the 경상이익 line. Columns 1, 2 and 3 get its current, comparison and
    ''' difference values after the row 11 and 12 adjustments.
    ''' </summary>
    Public Const ROW_실적_경상이익 As Integer = 13
#Region "Private Variables"
    ''' <summary>
    ''' Report kind code: "1" for a day, "2" for a month, and any other value is treated as a free
    ''' period. The caller sets it before Load, and 집계및표시 copies it back from m_cls결산보고서.보고서종류 on
    ''' each run.
    ''' </summary>
    Public m_str작업종류 As String
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Base date from the caller; Load passes it to set기간 to fill the date pickers.
    ''' </summary>
    Public m_dt기준일 As Date
    ''' <summary>
    ''' Set to True only when Load catches an exception and closes the form.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    ''' <summary>
    ''' Aggregator for the current period. 집계처리 fills the 상품, 실적 and 시재 figures that the grid shows
    ''' in its current columns.
    ''' </summary>
    Private m_cls결산보고서 As 결산보고서.cls결산보고서
    ''' <summary>
    ''' False until Load ends. The search, radio and toolbar handlers exit while it is False, so the
    ''' CheckedChanged events that Load raises by setting rb일 and rb월 do not start a second run.
    ''' </summary>
    Private m_bDoEvents As Boolean
    ''' <summary>
    ''' Rights of the current user for this screen. have모든권한 decides whether the asset rows 21 to 27
    ''' and the liability rows 19 to 27 are filled.
    ''' </summary>
    Private m_사용권한 As cls사용권한
    ''' <summary>
    ''' Comparison 시재, always read as of the day before the start date.
    ''' </summary>
    Private 전일시재 As 결산보고서.cls시재
    ''' <summary>
    ''' Comparison 실적: the previous day, the previous calendar month, or the period of equal month
    ''' count before a free period, depending on the report kind.
    ''' </summary>
    Private 전일실적 As 결산보고서.cls결산실적
#End Region

    ''' <summary>
    ''' Shows the voucher count from the aggregation with thousands separators, for example 12345 as
    ''' 12,345.
    ''' </summary>
    Friend WithEvents lb전표개수 As System.Windows.Forms.Label

    ''' <summary>
    ''' Aggregates the current period and its comparison and writes every figure into spread결산. It
    ''' returns False only when 집계처리 or initSpread fails. An exception is reported through disErrMsg
    ''' and True is still returned, and the callers in this class discard the result. b매출원가재계산 is
    ''' passed straight to 집계처리.
    ''' </summary>
    Public Function 집계및표시(Optional ByVal b매출원가재계산 As Boolean = False) As Boolean
        Try
            ' Records the time of this activity in g_작업환경.화면보호기_시작시간.
            g_작업환경.화면보호기_시작시간 = Now

            Cursor = Cursors.WaitCursor

            Dim b기초잔 As Boolean
            Dim 전월시작일자, 전월종료일자 As Date

            b기초잔 = False
            ' The kind is read back from the aggregator, which Load and the handlers set before
            ' calling, so the two stay equal.
            Me.m_str작업종류 = Me.m_cls결산보고서.보고서종류
            ' The aggregator takes its period from the two date pickers, so they must hold the
            ' wanted range before 집계처리 runs.
            Me.m_cls결산보고서.시작일자 = Me.dt시작일자.Value
            Me.m_cls결산보고서.종료일자 = Me.dt종료일자.Value

            Dim iYy As Integer
            Dim iMm As Integer
            Dim iDd As Integer

            ' Number of calendar months the free period spans. It stays 1 for day and month
            ' reports, which do not use it.
            Dim iMonths As Integer = 1
            iYy = Me.dt시작일자.Value.Year
            iMm = Me.dt시작일자.Value.Month
            iDd = Me.dt시작일자.Value.Day
            Dim mm As Integer
            Dim yy As Integer
            Select Case Me.m_cls결산보고서.보고서종류
                ' A day report needs no comparison range here, because the day before the start is
                ' used further down.
                Case "1"
                Case "2"
                    ' A month report is compared with the whole previous calendar month. Month 1
                    ' wraps to month 12 of the year before, which runs from day 1 to day 31.
                    If iMm > 1 Then
                        mm = iMm - 1
                        yy = iYy
                    Else
                        mm = 12
                        yy = iYy - 1
                    End If
                    전월시작일자 = DateTime.Parse(Format(yy, "0000") & "-" & Format(mm, "00") & "-" & "01")
                    전월종료일자 = DateTime.Parse(Format(yy, "0000") & "-" & Format(mm, "00") & "-" & Format(DateTime.DaysInMonth(yy, mm), "00"))
                Case Else
                    ' Only the month numbers are counted, inclusively. Months 3 to 6 of one year
                    ' give 4, and month 11 to month 2 of the next year give 12 - 11 + 1 + 2 = 4.
                    If Me.dt시작일자.Value.Year = Me.dt종료일자.Value.Year Then
                        iMonths = Me.dt종료일자.Value.Month - Me.dt시작일자.Value.Month + 1
                    Else
                        iMonths = 12 - Me.dt시작일자.Value.Month + 1 + Me.dt종료일자.Value.Month
                    End If

                    ' The previous period starts iMonths months earlier on the same day, or on the
                    ' last day of that month when it is shorter. Example:
                    ' start month 3 with iMonths 4 gives 3 - 4 = -1, so month 12 + (-1) = 11 of
                    ' the previous year.
                    If iMm - iMonths >= 1 Then
                        mm = iMm - iMonths
                        yy = iYy
                    Else
                        mm = 12 + (iMm - iMonths)
                        yy = iYy - 1
                    End If
                    전월시작일자 = DateTime.Parse(Format(yy, "0000") & "-" & Format(mm, "00") & "-" & Format(Math.Min(iDd, DateTime.DaysInMonth(yy, mm)), "00"))
                    전월종료일자 = Me.dt시작일자.Value.Subtract(New TimeSpan(1, 0, 0, 0))
                    ' Marks that a comparison range was computed, so the second Select reads 전일실적
                    ' for that range instead of resetting it.
                    b기초잔 = True
            End Select

            ' 집계처리 must run before any figure is read. If it fails, the cursor is restored and
            ' nothing further is shown.
            If Not Me.m_cls결산보고서.집계처리(Me.SCR_ID, b매출원가재계산) Then
                Cursor = Cursors.Default
                Return False
            End If
            Me.lb전표개수.Text = Format(Me.m_cls결산보고서.전표.전표개수, "#,##0")

            Dim d기간전일 As Date

            ' The day before the start date is the comparison day of a day report and the balance
            ' date of 전일시재 for every kind.
            d기간전일 = Me.dt시작일자.Value
            d기간전일 = d기간전일.Subtract(New TimeSpan(1, 0, 0, 0))
            Select Case Me.m_cls결산보고서.보고서종류
                Case "1"
                    ' A day report compares with that single day, from d기간전일 to d기간전일.
                    Me.전일실적.get결산실적(Me.SCR_ID, d기간전일, d기간전일, False)

                    ' Rows 5 and 15 are the header rows above the 실적 block and the 시재 block.
                    ' Columns 1 and 5 head the current values, and columns 2 and 6 head the
                    ' comparison values.
                    Me.spread결산.ActiveSheet.Cells(5, 1).Text = "당일"
                    Me.spread결산.ActiveSheet.Cells(5, 2).Text = "전일"
                    Me.spread결산.ActiveSheet.Cells(5, 5).Text = "당일"
                    Me.spread결산.ActiveSheet.Cells(5, 6).Text = "전일"

                    Me.spread결산.ActiveSheet.Cells(15, 1).Text = "당일"
                    Me.spread결산.ActiveSheet.Cells(15, 2).Text = "전일"
                    Me.spread결산.ActiveSheet.Cells(15, 5).Text = "당일"
                    Me.spread결산.ActiveSheet.Cells(15, 6).Text = "전일"
                Case "2"
                    Me.전일실적.get결산실적(Me.SCR_ID, 전월시작일자, 전월종료일자, False)

                    Me.spread결산.ActiveSheet.Cells(5, 1).Text = "당월"
                    Me.spread결산.ActiveSheet.Cells(5, 2).Text = "전월"
                    Me.spread결산.ActiveSheet.Cells(5, 5).Text = "당월"
                    Me.spread결산.ActiveSheet.Cells(5, 6).Text = "전월"

                    Me.spread결산.ActiveSheet.Cells(15, 1).Text = "당월"
                    Me.spread결산.ActiveSheet.Cells(15, 2).Text = "전월"
                    Me.spread결산.ActiveSheet.Cells(15, 5).Text = "당월"
                    Me.spread결산.ActiveSheet.Cells(15, 6).Text = "전월"
                Case Else
                    ' When no comparison range was computed, initVars이익 and initVars입출금계 reset
                    ' 전일실적 instead of reading it.
                    If b기초잔 Then
                        Me.전일실적.get결산실적(Me.SCR_ID, 전월시작일자, 전월종료일자, False)
                    Else
                        Me.전일실적.initVars이익()
                        Me.전일실적.initVars입출금계()
                    End If
                    ' The headers are built from the trimmed text of ed명칭, with 당 or 전 put in
                    ' front.
                    Me.spread결산.ActiveSheet.Cells(5, 1).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(5, 2).Text = "전" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(5, 5).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(5, 6).Text = "전" & Trim(Me.ed명칭.Text)

                    Me.spread결산.ActiveSheet.Cells(15, 1).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(15, 2).Text = "전" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(15, 5).Text = "당" & Trim(Me.ed명칭.Text)
                    Me.spread결산.ActiveSheet.Cells(15, 6).Text = "전" & Trim(Me.ed명칭.Text)
            End Select
            ' Balances are compared with the day before the start for every kind, even when the 실적
            ' comparison covers a month or a period.
            Me.전일시재.get시재(Me.SCR_ID, d기간전일)

            ' Number cells are blanked before filling, so cells this run leaves alone do not keep
            ' the previous run's figures.
            If Not Me.initSpread() Then
                Cursor = Cursors.Default
                Return False
            End If

            ' These two locals are reused throughout as scratch: the first holds the amount to
            ' show in a cell, the second the amount to take out of a total.
            Dim 영업외수익, 영업외비용 As Double

            With Me.spread결산.ActiveSheet
                ' Row 0 holds 상품매입계 and row 1 holds 상품매출계, with the same columns: 1 합계금액, 2 공급가, 3
                ' 부가세, 4 외상, 5 현금, 6 은행, 7 카드 and 8 어음.
                .Cells(0, 2).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.공급가)
                .Cells(0, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.부가세)
                .Cells(0, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.합계금액)
                .Cells(0, 4).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.외상)
                .Cells(0, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.현금)
                .Cells(0, 6).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.은행)
                .Cells(0, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.카드)
                .Cells(0, 8).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매입계.어음)

                .Cells(1, 2).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.공급가)
                .Cells(1, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.부가세)
                .Cells(1, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.합계금액)
                .Cells(1, 4).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.외상)
                .Cells(1, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.현금)
                .Cells(1, 6).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.은행)
                .Cells(1, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.카드)
                .Cells(1, 8).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출계.어음)

                ' Rows 2 and 3 show 매출원가 and 매출이익 with tax in column 1 and without tax in column
                ' 2.
                .Cells(2, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출원가세액포함)
                .Cells(3, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출이익세액포함)
                .Cells(2, 2).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출원가)
                .Cells(3, 2).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출이익)

                ' Row 4 takes the card fee off the profit, matching the tax treatment of each
                ' column. With 매출이익세액포함 of 1,100,000 and 카드수수료 of 22,000, column 1 shows
                ' 1,078,000.
                .Cells(4, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출이익세액포함 - Me.m_cls결산보고서.상품.상품매출계.카드수수료)
                .Cells(4, 2).Text = cls작업환경.format_internal(Me.m_cls결산보고서.상품.상품매출원가.매출이익 - Me.m_cls결산보고서.상품.상품매출계.카드수수료세액미포함)
            End With

            ' These flags keep the decisions read from rows 11 and 12, so the comparison and
            ' difference columns follow the same rule as the current column.
            Dim b익금산입 As Boolean = True
            Dim b손금불산입 As Boolean = True

            With Me.spread결산.ActiveSheet
                ' 실적 rows 6 to 10 go straight into column 1 without adjustment.
                .Cells(6, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출액)
                .Cells(7, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출원가)
                .Cells(8, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출이익)
                .Cells(9, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.판매비와관리비)
                .Cells(10, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.영업이익)

                ' Column 0 of row 11 is read as text. Only the exact text "False" excludes 영업외수익,
                ' which is then shown as 0 and taken out of 경상이익. Any other text, including an
                ' empty one, keeps it.
                If .Cells(11, 0).Text = "False" Then
                    b익금산입 = False
                    영업외수익 = 0
                    영업외비용 = Me.m_cls결산보고서.실적.영업외수익
                Else
                    영업외수익 = Me.m_cls결산보고서.실적.영업외수익
                    영업외비용 = 0
                End If
                .Cells(11, 1).Text = cls작업환경.format_internal(영업외수익)

                ' 경상이익 itself stays unchanged. The adjusted value lives in 경상이익_임시 and is rebuilt
                ' from 경상이익 on every run, so repeated runs never subtract twice.
                Me.m_cls결산보고서.실적.경상이익_임시 = Me.m_cls결산보고서.실적.경상이익
                Me.m_cls결산보고서.실적.경상이익_임시 -= 영업외비용

                ' An excluded row 12 is shown as 0, and 영업외비용 is added back. For example, 경상이익
                ' 500, 영업외수익 80 and 영업외비용 30, with both rows excluded, gives 500 - 80 + 30 = 450
                ' in row 13.
                If .Cells(12, 0).Text = "False" Then
                    b손금불산입 = False
                    영업외수익 = 0
                    영업외비용 = Me.m_cls결산보고서.실적.영업외비용
                Else
                    영업외수익 = Me.m_cls결산보고서.실적.영업외비용
                    영업외비용 = 0
                End If
                .Cells(12, 1).Text = cls작업환경.format_internal(영업외수익)

                Me.m_cls결산보고서.실적.경상이익_임시 += 영업외비용
                .Cells(ROW_실적_경상이익, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.경상이익_임시)
                ' Columns 5 to 7 of rows 6 to 11 hold the 입금계 and 출금계 totals of 실적: current,
                ' comparison and difference.
                .Cells(6, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.현금입금계)
                .Cells(7, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.현금출금계)
                .Cells(8, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.외상입금계)
                .Cells(9, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.외상출금계)
                .Cells(10, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.카드입금계)
                .Cells(11, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.카드출금계)
            End With

            With Me.spread결산.ActiveSheet
                ' Column 2 repeats the layout of the current column for 전일실적.
                .Cells(6, 2).Text = cls작업환경.format_internal(Me.전일실적.상품매출액)
                .Cells(7, 2).Text = cls작업환경.format_internal(Me.전일실적.상품매출원가)
                .Cells(8, 2).Text = cls작업환경.format_internal(Me.전일실적.상품매출이익)
                .Cells(9, 2).Text = cls작업환경.format_internal(Me.전일실적.판매비와관리비)
                .Cells(10, 2).Text = cls작업환경.format_internal(Me.전일실적.영업이익)
                ' The comparison follows the decision taken for the current column instead of
                ' reading row 11's cell again.
                If b익금산입 Then
                    영업외수익 = Me.전일실적.영업외수익
                    영업외비용 = 0
                Else
                    영업외수익 = 0
                    영업외비용 = Me.전일실적.영업외수익
                End If
                .Cells(11, 2).Text = cls작업환경.format_internal(영업외수익)

                ' As in the current column, 경상이익_임시 of 전일실적 is rebuilt from its 경상이익 before the
                ' adjustments.
                Me.전일실적.경상이익_임시 = Me.전일실적.경상이익
                Me.전일실적.경상이익_임시 -= 영업외비용

                If b손금불산입 Then
                    영업외수익 = Me.전일실적.영업외비용
                    영업외비용 = 0
                Else
                    영업외수익 = 0
                    영업외비용 = Me.전일실적.영업외비용
                End If

                .Cells(12, 2).Text = cls작업환경.format_internal(영업외수익)

                Me.전일실적.경상이익_임시 += 영업외비용
                .Cells(ROW_실적_경상이익, 2).Text = cls작업환경.format_internal(Me.전일실적.경상이익_임시)
                .Cells(6, 6).Text = cls작업환경.format_internal(Me.전일실적.현금입금계)
                .Cells(7, 6).Text = cls작업환경.format_internal(Me.전일실적.현금출금계)
                .Cells(8, 6).Text = cls작업환경.format_internal(Me.전일실적.외상입금계)
                .Cells(9, 6).Text = cls작업환경.format_internal(Me.전일실적.외상출금계)
                .Cells(10, 6).Text = cls작업환경.format_internal(Me.전일실적.카드입금계)
                .Cells(11, 6).Text = cls작업환경.format_internal(Me.전일실적.카드출금계)
            End With

            With Me.spread결산.ActiveSheet
                ' Column 3 is current minus comparison, so a positive value means the current
                ' figure is higher; 100 against 70 shows 30.
                .Cells(6, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출액 - Me.전일실적.상품매출액)
                .Cells(7, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출원가 - Me.전일실적.상품매출원가)
                .Cells(8, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.상품매출이익 - Me.전일실적.상품매출이익)
                .Cells(9, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.판매비와관리비 - Me.전일실적.판매비와관리비)
                .Cells(10, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.영업이익 - Me.전일실적.영업이익)
                ' An excluded row gets an empty difference cell rather than 0.
                If b익금산입 Then
                    .Cells(11, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.영업외수익 - Me.전일실적.영업외수익)
                Else
                    .Cells(11, 3).Text = ""
                End If
                If b손금불산입 Then
                    .Cells(12, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.영업외비용 - Me.전일실적.영업외비용)
                Else
                    .Cells(12, 3).Text = ""
                End If
                ' The 경상이익 difference uses both adjusted values, so it matches the two cells to
                ' its left.
                .Cells(ROW_실적_경상이익, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.경상이익_임시 - Me.전일실적.경상이익_임시)
                .Cells(6, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.현금입금계 - Me.전일실적.현금입금계)
                .Cells(7, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.현금출금계 - Me.전일실적.현금출금계)
                .Cells(8, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.외상입금계 - Me.전일실적.외상입금계)
                .Cells(9, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.외상출금계 - Me.전일실적.외상출금계)
                .Cells(10, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.카드입금계 - Me.전일실적.카드입금계)
                .Cells(11, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.실적.카드출금계 - Me.전일실적.카드출금계)
            End With

            ' Remembers whether 기타당좌자산 is shown; this also picks the inventory amount for both
            ' balance columns.
            Dim b기타당좌자산 As Boolean = False

            With Me.spread결산.ActiveSheet
                ' Rows 16 to 20 are filled for every user. Column 1 holds current assets, column 5
                ' current liabilities, columns 2 and 6 the comparison values, and columns 3 and 7
                ' the differences.
                .Cells(16, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.현금잔액)
                .Cells(17, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.은행잔액)
                .Cells(18, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.외상매출금)
                .Cells(19, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.카드잔액)
                .Cells(20, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.받을어음)
                ' Without full rights, asset rows 21 to 27 stay blank from initSpread.
                If Me.m_사용권한.have모든권한() Then
                    .Cells(21, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.대여금)
                    ' Here the test is for the exact text "True", so an empty cell excludes
                    ' 기타당좌자산, unlike the test on rows 11 and 12.
                    If .Cells(22, 0).Text = "True" Then
                        b기타당좌자산 = True
                        영업외수익 = Me.m_cls결산보고서.시재.자산.기타당좌자산
                        영업외비용 = 0
                    Else
                        b기타당좌자산 = False
                        영업외수익 = 0
                        영업외비용 = Me.m_cls결산보고서.시재.자산.기타당좌자산
                    End If

                    .Cells(22, 1).Text = cls작업환경.format_internal(영업외수익)

                    ' For example, 당좌자산합계 1,000 with an excluded 기타당좌자산 of 100 gives 900 in row
                    ' 23.
                    Me.m_cls결산보고서.시재.자산.당좌자산합계_임시 = Me.m_cls결산보고서.시재.자산.당좌자산합계 - 영업외비용

                    .Cells(23, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.당좌자산합계_임시)

                    ' With the 재고장 setting on, 재고자산 is replaced by the tax-excluded inventory
                    ' amount when 기타당좌자산 is shown, and by the tax-included one otherwise.
                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 Then
                        If b기타당좌자산 = True Then
                            Me.m_cls결산보고서.시재.자산.재고자산 = Me.m_cls결산보고서.시재.자산.재고금액세액미포함
                        Else
                            Me.m_cls결산보고서.시재.자산.재고자산 = Me.m_cls결산보고서.시재.자산.재고금액세액포함
                        End If
                    End If

                    ' 유동자산 and 자산총계 are recomputed after 재고자산 may have changed, using the
                    ' unadjusted 당좌자산합계. The exclusion is therefore applied once, in 자산총계_임시.
                    With Me.m_cls결산보고서.시재.자산
                        .유동자산 = .당좌자산합계 + .재고자산
                        .자산총계 = .유동자산 + .고정자산 + .이연자산
                    End With

                    .Cells(24, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.재고자산)
                    .Cells(25, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.고정자산)
                    .Cells(26, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.이연자산)

                    ' Continuing the example with 재고자산 300, 고정자산 200 and 이연자산 0, 자산총계 is 1,500 and
                    ' row 27 shows 1,400.
                    Me.m_cls결산보고서.시재.자산.자산총계_임시 = Me.m_cls결산보고서.시재.자산.자산총계 - 영업외비용
                    .Cells(27, 1).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.자산총계_임시)
                End If

                ' Liability rows 16 to 18 are shown to every user.
                .Cells(16, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.외상매입금)
                .Cells(17, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.지급어음)
                .Cells(18, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.미지급금)
                ' Liability rows 19 to 27 of the current column follow the same full-rights rule.
                If Me.m_사용권한.have모든권한() Then
                    .Cells(19, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.차입금)
                    .Cells(20, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.선수금)

                    ' Rows 21 and 23 are tested in column 4. Only "True" shows 예수금 or 기타유동부채;
                    ' otherwise the amount is shown as 0 and taken out of both 유동부채합계_임시 and
                    ' 부채총계_임시.
                    If .Cells(21, 4).Text = "True" Then
                        영업외수익 = Me.m_cls결산보고서.시재.부채.예수금
                        영업외비용 = 0
                    Else
                        영업외수익 = 0
                        영업외비용 = Me.m_cls결산보고서.시재.부채.예수금
                    End If

                    .Cells(21, 5).Text = cls작업환경.format_internal(영업외수익)

                    Me.m_cls결산보고서.시재.부채.유동부채합계_임시 = Me.m_cls결산보고서.시재.부채.유동부채합계 - 영업외비용

                    Me.m_cls결산보고서.시재.부채.부채총계_임시 = Me.m_cls결산보고서.시재.부채.부채총계 - 영업외비용

                    ' 가수금 in row 22 is always shown and never adjusted.
                    .Cells(22, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.가수금)

                    If .Cells(23, 4).Text = "True" Then
                        영업외수익 = Me.m_cls결산보고서.시재.부채.기타유동부채
                        영업외비용 = 0
                    Else
                        영업외수익 = 0
                        영업외비용 = Me.m_cls결산보고서.시재.부채.기타유동부채
                    End If

                    .Cells(23, 5).Text = cls작업환경.format_internal(영업외수익)

                    ' Both exclusions add up. With 유동부채합계 500, 예수금 40 and 기타유동부채 60, both
                    ' excluded, row 24 shows 400.
                    Me.m_cls결산보고서.시재.부채.유동부채합계_임시 -= 영업외비용

                    Me.m_cls결산보고서.시재.부채.부채총계_임시 -= 영업외비용

                    .Cells(24, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.유동부채합계_임시)
                    .Cells(25, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.고정부채)
                    .Cells(26, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.부채총계_임시)
                    ' Column 5 of row 27 is adjusted assets minus adjusted liabilities, so the
                    ' asset block above must already have set 자산총계_임시.
                    .Cells(27, 5).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.자산총계_임시 - Me.m_cls결산보고서.시재.부채.부채총계_임시)
                End If

                ' Comparison columns 2 and 6 repeat the same steps for 전일시재, reading the same
                ' column 0 and column 4 cells.
                .Cells(16, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.현금잔액)
                .Cells(17, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.은행잔액)
                .Cells(18, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.외상매출금)
                .Cells(19, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.카드잔액)
                .Cells(20, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.받을어음)
                If Me.m_사용권한.have모든권한() Then
                    .Cells(21, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.대여금)
                    If .Cells(22, 0).Text = "True" Then
                        영업외수익 = Me.전일시재.자산.기타당좌자산
                        영업외비용 = 0
                    Else
                        영업외수익 = 0
                        영업외비용 = Me.전일시재.자산.기타당좌자산
                    End If

                    .Cells(22, 2).Text = cls작업환경.format_internal(영업외수익)
                    Me.전일시재.자산.당좌자산합계_임시 = Me.전일시재.자산.당좌자산합계 - 영업외비용

                    .Cells(23, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.당좌자산합계_임시)

                    If g_작업환경.b결산보고서_재고자산_재고장사용여부 Then
                        ' The inventory choice reuses b기타당좌자산 from the current column; both come
                        ' from the same cell.
                        If b기타당좌자산 = True Then
                            Me.전일시재.자산.재고자산 = Me.전일시재.자산.재고금액세액미포함
                        Else
                            Me.전일시재.자산.재고자산 = Me.전일시재.자산.재고금액세액포함
                        End If
                    End If
                    With Me.전일시재.자산
                        .유동자산 = .당좌자산합계 + .재고자산
                        .자산총계 = .유동자산 + .고정자산 + .이연자산
                    End With

                    .Cells(24, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.재고자산)
                    .Cells(25, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.고정자산)
                    .Cells(26, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.이연자산)

                    Me.전일시재.자산.자산총계_임시 = Me.전일시재.자산.자산총계 - 영업외비용
                    .Cells(27, 2).Text = cls작업환경.format_internal(Me.전일시재.자산.자산총계_임시)
                End If

                .Cells(16, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.외상매입금)
                .Cells(17, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.지급어음)
                .Cells(18, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.미지급금)
                If Me.m_사용권한.have모든권한() Then
                    .Cells(19, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.차입금)
                    .Cells(20, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.선수금)

                    If .Cells(21, 4).Text = "True" Then
                        영업외수익 = Me.전일시재.부채.예수금
                        영업외비용 = 0
                    Else
                        영업외수익 = 0
                        영업외비용 = Me.전일시재.부채.예수금
                    End If

                    .Cells(21, 6).Text = cls작업환경.format_internal(영업외수익)

                    Me.전일시재.부채.유동부채합계_임시 = Me.전일시재.부채.유동부채합계 - 영업외비용

                    Me.전일시재.부채.부채총계_임시 = Me.전일시재.부채.부채총계 - 영업외비용

                    .Cells(22, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.가수금)

                    If .Cells(23, 4).Text = "True" Then
                        영업외수익 = Me.전일시재.부채.기타유동부채
                        영업외비용 = 0
                    Else
                        영업외수익 = 0
                        영업외비용 = Me.전일시재.부채.기타유동부채
                    End If

                    .Cells(23, 6).Text = cls작업환경.format_internal(영업외수익)

                    Me.전일시재.부채.유동부채합계_임시 -= 영업외비용
                    Me.전일시재.부채.부채총계_임시 -= 영업외비용
                    .Cells(24, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.유동부채합계_임시)

                    .Cells(25, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.고정부채)
                    .Cells(26, 6).Text = cls작업환경.format_internal(Me.전일시재.부채.부채총계_임시)

                    .Cells(27, 6).Text = cls작업환경.format_internal(Me.전일시재.자산.자산총계_임시 - Me.전일시재.부채.부채총계_임시)
                End If

                ' Difference columns 3 and 7 subtract comparison from current, using the adjusted
                ' totals wherever the current and comparison columns use them.
                .Cells(16, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.현금잔액 - Me.전일시재.자산.현금잔액)
                .Cells(17, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.은행잔액 - Me.전일시재.자산.은행잔액)
                .Cells(18, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.외상매출금 - Me.전일시재.자산.외상매출금)
                .Cells(19, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.카드잔액 - Me.전일시재.자산.카드잔액)
                .Cells(20, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.받을어음 - Me.전일시재.자산.받을어음)
                If Me.m_사용권한.have모든권한() Then
                    .Cells(21, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.대여금 - Me.전일시재.자산.대여금)
                    ' An excluded row shows 0 here, not an empty cell as in rows 11 and 12.
                    If .Cells(22, 0).Text = "True" Then
                        영업외수익 = (Me.m_cls결산보고서.시재.자산.기타당좌자산 - Me.전일시재.자산.기타당좌자산)
                    Else
                        영업외수익 = 0
                    End If

                    .Cells(22, 3).Text = cls작업환경.format_internal(영업외수익)
                    .Cells(23, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.당좌자산합계_임시 - Me.전일시재.자산.당좌자산합계_임시)
                    .Cells(24, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.재고자산 - Me.전일시재.자산.재고자산)
                    .Cells(25, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.고정자산 - Me.전일시재.자산.고정자산)
                    .Cells(26, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.이연자산 - Me.전일시재.자산.이연자산)
                    .Cells(27, 3).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.자산.자산총계_임시 - Me.전일시재.자산.자산총계_임시)
                End If

                .Cells(16, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.외상매입금 - Me.전일시재.부채.외상매입금)
                .Cells(17, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.지급어음 - Me.전일시재.부채.지급어음)
                .Cells(18, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.미지급금 - Me.전일시재.부채.미지급금)
                If Me.m_사용권한.have모든권한() Then
                    .Cells(19, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.차입금 - Me.전일시재.부채.차입금)
                    .Cells(20, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.선수금 - Me.전일시재.부채.선수금)
                    If .Cells(21, 4).Text = "True" Then
                        영업외수익 = (Me.m_cls결산보고서.시재.부채.예수금 - Me.전일시재.부채.예수금)
                    Else
                        영업외수익 = 0
                    End If

                    .Cells(21, 7).Text = cls작업환경.format_internal(영업외수익)
                    .Cells(22, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.가수금 - Me.전일시재.부채.가수금)

                    If .Cells(23, 4).Text = "True" Then
                        영업외수익 = (Me.m_cls결산보고서.시재.부채.기타유동부채 - Me.전일시재.부채.기타유동부채)
                    Else
                        영업외수익 = 0
                    End If

                    .Cells(23, 7).Text = cls작업환경.format_internal(영업외수익)
                    .Cells(24, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.유동부채합계_임시 - Me.전일시재.부채.유동부채합계_임시)
                    .Cells(25, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.고정부채 - Me.전일시재.부채.고정부채)
                    .Cells(26, 7).Text = cls작업환경.format_internal(Me.m_cls결산보고서.시재.부채.부채총계_임시 - Me.전일시재.부채.부채총계_임시)
                    ' The row 27 difference is the change in net value: current assets minus
                    ' liabilities, less the same for the comparison.
                    .Cells(27, 7).Text = cls작업환경.format_internal((Me.m_cls결산보고서.시재.자산.자산총계_임시 - Me.m_cls결산보고서.시재.부채.부채총계_임시) - (Me.전일시재.자산.자산총계_임시 - Me.전일시재.부채.부채총계_임시))
                End If
            End With
        Catch ex As Exception
            ' The exception is reported and execution continues below, so the grid may stay partly
            ' filled.
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
        End Try

        ' These final steps run after a full fill and after a caught exception, but not after the
        ' two early False returns.
        Me.spread결산.Focus()
        Cursor = Cursors.Default

        ' Lets the event handlers run once an aggregation has ended.
        Me.m_bDoEvents = True
        Return True
    End Function

    ''' <summary>
    ''' Shows the report for m_dt기준일: a daily report ("1") covers that day, a monthly one ("2") its
    ''' whole month, as frmMain's 작업통계 does; 집계및표시 compares it with the day or month before.
    ''' </summary>
    Private Sub SettlementReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The title shows the screen id.
            Me.Text = Me.SCR_ID
            Me.m_사용권한 = New cls사용권한(Me.SCR_ID)
            Me.m_사용권한.화면번호 = cls공통.getScrId(Me.SCR_ID)
            Me.m_사용권한.사용자아이디 = g_작업환경.작업자아이디
            ' The deny check applies only when a permission record was read. The thrown exception
            ' goes to the Catch below, which closes the form.
            If Me.m_사용권한.read사용권한레코드() AndAlso Me.m_사용권한.have거부권한() Then
                Throw New System.Exception("이 기능은 사용할 수 없습니다. 프로그램 관리자에게 문의하여 주십시오.")
            End If
            ' Created before the kind is set on it and before 집계및표시, which reads it.
            Me.m_cls결산보고서 = New 결산보고서.cls결산보고서
            ' 2100's process일결산보고서 passes the name "일" of the code frmMain's launch2510 passes as "1".
            If Me.m_str작업종류 = "일" Then Me.m_str작업종류 = 결산보고서.cls결산보고서종류.일
            Me.m_cls결산보고서.보고서종류 = Me.m_str작업종류
            ' The comparison holders are created once here and refilled on every run.
            Me.전일시재 = New 결산보고서.cls시재
            Me.전일실적 = New 결산보고서.cls결산실적
            Call set기간(Me.m_dt기준일)
            ' Setting these raises CheckedChanged, which btn검색_Click ignores because m_bDoEvents
            ' is still False. Kinds other than "1" and "2" check neither button here.
            Me.rb일.Checked = (Me.m_str작업종류 = "1")
            Me.rb월.Checked = (Me.m_str작업종류 = "2")
            ' The first aggregation for the base date; its result is not checked.
            Call 집계및표시()
        Catch ex As Exception
            ' Marks the failure before the form closes.
            m_b오류발생 = True
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Me.Close()
        End Try
        Me.m_bDoEvents = True
    End Sub

    ''' <summary>
    ''' The period of the report kind for a base date: that day, or for a monthly report ("2") its whole month.
    ''' </summary>
    Private Sub set기간(ByVal dt기준일 As Date)
        Me.dt시작일자.Value = dt기준일
        Me.dt종료일자.Value = dt기준일
        ' Any other kind gets a single day as its period.
        If Me.m_str작업종류 = "2" Then
            Me.dt시작일자.Value = New Date(dt기준일.Year, dt기준일.Month, 1)
            ' One month on, less one day, gives the last day of the month: month 2 of a leap year
            ' ends on day 29.
            Me.dt종료일자.Value = Me.dt시작일자.Value.AddMonths(1).AddDays(-1)
        End If
    End Sub

    ''' <summary>
    ''' 검색, 일간, 월간 and 기간 run the report again: 일간/월간 for the date in dt시작일자, with the period set as the
    ''' Load sets it for m_dt기준일 (the day or the month); 기간 from dt시작일자 to dt종료일자 as the user set them.
    ''' </summary>
    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click, rb일.CheckedChanged, rb월.CheckedChanged, rb기간.CheckedChanged
        ' A selection change also raises CheckedChanged on the radio button that loses its check.
        ' Only the newly checked one is let through, so one click aggregates once.
        If Not m_bDoEvents OrElse (TypeOf sender Is RadioButton AndAlso Not CType(sender, RadioButton).Checked) Then Exit Sub
        ' rb월 maps to 월 and rb기간 to 기간; anything else maps to 일.
        Me.m_str작업종류 = If(Me.rb월.Checked, 결산보고서.cls결산보고서종류.월, If(Me.rb기간.Checked, 결산보고서.cls결산보고서종류.기간, 결산보고서.cls결산보고서종류.일))
        Me.m_cls결산보고서.보고서종류 = Me.m_str작업종류
        ' For day and month reports, the period is rebuilt from the date part of dt시작일자. Switching
        ' a month report to a day report therefore reports day 1 of that month, since the month's
        ' period starts on day 1. A free period keeps the pickers as the user set them.
        If Not Me.rb기간.Checked Then Call set기간(Me.dt시작일자.Value.Date)
        Call 집계및표시()
    End Sub

    Private Sub ToolbarsManager_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        ' Tool keys are matched exactly. 매출원가재계산 runs the same aggregation as 새로고치기, but with
        ' b매출원가재계산 set to True.
        If Not m_bDoEvents Then Exit Sub
        Select Case e.Tool.Key
            Case "새로고치기" : Call 집계및표시()
            Case "매출원가재계산" : Call 집계및표시(True)
            Case "닫기" : Me.Close()
        End Select
    End Sub

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Blanks every number cell, so the designer's sample figures and rows a run leaves unfilled
    ''' (those gated by have모든권한) show empty. Header texts and check boxes stay.
    ''' </summary>
    Private Function initSpread() As Boolean
        Try
            With Me.spread결산.ActiveSheet
                ' Every row and column is visited, not only those 집계및표시 fills.
                For r As Integer = 0 To .RowCount - 1
                    For c As Integer = 0 To .ColumnCount - 1
                        ' The cell type decides, not the position, so any number cell is cleared
                        ' wherever the designer placed it.
                        If TypeOf .Cells(r, c).CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then .Cells(r, c).Text = ""
                    Next
                Next
            End With
        Catch ex As Exception
            ' Returning False makes 집계및표시 restore the cursor and stop before it writes any
            ' figures.
            disErrMsg(Me.SCR_ID, "오류가 발생되었습니다.", ex, 0)
            Return False
        End Try
        Return True
    End Function
End Class
