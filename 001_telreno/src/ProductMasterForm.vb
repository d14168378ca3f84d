' Declares part of the product master form: its grid, toolbar and label controls, the COL_LIST
' column layout of the product grid, and routines for report fields and column display.
' getFieldsArray fills the shared lists strFieldsList and strColumnList. Each entry pairs a field
' caption with a COL_LIST index at the same position, and entries are chosen by per-field mappings
' when the product master database is separate. load설정값 restores checkbox states from settings
' stored per screen. setColumnVisible applies the checkboxes to grid columns, then writes the
' states back through save설정값.
Imports 정보마트

Partial Class ProductMasterForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlInputItem As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents spread상품관리_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Private WithEvents _frm3010_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frm3010_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents _frm3010_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Private WithEvents _frm3010_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents spread매출단가 As FarPoint.Win.Spread.FpSpread
    Private WithEvents spread매출단가_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ed상품명 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Passed through cls공통.getScrId for every stored checkbox setting, so this text decides which
    ''' saved settings this screen reads and writes.
    ''' </summary>
    Public Const SCR_ID As String = "6100-상품정보 관리"

    Private m_n자료개수 As Integer

    Private Shared 검색_thread As System.Threading.Thread
    Private Shared Instance As ProductMasterForm

    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 As Double = 3.3
    Private Const FSIZE_자료타이틀 As Double = 3.3
    Private Const FSIZE_상호 As Integer = 4
    Private Const FSIZE_페이지 As Double = 3.3
    Private Const FSIZE_DEMO As Integer = 50

    Private start_y As Integer
    Private end_y As Integer
    Private data_step As Integer
    Private font자료 As System.Drawing.Font

    ''' <summary>
    ''' Used as the inclusive upper bound of the loop in getFieldsArray, so 0 To 20 yields 21
    ''' entries, matching COL_LIST from 상품분류명 (0) to ID (20).
    ''' </summary>
    Private Const 행자료_개수 As Integer = 20

    '스프레드 spread상품마스터 컬럼 순서 (ID = SEQ 컬럼 = 행자료_개수)
    Enum COL_LIST
        상품분류명 = 0
        상품코드
        상품제조사
        상품모델명
        상품명
        상품규격
        상품단위
        상품설명
        매입가격세액포함여부
        매입가격
        매출가격세액포함여부
        상품도매출가격
        상품소매출가격
        매출가격3
        매출가격4
        매출가격5
        기초매입가격
        상품기초재고
        상품현재고
        상품분류코드
        ''' <summary>
        ''' ID is 20, equal to 행자료_개수, so the last index of the default field loop lands on this
        ''' column.
        ''' </summary>
        ID
    End Enum

    Private components As System.ComponentModel.IContainer

    Private Shared 검색_bRun As Boolean = False
    Private Shared 검색_thread_bRun As Boolean = False

