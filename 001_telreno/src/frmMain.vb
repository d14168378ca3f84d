' Declares the main form's state in three groups: WithEvents fields for its controls, public
' constants that fix row and column positions in two spread sheets, and the fields the form keeps
' between events. The controls include a 사내게시판 tab with a FarPoint spread grid, filter inputs,
' entry editors and a context menu. Each COUNT constant equals the number of indices declared
' before it in its group, so it can size its sheet. The update object, socket, update-check thread
' and frmMain reference are Shared, so the whole process holds one copy of each rather than one
' per form.
Imports FarPoint.Win.Spread
Imports Infragistics.Win


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows 폼 디자이너에서 생성한 코드 "
    ''' <summary>
    ''' Container for designer components; like any reference field it stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is WithEvents, so handlers can bind with Handles clauses, and assigning a
    ''' new control to a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lb서버버전 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lb드라이버 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lbNotice As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RequestCheckButton As System.Windows.Forms.Button
    Friend WithEvents llb환경설정 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ed일반보고서글꼴크기 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ed일반보고서글꼴이름 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents llb만상웹사이트 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel5 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnl업데이트알림 As System.Windows.Forms.Panel
    Friend WithEvents pm사내게시판_추가 As System.Windows.Forms.MenuItem
    Friend WithEvents pm사내게시판_폐기 As System.Windows.Forms.MenuItem
    Friend WithEvents pm사내게시판_새로고침 As System.Windows.Forms.MenuItem
    Friend WithEvents tp사내게시판 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents spread사내게시판 As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' The sheet is kept in its own field beside the spread, so code can reach its rows and cells
    ''' directly.
    ''' </summary>
    Friend WithEvents spread사내게시판_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents tp인증키 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents btn사내게시판_검색 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk사내게시판_등록시간 As System.Windows.Forms.CheckBox
    Friend WithEvents scb사내게시판_자료종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents sdt사내게시판_시작일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents sdt사내게시판_종료일자 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' These four schk checkboxes pair by name with the four chk...여부 checkboxes below; the two
    ''' sets are separate controls, so setting one set never changes the other.
    ''' </summary>
    Friend WithEvents schk사내게시판_완료 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_보류 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_취소 As System.Windows.Forms.CheckBox
    Friend WithEvents schk사내게시판_폐기 As System.Windows.Forms.CheckBox
    Friend WithEvents ed사내게시판_내용 As System.Windows.Forms.RichTextBox
    Friend WithEvents cb사내게시판_자료종류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents dt사내게시판_등록일자 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dt사내게시판_등록시간 As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk사내게시판_보류여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사내게시판_취소여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사내게시판_폐기여부 As System.Windows.Forms.CheckBox
    Friend WithEvents chk사내게시판_완료여부 As System.Windows.Forms.CheckBox
    Friend WithEvents sed사내게시판_검색어 As System.Windows.Forms.TextBox
    Friend WithEvents sed사내게시판_자료개수 As System.Windows.Forms.TextBox
    Friend WithEvents ed사내게시판_대상자 As System.Windows.Forms.TextBox
    Friend WithEvents ed사내게시판_참조자 As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents llb로그아웃 As System.Windows.Forms.LinkLabel
    Friend WithEvents ed세금계산서기본품명 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnRQLOGOUT As System.Windows.Forms.Button
#End Region

#Region "Spread Index 상수"
    ''' <summary>
    ''' A Const, so other code can read frmMain.ScreenId without a form instance.
    ''' </summary>
    Public Const ScreenId As String = "0001-telreno"

    '작업통계 항목
    Public Const COL_작업통계_항목 As Integer = 0
    Public Const COL_작업통계_개수 As Integer = 1
    Public Const COL_작업통계_금액 As Integer = 2
    Public Const COL_작업통계_개수2 As Integer = 3
    Public Const COL_작업통계_전일 As Integer = 4
    Public Const COL_작업통계_증감 As Integer = 5
    ''' <summary>
    ''' 6 is the last column index, 5, plus one; adding a column means declaring the next index and
    ''' raising this count.
    ''' </summary>
    Public Const COL_작업통계_COUNT As Integer = 6

    ''' <summary>
    ''' Row indices run 0 to 13 with no gaps; inserting a row means shifting every later index and
    ''' raising ROW_작업통계_COUNT, or the last rows fall outside the sheet or collide.
    ''' </summary>
    Public Const ROW_작업통계_입금전표 As Integer = 0
    Public Const ROW_작업통계_출금전표 As Integer = 1
    Public Const ROW_작업통계_매입전표 As Integer = 2
    Public Const ROW_작업통계_매출전표 As Integer = 3
    Public Const ROW_작업통계_AS선출고전표 As Integer = 4
    Public Const ROW_작업통계_데모위탁전표 As Integer = 5
    Public Const ROW_작업통계_판매위탁전표 As Integer = 6
    Public Const ROW_작업통계_데모수탁전표 As Integer = 7
    Public Const ROW_작업통계_판매수탁전표 As Integer = 8
    Public Const ROW_작업통계_전표입력개수 As Integer = 9
    Public Const ROW_작업통계_전표수정개수 As Integer = 10
    Public Const ROW_작업통계_전표폐기개수 As Integer = 11
    Public Const ROW_작업통계_등록고객수 As Integer = 12
    Public Const ROW_작업통계_등록상품개수 As Integer = 13

    ''' <summary>
    ''' 14 is the last row index, 13, plus one.
    ''' </summary>
    Public Const ROW_작업통계_COUNT As Integer = 14

    '시재 항목
    Public Const COL_시재_항목 As Integer = 0
    Public Const COL_시재_당일 As Integer = 1
    Public Const COL_시재_전일 As Integer = 2
    Public Const COL_시재_증감 As Integer = 3
    Public Const COL_시재_비고 As Integer = 4

    ''' <summary>
    ''' 5 is the last column index, 4, plus one.
    ''' </summary>
    Public Const COL_시재_COUNT As Integer = 5

    ''' <summary>
    ''' Rows run 0 to 28; total rows such as 당좌자산합계 (7), 자산총계 (11), 유동부채합계 (20), 부채총계 (22) and 자본총계
    ''' (27) sit among the detail rows, so inserting a detail row also shifts every total below it.
    ''' </summary>
    Public Const ROW_시재_현금잔액 As Integer = 0
    Public Const ROW_시재_은행잔액 As Integer = 1
    Public Const ROW_시재_외상매출금잔액 As Integer = 2
    Public Const ROW_시재_카드미입금액 As Integer = 3
    Public Const ROW_시재_받을어음 As Integer = 4
    Public Const ROW_시재_단기대여금 As Integer = 5
    Public Const ROW_시재_기타당좌자산 As Integer = 6
    Public Const ROW_시재_당좌자산합계 As Integer = 7
    Public Const ROW_시재_재고자산 As Integer = 8
    Public Const ROW_시재_고정자산 As Integer = 9
    Public Const ROW_시재_이연자산 As Integer = 10
    Public Const ROW_시재_자산총계 As Integer = 11
    Public Const ROW_시재_외상매입금 As Integer = 12
    Public Const ROW_시재_지급어음 As Integer = 13
    Public Const ROW_시재_미지급금 As Integer = 14
    Public Const ROW_시재_단기차입금 As Integer = 15
    Public Const ROW_시재_선수금 As Integer = 16
    Public Const ROW_시재_예수금 As Integer = 17
    Public Const ROW_시재_가수금 As Integer = 18
    Public Const ROW_시재_기타유동부채 As Integer = 19
    Public Const ROW_시재_유동부채합계 As Integer = 20
    Public Const ROW_시재_고정부채 As Integer = 21
    Public Const ROW_시재_부채총계 As Integer = 22
    Public Const ROW_시재_자본금 As Integer = 23
    Public Const ROW_시재_자본잉여금 As Integer = 24
    Public Const ROW_시재_이익잉여금 As Integer = 25
    Public Const ROW_시재_자본조정 As Integer = 26
    Public Const ROW_시재_자본총계 As Integer = 27
    Public Const ROW_시재_부채와자본총계 As Integer = 28

    ''' <summary>
    ''' 29 is the last row index, 28, plus one.
    ''' </summary>
    Public Const ROW_시재_COUNT As Integer = 29

#End Region

    ''' <summary>
    ''' Two separate fields of the same report class, so two report objects can be held at once;
    ''' both are Nothing until assigned.
    ''' </summary>
    Dim m_결산보고서 As 결산보고서.cls결산보고서
    Dim m_결산보고서_전일 As 결산보고서.cls결산보고서
    ''' <summary>
    ''' Public, so code outside the form can read or set it; it starts False.
    ''' </summary>
    Public m_bDoEvents As Boolean

    Dim m_사용권한 As cls사용권한
    ''' <summary>
    ''' Starts False like any Boolean field until code sets it.
    ''' </summary>
    Dim m_b오류발생 As Boolean

    '작업상태 관련
    Dim m_작업상태 As cls작업상태
    Dim m_작업이벤트 As cls작업이벤트

    ''' <summary>
    ''' Shared, so every frmMain instance sees the same update object.
    ''' </summary>
    Private Shared m_update As clsUpdate

    ''' <summary>
    ''' Shared, so a second frmMain would use the same socket as the first, while the host entry and
    ''' endpoint below belong to each instance.
    ''' </summary>
    Private Shared m_client As System.Net.Sockets.Socket

    '게시판 변수 추가 : 2012.03.23
    Dim m_게시판 As cls사내게시판

    Dim m_bExplicitUpdateCheck As Boolean

    Dim m_ipHostInfo As System.Net.IPHostEntry
    Dim m_remoteEP As System.Net.IPEndPoint

    ''' <summary>
    ''' Shared like m_update, so all instances see one thread reference.
    ''' </summary>
    Private Shared m_threadCheckUpdate As System.Threading.Thread

    ''' <summary>
    ''' A public Shared field of the form's own type, so any code can reach a frmMain through
    ''' frmMain.m_frmMain without holding an instance; it is Nothing until assigned.
    ''' </summary>
    Public Shared m_frmMain As frmMain

    ''' <summary>
    ''' Public and False until set.
    ''' </summary>
    Public m_bActivated As Boolean

    ''' <summary>
    ''' Instance field, Nothing until assigned.
    ''' </summary>
    Dim _progressDialog As ProgressDialog

End Class
