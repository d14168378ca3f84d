' Declares part of the database settings form: its panels, labels, text boxes and spreadsheet
' grids, the column positions used to address those grids, size constants and row positions for
' printing, and a routine that attaches hover help to the MSDE settings controls. The column
' constants are fixed indexes, so reordering a grid's columns means changing them to match.
Option Strict Off
Option Explicit On

Imports ICSharpCode.SharpZipLib.Zip
Imports FarPoint.Win.Spread.Model

Partial Public Class DatabaseSettingsForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents spread거래처마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread거래처마스터 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ed테이블명_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents spread상품마스터_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents spread상품마스터 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents edDB소유자_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkDB분리_상품마스터 As System.Windows.Forms.CheckBox
    Friend WithEvents edDB명_상품마스터 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' Column positions in a settings-variable grid, counted from zero: name, value, local flag,
    ''' modifiable flag. Column 2, for example, holds the local flag.
    ''' </summary>
    Public Const COL_변수명 = 0
    Public Const COL_변수값 = 1
    Public Const COL_ISLOCAL = 2
    Public Const COL_CANMODIFY = 3

    ''' <summary>
    ''' Target and source column positions, 0 and 1.
    ''' </summary>
    Public Const COL_대상 As Integer = 0
    Public Const COL_원본 As Integer = 1


#Region " DataGrid 관련 "

    ''' <summary>
    ''' With Option Strict Off and no As clause, each constant takes its literal's type. FSIZE_거래처
    ''' and FSIZE_자료타이틀 are therefore Double 3.3, while FSIZE_상호 is Integer 4.
    ''' </summary>
    Private Const FSIZE_제목 As Integer = 5
    Private Const FSIZE_거래처 = 3.3
    Private Const FSIZE_자료타이틀 = 3.3

    Private Const FSIZE_상호 = 4

    '인쇄용 변수들
    Private Const FSIZE_페이지 As Integer = 4

    '프린팅
    Private start_y As Integer '자료 첫째줄
    Private end_y As Integer '자료 막줄
    Private data_step As Integer '자료 간격

#End Region

    ''' <summary>
    ''' The local environment grid uses the same four-column layout as COL_변수명 through
    ''' COL_CANMODIFY, with the same index values.
    ''' </summary>
    Public Const COL_지역환경_변수 = 0
    Public Const COL_지역환경_값 = 1
    Public Const COL_지역환경_LOCAL = 2
    Public Const COL_지역환경_MODIFY = 3

    ''' <summary>
    ''' The shared environment grid repeats that layout: variable, value, local and modify at
    ''' indexes 0 to 3.
    ''' </summary>
    Public Const COL_공용환경_변수 = 0
    Public Const COL_공용환경_값 = 1
    Public Const COL_공용환경_LOCAL = 2
    Public Const COL_공용환경_MODIFY = 3

#Region "환경설정 ToolTip"

    ''' <summary>
    ''' Sets only hover text on the MSDE settings controls. The password and port labels tell the
    ''' user that a right-click popup menu offers changing the 'sa' password or the server port.
    ''' </summary>
    Private Sub setToolTip()
        '---------------------------------------------------------
        'DB 서버 설정(이 기능은 이전 버전과의 호환성을 위해 존재합니다)
        'MSDE 설정 탭

        'DB 서버 설정 아이콘 메뉴
        ToolTip1.SetToolTip(lbDB서버암호, "마우스 오른쪽 버튼을 클릭하면 팝업메뉴가 표시됩니다." + ControlChars.CrLf + _
                            "[DB서버 암호 변경]을 사용하여 DB서버의 관리자인 'sa'" + ControlChars.CrLf + _
                            "의 암호를 변경할 수 있습니다.")
        ToolTip1.SetToolTip(lbDB서버포트, "마우스 오른쪽 버튼을 클릭하면 팝업메뉴가 표시됩니다." + ControlChars.CrLf + _
                            "[DB서버 포트 변경]을 사용하여 DB서버에서 사용할 포트를" + ControlChars.CrLf + _
                            "변경할 수 있습니다.")
        'DB정보 찾기 링크
        Dim sTIP As String = "MSDE를 사용하는 경우 DB서버의 암호(ID='sa') 및 포트를 조회합니다" + ControlChars.CrLf + _
                            "연결할 컴퓨터가 다른 컴퓨터인 경우 그 컴퓨터에서 이 작업을 실행하여" + ControlChars.CrLf + _
                            "암호와 포트를 확인하십시오."
        ' Both lookup links share sTIP because each reports the same password and port. The text
        ' also advises running the lookup on the other computer when connecting to a remote
        ' server.
        ToolTip1.SetToolTip(llbDB서버암호보기, sTIP)
        ToolTip1.SetToolTip(llbDB서버포트보기, sTIP)
        'MSDE에 연결링크
        ToolTip1.SetToolTip(llb기존만상DB연결하기, "사용하던 만상DB를 연결하고자 할 경우 사용합니다." + ControlChars.CrLf + _
                            "현재 MSDE에 연결할 DB명과 같은 이름이 없어야합니다.")
        '만상DB분리 링크
        ToolTip1.SetToolTip(llb만상DB분리하기, "만상DB를 MSDE로 부터 분리하는 기능입니다." + ControlChars.CrLf + _
                            "분리된 DB는 파일수준에서 복사(백업)가 가능하며," + ControlChars.CrLf + _
                            "분리된 DB 파일을 삭제할 수도 있습니다.")
        'DB 파일명 변경 링크
        ToolTip1.SetToolTip(llb분리DB파일명변경, "분리된 만상DB 파일명을 변경합니다." + ControlChars.CrLf + _
                            "이 기능은 새로 만들 DB명과 중복되는 것을" + ControlChars.CrLf + _
                            "방지하기 위해 사용합니다.")
        '---------------------------------------------------------

    End Sub

#End Region

End Class
