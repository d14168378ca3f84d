' Partial form code that sets up a grid of client records and fills two selection lists.
' initSpread거래처마스터 formats every grid column, then hides a group of columns through view사업자항목.
' load결제은행 and load고객담당자 fill the bank and staff lists through shared loaders. Each of these calls
' passes ScreenId.
Imports merchant.cls거래처마스터
Imports Infragistics.Win.Printing
Imports merchant.cls거래처여신한도
Imports merchant

Partial Public Class ClientInfoForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pm수정 As System.Windows.Forms.MenuItem
    Friend WithEvents pm조회 As System.Windows.Forms.MenuItem
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pm추가 As System.Windows.Forms.MenuItem
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer

#Region " Constants Definition "

    ''' <summary>
    ''' Passed as the screen tag to every loader and error report in this class.
    ''' </summary>
    Public Const ScreenId As String = "5100-거래처정보 관리"
#End Region

#Region " Public Member Field "

#End Region

#Region "프린트 속성 변수"

    Const FSIZE_제목 As Integer = 5
    Const FSIZE_거래처 As Double = 3.3
    Const FSIZE_자료타이틀 As Double = 3.3
    Const FSIZE_상호 As Integer = 4
    Const FSIZE_페이지 As Double = 3.3
    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Dim font자료 As System.Drawing.Font

#End Region

#Region " 화면 초기화 "

    ''' <summary>
    ''' Shows or hides ten columns (3 to 8 and 15 to 18) as one group, so they always share one
    ''' visibility state. Column 19 is not in this group and stays hidden whatever is passed.
    ''' </summary>
    Private Sub view사업자항목(ByVal bVal As Boolean)
        With Me.spread거래처마스터.ActiveSheet
            .Columns(3).Visible = bVal
            .Columns(4).Visible = bVal
            .Columns(5).Visible = bVal
            .Columns(6).Visible = bVal
            .Columns(7).Visible = bVal
            .Columns(8).Visible = bVal
            .Columns(15).Visible = bVal
            .Columns(16).Visible = bVal
            .Columns(17).Visible = bVal
            .Columns(18).Visible = bVal

        End With
    End Sub

    ''' <summary>
    ''' Any exception is reported through disErrMsg and not rethrown, so the form keeps running with
    ''' a grid that may be only partly set up.
    ''' </summary>
    Private Sub initSpread거래처마스터()
        Try
            Dim nCnt As Integer
            Dim inputType As New FarPoint.Win.Spread.CellType.TextCellType
            Dim numType As New FarPoint.Win.Spread.CellType.NumberCellType
            ' One number cell type is prepared here and given only to column 13 further down.
            cls공통.setNumCellValue(numType, 0)
            With spread거래처마스터.ActiveSheet
                .ColumnHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .RowHeader.DefaultStyle.BackColor = g_작업환경.스프레드_배경색상
                .SheetCornerStyle.BackColor = g_작업환경.스프레드_배경색상
                .GrayAreaBackColor = Color.White
                ' Columns 0 to 19 all get locked cells, auto sort and centered text. They share
                ' one text cell type instance.
                For nCnt = 0 To 19
                    .Columns(nCnt).Locked = True
                    .Columns(nCnt).CellType = inputType
                    .Columns(nCnt).AllowAutoSort = True
                    .Columns(nCnt).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
                Next
                ' Must follow the loop, because the loop gives every column, column 13 included,
                ' the text type; run earlier, this setting would be overwritten.
                .Columns(13).CellType = numType
                ' Hidden once here. view사업자항목 never touches this column, so it stays hidden.
                .Columns(19).Visible = False
            End With
            ' Runs after the loop, so the grouped columns start hidden even though the loop set
            ' them up like the rest.
            view사업자항목(False)
            cls공통.spread키재정의(spread거래처마스터, False)

        Catch ex As Exception
            disErrMsg(ScreenId, "오류가 발생되었습니다.", ex, 0)
        End Try
    End Sub

    Private Sub load결제은행()
        cls은행.load은행리스트(ScreenId, ucb결제은행)
    End Sub

    ''' <summary>
    ''' The list is cleared and a blank entry is added before load직원목록 fills it. The blank entry is
    ''' the first item, at index 0, and lets the user pick no staff member. Clearing first stops a
    ''' repeated call from stacking a second set of entries.
    ''' </summary>
    Private Sub load고객담당자()
        cb고객담당자.Items.Clear()
        cb고객담당자.Items.Add("")

        cls직원마스터.load직원목록(ScreenId, cb고객담당자)

    End Sub

#End Region

End Class
