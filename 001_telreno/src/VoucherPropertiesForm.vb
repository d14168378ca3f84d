' Shows one voucher's attributes as read-only text in a two-column spread. Callers fill the public
' m_ fields, and on load the sheet is styled and each field is written into the value column at
' the row given by its ROW_ constant. 속성표시 rewrites the value column from the current fields, so a
' caller can refresh the sheet after changing them. Unset dates (year 1), zero numbers and
' inactive blocks appear as empty cells rather than default values.
Option Strict Off
Option Explicit On

Public Class VoucherPropertiesForm
	
	Public Const SCR_ID As String = "2101-전표 속성"
	
	''' <summary>
	''' display전표속성 writes only to column COL_값.
	''' </summary>
	Public Const COL_항목 As Integer = 0
	Public Const COL_값 As Integer = 1
	Public Const COL_COUNT As Integer = 2
	
	''' <summary>
	''' Fixed row positions, 0 to 19; ROW_COUNT (20) is one past the last.
	''' </summary>
	Public Const ROW_거래일자 As Integer = 0
	Public Const ROW_전표번호 As Integer = 1
	Public Const ROW_전표종류 As Integer = 2
	Public Const ROW_거래처명 As Integer = 3
	Public Const ROW_거래처코드 As Integer = 4
	Public Const ROW_등록일자 As Integer = 5
	Public Const ROW_등록자 As Integer = 6
	Public Const ROW_수정일자 As Integer = 7
	Public Const ROW_수정자 As Integer = 8
	Public Const ROW_이전거래일자 As Integer = 9
	Public Const ROW_이전전표번호 As Integer = 10
	Public Const ROW_이전전표종류 As Integer = 11
	Public Const ROW_관련일자 As Integer = 12
	Public Const ROW_관련전표번호 As Integer = 13
	Public Const ROW_관련전표종류 As Integer = 14
	Public Const ROW_폐기여부 As Integer = 15
	Public Const ROW_폐기일자 As Integer = 16
	Public Const ROW_폐기자 As Integer = 17
	Public Const ROW_비고 As Integer = 18
	Public Const ROW_적요 As Integer = 19
	Public Const ROW_COUNT As Integer = 20
	
	''' <summary>
	''' Callers set these before display; a Date left at its default has Year 1, which display
	''' treats as empty.
	''' </summary>
	Public m_거래일자 As Date
	Public m_전표번호 As Integer
	Public m_전표종류 As String
	Public m_거래처명 As String
	Public m_거래처코드 As String
	Public m_등록일자 As Date
	Public m_등록자 As String
	Public m_수정일자 As Date
	Public m_수정자 As String
	Public m_이전거래일자 As Date
	Public m_이전전표번호 As Integer
	Public m_이전전표종류 As String
	Public m_관련일자 As Date
	Public m_관련전표번호 As Integer
	Public m_관련전표종류 As String
	Public m_폐기여부 As String
	Public m_폐기일자 As Date
	Public m_폐기자 As String
	Public m_비고 As String
	Public m_적요 As String

	''' <summary>
	''' False during construction and loading, True once loading has run.
	''' </summary>
	Private m_bDoEvents As Boolean
	
	Private Sub initspread전표속성()

		Dim i As Integer
		Dim objTextType As FarPoint.Win.Spread.CellType.TextCellType
		
		Try
			
            spread전표속성.AllowEditOverflow = True

			spread전표속성.ActiveSheet.RowHeaderColumnCount = 0
			
			' One word-wrapping text type is shared by both columns, so long remarks wrap instead
			' of being cut off.
			objTextType = New FarPoint.Win.Spread.CellType.TextCellType
			
			objTextType.WordWrap = True
			
			With spread전표속성.ActiveSheet
				
				.ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
				.SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
				.GrayAreaBackColor = System.Drawing.Color.White
				
			End With
			
			' Covers columns 0 and 1, i.e. COL_COUNT columns; locking them keeps every cell
			' read-only.
			For i = 0 To 1
				
				spread전표속성.ActiveSheet.Columns(i).Locked = True
				spread전표속성.ActiveSheet.Columns(i).CellType = objTextType
				spread전표속성.ActiveSheet.Columns(i).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
				
			Next 
			
			spread키재정의(spread전표속성, False)
			
		Catch excpt As Exception
			' Errors are shown rather than thrown, so the form still opens with default styling.
			MsgBox(excpt.ToString, MsgBoxStyle.Critical)
		End Try
		
	End Sub
	
    Private Sub display전표속성()

        Dim sTemp As String

        With spread전표속성.ActiveSheet

            sTemp = ""
            ' The default Date is 0001-01-01, so Year 1 means no value was set.
            If m_거래일자.Year <> 1 Then
                sTemp = m_거래일자.ToShortDateString
            End If
            .Cells(ROW_거래일자, COL_값).Text = sTemp

            sTemp = ""
            If m_전표번호 <> 0 Then
                sTemp = checknull(m_전표번호, "N")
            End If
            .Cells(ROW_전표번호, COL_값).Text = sTemp

            .Cells(ROW_전표종류, COL_값).Text = get전표종류명(checknull(m_전표종류, "S"))
            .Cells(ROW_거래처명, COL_값).Text = checknull(m_거래처명, "S")
            .Cells(ROW_거래처코드, COL_값).Text = checknull(m_거래처코드, "S")

            .Cells(ROW_등록자, COL_값).Text = checknull(m_등록자, "S")

            sTemp = ""
            If m_등록일자.Year <> 1 Then
                ' Format "u" gives "yyyy-MM-dd HH:mm:ssZ"; removing the Z leaves date and time.
                sTemp = m_등록일자.ToString("u").Replace("Z", "")
            End If
            .Cells(ROW_등록일자, COL_값).Text = sTemp

            .Cells(ROW_수정자, COL_값).Text = checknull(m_수정자, "S")

            sTemp = ""
            If m_수정일자.Year <> 1 Then
                sTemp = m_수정일자.ToString("u").Replace("Z", "")
            End If
            .Cells(ROW_수정일자, COL_값).Text = sTemp

            ' The previous block shows only when its number is nonzero; its date is then printed
            ' without a Year 1 check.
            If m_이전전표번호 <> 0 Then
                .Cells(ROW_이전거래일자, COL_값).Text = m_이전거래일자.ToShortDateString
                .Cells(ROW_이전전표번호, COL_값).Text = checknull(m_이전전표번호, "N")
                .Cells(ROW_이전전표종류, COL_값).Text = get전표종류명(checknull(m_이전전표종류, "S"))
            Else
                .Cells(ROW_이전거래일자, COL_값).Text = ""
                .Cells(ROW_이전전표번호, COL_값).Text = ""
                .Cells(ROW_이전전표종류, COL_값).Text = ""
            End If

            If m_관련전표번호 <> 0 Then
                .Cells(ROW_관련일자, COL_값).Text = m_관련일자.ToShortDateString
                .Cells(ROW_관련전표번호, COL_값).Text = checknull(m_관련전표번호, "N")
                .Cells(ROW_관련전표종류, COL_값).Text = get전표종류명(checknull(m_관련전표종류, "S"))
            Else
                .Cells(ROW_관련일자, COL_값).Text = ""
                .Cells(ROW_관련전표번호, COL_값).Text = ""
                .Cells(ROW_관련전표종류, COL_값).Text = ""
            End If

            ' Disposal details show only when the flag is exactly "Y"; any other value, including
            ' Nothing, blanks all three cells.
            If m_폐기여부 = "Y" Then
                .Cells(ROW_폐기여부, COL_값).Text = checknull(m_폐기여부, "S")
                .Cells(ROW_폐기일자, COL_값).Text = m_폐기일자.ToString("u").Replace("Z", "")
                .Cells(ROW_폐기자, COL_값).Text = checknull(m_폐기자, "S")
            Else
                .Cells(ROW_폐기여부, COL_값).Text = ""
                .Cells(ROW_폐기일자, COL_값).Text = ""
                .Cells(ROW_폐기자, COL_값).Text = ""
            End If

            .Cells(ROW_비고, COL_값).Text = checknull(m_비고, "S")
            .Cells(ROW_적요, COL_값).Text = checknull(m_적요, "S")

        End With

    End Sub
	
	''' <summary>
	''' Public entry point for refreshing the value column after the fields change.
	''' </summary>
	Public Sub 속성표시()
		
		Call display전표속성()
		
	End Sub
	
	Public Sub New()
		MyBase.New()
		
		' The flag stays False through InitializeComponent so events raised during setup are
		' ignored.
		m_bDoEvents = False

		'Windows 폼 디자이너에 필요합니다.
		InitializeComponent()
		
	End Sub
	
	Private Sub btn닫기_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Me.Close()

	End Sub
	
	
	Private Sub frm2101_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
			
			m_bDoEvents = False
			Call initspread전표속성()
			Call display전표속성()
			
		Catch excpt As Exception
			MsgBox(excpt.ToString, MsgBoxStyle.Critical)
		End Try
		
		' Set after the Try, so the flag becomes True even if initialisation or display threw.
		m_bDoEvents = True
		
	End Sub
End Class
