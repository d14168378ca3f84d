' Prints one trade statement (거래명세서) for a voucher on a Windows form. The caller passes the
' statement data to set거래명세서 and then calls initMe. initMe reads the global g_작업환경 settings for
' the licence check, paper kind, margins and item fonts, then fills the header text boxes and
' loads the voucher's item rows into spread거래명세서. It then hands UltraPrintDocument1 to
' process인쇄_양식지, which prints it or previews it. drawHeader, drawFooter and clearData write into
' spread거래명세서인쇄 in blocks of ROW_COUNT rows per page, with two identical copies placed side by
' side COL_NEXT columns apart.
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Drawing.Printing.PrinterSettings
Imports System.Drawing.Printing

Imports Microsoft.Office.Interop.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.Printing

Partial Public Class TradeStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer components. Dispose releases it when disposing is True.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ed거래처코드 As System.Windows.Forms.TextBox
    Friend WithEvents ed거래처명 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ed전화 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ed긴급전화 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ed주소 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btn인쇄 As System.Windows.Forms.Button
    Friend WithEvents btn닫기 As System.Windows.Forms.Button
    ''' <summary>
    ''' Holds the voucher's item rows loaded by initMe. get상품리스트 reads columns 0 to 10 of one row.
    ''' </summary>
    Friend WithEvents spread거래명세서 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래명세서_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' Layout sheet written by drawHeader, drawFooter and clearData. Page n occupies rows
    ''' n*ROW_COUNT onward, and each page holds two copies side by side.
    ''' </summary>
    Friend WithEvents spread거래명세서인쇄 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spread거래명세서인쇄_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btn미리보기 As System.Windows.Forms.Button
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    ''' <summary>
    ''' The document that process인쇄_양식지 either prints directly or shows in PrintPreviewDialog1.
    ''' </summary>
    Friend WithEvents UltraPrintDocument1 As Infragistics.Win.Printing.UltraPrintDocument