#Region "출력 인쇄 보고서 관련"

    ''' <summary>
    ''' Rebuilds both lists from scratch and returns True. On any exception it shows the error text
    ''' in a critical message box and returns False, keeping whatever entries were already added
    ''' before the failure.
    ''' </summary>
    Private Function getFieldsArray() As Boolean
        Try
            Dim i As Integer = 0
            If g_작업환경.DB분리여부_상품마스터 Then
                strColumnList.Clear()
                With strFieldsList
                    .Clear()

                    ' The classification code mapping gates both this classification name entry
                    ' and the classification code entry further down, so without a mapped code
                    ' neither is listed.
                    If Not g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then
                        .Add("상품분류명")
                        strColumnList.Add(COL_LIST.상품분류명)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품코드 = "" Then
                        .Add("상품코드")
                        strColumnList.Add(COL_LIST.상품코드)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품제조사 = "" Then
                        .Add("상품제조사")
                        strColumnList.Add(COL_LIST.상품제조사)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품모델명 = "" Then
                        .Add("상품모델명")
                        strColumnList.Add(COL_LIST.상품모델명)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품명 = "" Then
                        .Add("상품명")
                        strColumnList.Add(COL_LIST.상품명)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품규격 = "" Then
                        .Add("상품규격")
                        strColumnList.Add(COL_LIST.상품규격)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품단위 = "" Then
                        .Add("상품단위")
                        strColumnList.Add(COL_LIST.상품단위)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품설명 = "" Then
                        .Add("상품설명")
                        strColumnList.Add(COL_LIST.상품설명)
                    End If

                    ' The tax flag and purchase price entries are added unconditionally, as are
                    ' the extra sale prices, base purchase price and stock entries below. Example:
                    ' with only 상품코드 and 상품명 mapped and SEQ empty, the lists get 11 entries with
                    ' column indices 1, 4, 8, 9, 10, 13, 14, 15, 16, 17, 18.
                    .Add("매입가격세액포함")
                    strColumnList.Add(COL_LIST.매입가격세액포함여부)
                    .Add("매입가격")
                    strColumnList.Add(COL_LIST.매입가격)
                    .Add("매출가격세액포함")
                    strColumnList.Add(COL_LIST.매출가격세액포함여부)

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품도매출가격 = "" Then
                        .Add("상품도매출가격")
                        strColumnList.Add(COL_LIST.상품도매출가격)
                    End If

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품소매출가격 = "" Then
                        .Add("상품소매출가격")
                        strColumnList.Add(COL_LIST.상품소매출가격)
                    End If
                    .Add("매출가격3")
                    strColumnList.Add(COL_LIST.매출가격3)
                    .Add("매출가격4")
                    strColumnList.Add(COL_LIST.매출가격4)
                    .Add("매출가격5")
                    strColumnList.Add(COL_LIST.매출가격5)

                    .Add("기초매입가격")
                    strColumnList.Add(COL_LIST.기초매입가격)

                    .Add("기초재고")
                    strColumnList.Add(COL_LIST.상품기초재고)

                    .Add("상품현재고")
                    strColumnList.Add(COL_LIST.상품현재고)

                    If Not g_작업환경.m_cls상품마스터_필드정보.상품분류코드 = "" Then
                        .Add("상품분류코드")
                        strColumnList.Add(COL_LIST.상품분류코드)
                    End If

                    ' The ID column is listed only when a SEQ field is mapped.
                    If Not g_작업환경.m_cls상품마스터_필드정보.SEQ = "" Then
                        .Add("ID")
                        strColumnList.Add(COL_LIST.ID)
                    End If

                End With
            Else
                '상품마스터내의 FIELD리스트....
                strColumnList.Clear()
                ' Takes captions from strArrayFields positions 0 through 20 in order, so that
                ' array needs at least 21 entries; each stored column index equals its position.
                With strFieldsList
                    .Clear()
                    For i = 0 To 행자료_개수
                        .Add(strArrayFields(i))
                        strColumnList.Add(i)
                    Next
                End With
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes each checkbox state under its key for this screen; the keys must match the ones read
    ''' in load설정값 for states to round-trip.
    ''' </summary>
    Private Sub save설정값()
        cls환경설정.setConfigString만상폴더("분류표시", Me.chk분류.Checked, cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString만상폴더("품번표시", Me.chk상품코드.Checked, cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString만상폴더("규격", Me.chk상품규격.Checked, cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString만상폴더("단위", Me.chk단위.Checked, cls공통.getScrId(SCR_ID))
        cls환경설정.setConfigString만상폴더("상세설명", Me.chk상품설명.Checked, cls공통.getScrId(SCR_ID))
    End Sub

    ''' <summary>
    ''' A missing setting comes back as an empty string and defaults to "True", so a first run shows
    ''' every column these five checkboxes control. Stored text is converted with CBool, which
    ''' accepts "True" and "False". chk모델명 is neither read here nor written in save설정값.
    ''' </summary>
    Private Sub load설정값()
        Dim value As String
        value = cls환경설정.getConfigString만상폴더("분류표시", cls공통.getScrId(SCR_ID))
        If value = "" Then value = "True"
        Me.chk분류.Checked = CBool(value)

        value = cls환경설정.getConfigString만상폴더("품번표시", cls공통.getScrId(SCR_ID))
        If value = "" Then value = "True"
        Me.chk상품코드.Checked = CBool(value)

        value = cls환경설정.getConfigString만상폴더("규격", cls공통.getScrId(SCR_ID))
        If value = "" Then value = "True"
        Me.chk상품규격.Checked = CBool(value)

        value = cls환경설정.getConfigString만상폴더("단위", cls공통.getScrId(SCR_ID))
        If value = "" Then value = "True"
        Me.chk단위.Checked = CBool(value)

        value = cls환경설정.getConfigString만상폴더("상세설명", cls공통.getScrId(SCR_ID))
        If value = "" Then value = "True"
        Me.chk상품설명.Checked = CBool(value)

    End Sub

    ''' <summary>
    ''' Column indices are hard-coded to line up with COL_LIST: 0 상품분류명, 1 상품코드, 3 상품모델명, 5 상품규격, 6
    ''' 상품단위, 7 상품설명. The other columns keep their current visibility.
    ''' </summary>
    Private Sub setColumnVisible()
        With Me.spread상품마스터.ActiveSheet
            .Columns(0).Visible = chk분류.Checked
            .Columns(1).Visible = chk상품코드.Checked
            .Columns(3).Visible = chk모델명.Checked
            .Columns(5).Visible = chk상품규격.Checked
            .Columns(6).Visible = chk단위.Checked
            .Columns(7).Visible = chk상품설명.Checked
        End With

        ' Saving right after applying stores the current checkbox states each time visibility is
        ' refreshed.
        save설정값()

    End Sub
#End Region
End Class