#Region "선언부"
    ''' <summary>
    ''' Identifier passed to loadSpread거래명세서, cls전표 and disErrMsg.
    ''' </summary>
    Public Const ScreenId As String = "2105-거래명세서 인쇄"

    Public m_strCallerID As String = ""
    ''' <summary>
    ''' initMe resets this to False at its start. It becomes True when the item load fails or when
    ''' initMe catches an exception.
    ''' </summary>
    Public m_b오류발생 As Boolean = False

    ''' <summary>
    ''' Filled through set거래명세서 and read by every drawing method. get상품리스트 also writes the current
    ''' item's fields into it.
    ''' </summary>
    Private m_cls거래명세서 As New cls거래명세서
    Private m_cls상품마스터 As New cls상품마스터("")

    Private m_bDoEvents As Boolean = False

    ''' <summary>
    ''' initMe sets this to True only when the licence key validates and the first three characters
    ''' of the business number differ from cls환경설정.getZero3(). m_bValidPrint2 copies the same
    ''' result.
    ''' </summary>
    Private m_bValidPrint As Boolean = False
    Private m_bValidPrint2 As Boolean = False
    Private m_strDemoPrint As String = ""

    ''' <summary>
    ''' Print origin in printer units, converted from millimetres by mm2unit. initMe takes it from
    ''' either the blank-paper margins or the pre-printed form margins.
    ''' </summary>
    Private base_x, base_y As Single
    ''' <summary>
    ''' Default item font sizes in millimetres. initMe replaces them when the configured size is
    ''' greater than zero.
    ''' </summary>
    Private FSIZE_품명 As Double = 3.0
    Private FSIZE_수량 As Double = 2.5
    Private FSIZE_단가 As Double = 3.0
    Private FSIZE_금액 As Double = 3.0

    ''' <summary>
    ''' Every font is sized in GraphicsUnit.Millimeter, so printed size does not depend on printer
    ''' resolution. All fonts are released in Dispose.
    ''' </summary>
    Private font제목 As New Drawing.Font("돋움", 7.0, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font출력일시 As New Drawing.Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상단주석 As New Drawing.Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전표종류 As New Drawing.Font("굴림", 4.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래일자 As New Drawing.Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font결제방법 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처명 As New Drawing.Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font거래처전화 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font거래처주소 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font상호 As New Drawing.Font("굴림", 4.0, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font주소 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font대표자 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font전화팩스 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font합계금액 As New Drawing.Font("돋움", 5.0, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font상품제목 As New Drawing.Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font공급가액 As New Drawing.Font("굴림", 3.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font영수청구 As New Drawing.Font("돋움", 4.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font외상잔액 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단전달사항 As New Drawing.Font("바탕", 4.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font하단주석 As New Drawing.Font("굴림", 3.0, FontStyle.Italic, GraphicsUnit.Millimeter)
    Private font하단내부전달 As New Drawing.Font("굴림", 3.5, FontStyle.Bold, GraphicsUnit.Millimeter)
    Private font고객담당자 As New Drawing.Font("굴림", 3.0, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font작업자 As New Drawing.Font("굴림", 2.5, FontStyle.Regular, GraphicsUnit.Millimeter)
    Private font만상 As New Drawing.Font("굴림", 60.0, FontStyle.Bold, GraphicsUnit.Millimeter)
    ''' <summary>
    ''' Item-row fonts, made by initMe at FSIZE_품명/수량/단가/금액 in the configured typeface.
    ''' </summary>
    Private font품명, font수량, font단가, font금액 As Drawing.Font
    ''' <summary>
    ''' initMe resets this to zero before each print run.
    ''' </summary>
    Private m_수량합계 As Double = 0
    Private m_str인감File As String = ""

    ''' <summary>
    ''' Stays at PaperKind.LetterSmall for pre-printed forms. initMe sets it to 1 when the
    ''' blank-paper form kind is configured.
    ''' </summary>
    Private m_nPaperKind As Integer = PaperKind.LetterSmall
    ''' <summary>
    ''' initMe resets the row cursor and page number before each print, so every run starts on page
    ''' 1.
    ''' </summary>
    Private m_nCurrentRow As Integer = 0
    Private page_no As Integer = 1
    ''' <summary>
    ''' Becomes the print document's DocumentName.
    ''' </summary>
    Private m_str제목 As String = "거래명세서"

    ''' <summary>
    ''' Item lines start 10 rows into each page block, and clearData uses the same offset 10.
    ''' get상품리스트 also reads 금액 from column index ROW_상품 of spread거래명세서, so changing this constant
    ''' affects both uses.
    ''' </summary>
    Public Const ROW_상품 As Integer = 10
    ''' <summary>
    ''' Column offset of the second copy. i = 0 writes from column 0, and i = 1 writes from column
    ''' 11.
    ''' </summary>
    Public Const COL_NEXT As Integer = 11

    ''' <summary>
    ''' Footer row offsets within a page block. For page 1 the total amount lands on row 45 + 35 =
    ''' 80.
    ''' </summary>
    Public Const ROW_합계금액 As Integer = 35
    Public Const ROW_담당자_전자우편 As Integer = 38
    Public Const ROW_주석1 As Integer = 39
    Public Const ROW_주석2 As Integer = 40

    ''' <summary>
    ''' Rows per page block. The block for page_no starts at row page_no * 45, for example row 90
    ''' for page 2.
    ''' </summary>
    Public Const ROW_COUNT As Integer = 45
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Cleared after InitializeComponent so that event handlers raised during control setup see
        ' False.
        m_bDoEvents = False
    End Sub

    ''' <summary>
    ''' Releases the designer components and every font field. The four item fonts stay Nothing
    ''' until initMe creates them, hence the null check in the loop.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        If disposing Then
            For Each f As Drawing.Font In New Drawing.Font() {font제목, font출력일시, font상단주석, font전표종류, font거래일자, font결제방법, font거래처명, font거래처전화, font거래처주소, font상호, font주소, font대표자, font전화팩스, font합계금액, font상품제목, font공급가액, font영수청구, font외상잔액, font하단전달사항, font하단주석, font하단내부전달, font고객담당자, font작업자, font만상, font품명, font수량, font단가, font금액}
                If f IsNot Nothing Then f.Dispose()
            Next
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Must be called before initMe, because initMe and the drawing methods read all statement data
    ''' from m_cls거래명세서.
    ''' </summary>
    Public Sub set거래명세서(ByVal 거래명세서 As cls거래명세서)
        m_cls거래명세서.copyFrom(거래명세서)
    End Sub

    ''' <summary>
    ''' Prepares the form for the statement given by set거래명세서 (licence marks, paper kind and margins,
    ''' fonts, the voucher's item lines) and prints it, then marks the voucher's statement as printed.
    ''' m_b오류발생 tells the caller whether it failed.
    ''' </summary>
    Public Sub initMe()
        Try
            m_b오류발생 = False
            ' And, not AndAlso, evaluates both operands, so valid인증키 runs even when the business
            ' number test would decide the result. Mid(..., 1, 3) takes the first three
            ' characters.
            m_bValidPrint = g_작업환경.환경설정.valid인증키(g_작업환경) And Mid(g_작업환경.회사정보.사업자번호, 1, 3) <> cls환경설정.getZero3()
            m_bValidPrint2 = m_bValidPrint
            m_strDemoPrint = cls환경설정.getDCN()

            With g_작업환경
                ' The blank-paper kind uses the 여백 margins and paper kind 1. Pre-printed forms use
                ' the 양식지 margins and keep the default paper kind.
                If .거래명세서_출력양식종류 = cls거래명세서_출력양식종류.백지 Then
                    m_nPaperKind = 1
                    base_x = mm2unit(.거래명세서_여백_왼쪽)
                    base_y = mm2unit(.거래명세서_여백_위쪽)
                Else
                    base_x = mm2unit(.거래명세서_양식지여백_왼쪽)
                    base_y = mm2unit(.거래명세서_양식지여백_위쪽)
                End If
                ' One general size drives 품명, 단가 and 금액, while 수량 has its own setting. A value of
                ' zero or less keeps the defaults (3.0 and 2.5 mm).
                If .거래명세서_글꼴크기 > 0 Then
                    FSIZE_품명 = .거래명세서_글꼴크기
                    FSIZE_단가 = .거래명세서_글꼴크기
                    FSIZE_금액 = .거래명세서_글꼴크기
                End If
                If .거래명세서_수량글꼴크기 > 0 Then FSIZE_수량 = .거래명세서_수량글꼴크기
                ' Falls back to 굴림 when the configured typeface is blank or whitespace only.
                Dim s글꼴 As String = "굴림"
                If Trim(.거래명세서_글꼴이름) <> "" Then s글꼴 = Trim(.거래명세서_글꼴이름)
                font품명 = New Drawing.Font(s글꼴, CSng(FSIZE_품명), FontStyle.Regular, GraphicsUnit.Millimeter)
                font수량 = New Drawing.Font(s글꼴, CSng(FSIZE_수량), FontStyle.Regular, GraphicsUnit.Millimeter)
                font단가 = New Drawing.Font(s글꼴, CSng(FSIZE_단가), FontStyle.Regular, GraphicsUnit.Millimeter)
                font금액 = New Drawing.Font(s글꼴, CSng(FSIZE_금액), FontStyle.Regular, GraphicsUnit.Millimeter)
            End With

            ' Shows the customer header in the read-only text boxes before the item rows are
            ' loaded.
            With m_cls거래명세서
                ed거래처코드.Text = .거래처코드
                ed거래처명.Text = .거래처명
                ed전화.Text = .전화
                ed긴급전화.Text = .긴급전화
                ed주소.Text = .주소
                ' 비고 (column 13) is loaded because the print skips "/조립부품" rows by it.
                If Not .loadSpread거래명세서(ScreenId, spread거래명세서, .거래일자, CInt(.전표번호), True) Then
                    ' A failed load sets the error flag and returns before printing, so the
                    ' voucher is not marked as printed.
                    m_b오류발생 = True
                    Exit Sub
                End If
            End With

            ' process인쇄_양식지 handles its own exceptions, so a print failure shows a message but
            ' leaves m_b오류발생 False. Execution then continues to the printed-flag update below.
            m_nCurrentRow = 0
            page_no = 1
            m_수량합계 = 0
            process인쇄_양식지()

            ' Runs after printing or after the preview dialog closes. It sets the voucher's
            ' statement-printed flag to "Y" for this 거래일자 and 전표번호.
            If g_작업환경.패치_전표_명세서출력여부 Then
                Dim 전표 As New cls전표(ScreenId)
                전표.거래일자 = CDate(m_cls거래명세서.거래일자)
                전표.전표번호 = CInt(m_cls거래명세서.전표번호)
                전표.update명세서출력여부("Y")
            End If
        Catch ex As Exception
            ' Any exception in the steps above ends initMe here, sets the flag and reports it
            ' through disErrMsg.
            m_b오류발생 = True
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

#Region "공통함수 모음"
    Private Sub process인쇄_양식지()
        Try
            With UltraPrintDocument1
                .DocumentName = m_str제목

                With .PrinterSettings
                    ' The configured printer is applied only when cls인쇄 accepts its name.
                    ' Otherwise the system default printer stays selected.
                    If cls인쇄.valid프린터명(g_작업환경.거래명세서_프린터명) Then
                        .PrinterName = g_작업환경.거래명세서_프린터명
                    End If

                    ' Colour printing is turned on exactly when the selected printer supports it.
                    .DefaultPageSettings.Color = .SupportsColor
                End With

                With .DefaultPageSettings
                    ' Pages are always landscape.
                    .Landscape = True
                End With

                ' Direct printing and preview are mutually exclusive. With preview on, the
                ' document is printed only if the user prints from the maximised preview dialog.
                If g_작업환경.거래명세서_b미리보기여부 = False Then
                    .Print()
                End If
            End With

            With PrintPreviewDialog1
                If g_작업환경.거래명세서_b미리보기여부 = True Then
                    .WindowState = FormWindowState.Maximized
                    .Document = UltraPrintDocument1
                    .ShowDialog()
                End If
            End With

        Catch ex As Exception
            ' Print errors are reported here and not rethrown to initMe.
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the header of one page block twice, once per copy, into spread거래명세서인쇄.
    ''' </summary>
    Private Sub drawHeader(ByVal page_no As Integer)
        Dim strText As String

        Dim i As Integer = 0
        Dim ss As String

        Dim cls_회사정보 As cls회사정보 = g_작업환경.회사정보
        Dim now As DateTime = DateTime.Now

        ' Start row of this page's block, e.g. page_no 1 gives row 45. No page break is set for
        ' page 0 because its block begins at row 0.
        Dim iRow_new_page As Integer = page_no * ROW_COUNT
        If page_no > 0 Then
            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page).PageBreak = True
        End If

        For i = 0 To 1
            Dim iCol As Integer = i * COL_NEXT

            ' The "u" format prints local time in the sortable pattern ending in Z, and the Z is
            ' stripped. The order number is then inserted only when it is non-empty.
            strText = now.ToString("u").Replace("Z", "")
            If Me.m_cls거래명세서.주문번호 <> "" Then
                strText = strText & ", " & Me.m_cls거래명세서.주문번호
            End If
            strText = strText & ", " & "(거래일자:" & Me.m_cls거래명세서.거래일자 & ", 전표번호:" & Me.m_cls거래명세서.전표번호 & ")"
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 0, iCol + 0).Text = strText
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 0 + 1, iCol + 0).Text = Me.m_cls거래명세서.상단_주석

            ' Only 매입, 데모수탁 and 판매수탁 vouchers get a "(<kind name> 환출)" label in row +2. Other
            ' kinds leave that cell untouched.
            Select Case Me.m_cls거래명세서.전표종류
                Case cls전표종류.매입, cls전표종류.데모수탁, cls전표종류.판매수탁
                    strText = "(" & cls전표.get전표종류명(Me.m_cls거래명세서.전표종류) & " 환출)"
                    Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 2, iCol).Text = strText
            End Select

            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 2).Height = 28.0
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 2, iCol + 3).Text = "거 래 명 세 서"

            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 3, iCol + 0).Text = Me.m_cls거래명세서.거래일자

            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 4).Height = 22.0
            strText = Me.m_cls거래명세서.거래처명
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 4, iCol + 0).Text = strText

            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 5).Height = 16.0
            strText = ""
            ' The cell is set to an empty string when 긴급전화 is blank, so nothing from an earlier
            ' block remains. Otherwise the number is prefixed with "T.".
            If Me.m_cls거래명세서.긴급전화 <> "" Then
                strText = "T." & Me.m_cls거래명세서.긴급전화
            End If
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 5, iCol + 0).Text = strText

            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 6).Height = 18.0
            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 6 + 1).Height = 18.0
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 6, iCol + 0).Text = Me.m_cls거래명세서.주소

            ' The company name and the representative are replaced by getDCN() whenever the
            ' licence key fails. This check does not include the business-number test used for
            ' m_bValidPrint.
            ss = cls_회사정보.상호
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                ss = cls환경설정.getDCN()
            End If
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 3, iCol + 5).Text = ss
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 4, iCol + 5).Text = cls_회사정보.주소
            ss = cls_회사정보.대표자
            If g_작업환경.환경설정.valid인증키(g_작업환경) = False Then
                ss = cls환경설정.getDCN()
            End If
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 6, iCol + 5).Text = "대 표 : " & ss
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 7, iCol + 5).Text = "T." & cls_회사정보.전화 & "  F." & cls_회사정보.팩스

            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 8).Height = 26.0
            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 8).VerticalAlignment = CellVerticalAlignment.Center
            ' The amount line reads "일금<amount>원정", with "(세액포함)" appended when b부가세포함 is True.
            strText = "일금" & cls작업환경.format_internal(Me.m_cls거래명세서.합계금액) & "원정"
            If Me.m_cls거래명세서.b부가세포함 = True Then
                strText = strText & "(세액포함)"
            End If
            Me.spread거래명세서인쇄.ActiveSheet.Cells(iRow_new_page + 8, iCol + 0).Text = strText
            Me.spread거래명세서인쇄.ActiveSheet.Rows(iRow_new_page + 8 + 1).VerticalAlignment = CellVerticalAlignment.Center
        Next

        cls_회사정보 = Nothing
    End Sub

    ''' <summary>
    ''' Copies row `row` of spread거래명세서 into m_cls거래명세서's current-item fields: text from columns 0
    ''' to 7, and numbers from column 8 (수량), column 9 (단가) and column ROW_상품 (금액).
    ''' </summary>
    Private Sub get상품리스트(ByVal row As Integer)
        With Me.spread거래명세서.ActiveSheet
            Me.m_cls거래명세서.상품분류코드 = cls공통.checknull(.Cells(row, 0).Text, "S")
            Me.m_cls거래명세서.상품분류명 = cls공통.checknull(.Cells(row, 1).Text, "S")
            Me.m_cls거래명세서.상품제조사 = cls공통.checknull(.Cells(row, 2).Text, "S")
            Me.m_cls거래명세서.상품모델명 = cls공통.checknull(.Cells(row, 3).Text, "S")
            Me.m_cls거래명세서.상품코드 = cls공통.checknull(.Cells(row, 4).Text, "S")
            Me.m_cls거래명세서.상품명 = cls공통.checknull(.Cells(row, 5).Text, "S")
            Me.m_cls거래명세서.상품규격 = cls공통.checknull(.Cells(row, 6).Text, "S")
            Me.m_cls거래명세서.상품단위 = cls공통.checknull(.Cells(row, 7).Text, "S")
            Me.m_cls거래명세서.수량 = CDbl(cls공통.checknull(.Cells(row, 8).Text, "D"))
            Me.m_cls거래명세서.단가 = CDbl(cls공통.checknull(.Cells(row, 9).Text, "D"))
            Me.m_cls거래명세서.금액 = CDbl(cls공통.checknull(.Cells(row, ROW_상품).Text, "D"))
        End With
    End Sub

    ''' <summary>
    ''' Thin wrappers around cls작업환경's millimetre to printer-unit conversion and its inverse.
    ''' </summary>
    Private Function mm2unit(ByVal mm As Single) As Single
        Return cls작업환경.mm2punit(mm)
    End Function

    Private Function unit2mm(ByVal mm As Single) As Single
        Return cls작업환경.punit2mm(mm)
    End Function

    ''' <summary>
    ''' Writes the totals, the credit balance, the receipt or claim wording and the notes for both
    ''' copies of one page block.
    ''' </summary>
    Private Sub drawFooter(ByVal page_no As Integer)
        Dim col As Integer
        Dim strText As String

        Dim i As Integer = 0

        Dim d_외상잔액_거래후 As Double
        Dim d_외상잔액_전체 As Double
        Dim ss As String

        With Me.spread거래명세서인쇄.ActiveSheet
            Dim iRow_개별 As Integer = (page_no * ROW_COUNT)
            For i = 0 To 1
                col = i * COL_NEXT

                ' The total goes in column 7 of each copy at row +35, with "(세액포함)" on the row
                ' below when VAT is included.
                .Cells(iRow_개별 + ROW_합계금액, col + 7).Text = cls작업환경.format_internal(Me.m_cls거래명세서.합계금액)

                strText = ""
                If Me.m_cls거래명세서.b부가세포함 = True Then
                    strText = strText & "(세액포함)"
                End If
                .Cells(iRow_개별 + ROW_합계금액 + 1, col + 7).Text = strText

                If g_작업환경.거래명세서_b외상잔액표시여부 = True Then
                    ' 외상잔액 is treated as the balance after this trade, and the balance before it
                    ' is that value minus this voucher's 외상금액. For example, 150,000 and 50,000
                    ' give 100,000 before and 150,000 after.
                    d_외상잔액_거래후 = CDbl(Me.m_cls거래명세서.외상잔액)
                    d_외상잔액_전체 = d_외상잔액_거래후
                    If Me.m_cls거래명세서.외상금액 <> 0.0# Then
                        d_외상잔액_전체 = d_외상잔액_전체 - Me.m_cls거래명세서.외상금액
                    End If

                    ' When both balances are zero, only "외상잔액 없음" is written, at row +36.
                    If d_외상잔액_전체 <> 0.0# Or d_외상잔액_거래후 <> 0.0# Then
                        ss = g_작업환경.거래명세서_외상잔액종류

                        ' "전체" writes both lines, "거래후" writes only the after-trade line, and any
                        ' other setting writes only the before-trade line.
                        Select Case ss
                            Case "전체"
                                strText = "거래전 외상잔액: " & cls작업환경.format_internal(d_외상잔액_전체, "#,##0") & "원"
                                .Cells(iRow_개별 + ROW_합계금액, col + 0).Text = strText
                                strText = "거래후 외상잔액: " & cls작업환경.format_internal(d_외상잔액_거래후, "#,##0") & "원"
                                .Cells(iRow_개별 + ROW_합계금액 + 1, col + 0).Text = strText
                            Case "거래후"
                                strText = "거래후 외상잔액: " & cls작업환경.format_internal(d_외상잔액_거래후, "#,##0") & "원"
                                .Cells(iRow_개별 + ROW_합계금액 + 1, col + 0).Text = strText
                            Case Else
                                strText = "거래전 외상잔액: " & cls작업환경.format_internal(d_외상잔액_전체, "#,##0") & "원"
                                .Cells(iRow_개별 + ROW_합계금액, col + 0).Text = strText
                        End Select
                    Else
                        strText = "외상잔액 없음"
                        .Cells(iRow_개별 + ROW_합계금액 + 1, col + 0).Text = strText
                    End If
                End If

                strText = "위와 같이 "
                ' Any nonzero credit amount makes the wording 청구; zero makes it 영수.
                If Me.m_cls거래명세서.외상금액 <> 0.0# Then
                    strText = strText & "청구"
                Else
                    strText = strText & "영수"
                End If
                strText = strText & " 합니다."
                .Cells(iRow_개별 + ROW_합계금액 + 2, col + 0).Text = strText

                ' The manager e-mail goes in column 1 of row +38, and the two bottom notes go in
                ' rows +39 and +40. The operator name sits beside the wording in column 7 of row
                ' +37.
                .Cells(iRow_개별 + ROW_담당자_전자우편, col + 1).Text = Me.m_cls거래명세서.담당자_전자우편
                .Cells(iRow_개별 + ROW_주석1, col + 0).Text = Me.m_cls거래명세서.하단_주석1
                .Cells(iRow_개별 + ROW_주석2, col + 0).Text = Me.m_cls거래명세서.하단_주석2
                .Cells(iRow_개별 + ROW_합계금액 + 2, col + 7).Text = "(" & g_작업환경.작업자명 & ")"
            Next
        End With
    End Sub

    ''' <summary>
    ''' Empties the item area of one page block: 25 rows (offsets 10 to 34, ending just above
    ''' ROW_합계금액) in columns 0, 5, 6 and 7 of both copies. For page 1 that is rows 55 to 79. Row
    ''' spans are reset before the text is cleared.
    ''' </summary>
    Private Sub clearData(ByVal page_no As Integer)
        Dim i, j As Integer
        Dim iCol As Integer
        Dim iRow As Integer

        With Me.spread거래명세서인쇄.ActiveSheet
            For i = 0 To 1
                iCol = i * COL_NEXT

                For j = 0 To 24
                    iRow = (page_no * ROW_COUNT) + 10 + j
                    .Cells(iRow, iCol + 0).RowSpan = 0
                    .Cells(iRow, iCol + 5).RowSpan = 0
                    .Cells(iRow, iCol + 6).RowSpan = 0
                    .Cells(iRow, iCol + 7).RowSpan = 0

                    .Cells(iRow, iCol + 0).Text = ""
                    .Cells(iRow, iCol + 5).Text = ""
                    .Cells(iRow, iCol + 6).Text = ""
                    .Cells(iRow, iCol + 7).Text = ""
                Next
            Next
        End With
    End Sub
#End Region

#Region "Event 처리부"
    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub process닫기()
        Me.Close()
    End Sub
#End Region

End Class
