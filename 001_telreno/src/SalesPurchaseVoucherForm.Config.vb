' Holds the constructor, disposal, the field label table and the state fields of the voucher entry
' form, along with loading and saving its per-user display settings. loadConfig reads stored
' strings through cls환경설정 and applies them to the form size and the display checkboxes. saveConfig
' writes the current size and checkbox states back under the same keys. The key names in the two
' methods must match, or a saved setting is never read back.
Partial Public Class SalesPurchaseVoucherForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the designer components only on an explicit dispose, then lets the base form
    ''' release its own resources.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Has twenty-two entries: seventeen named labels followed by five empty strings. Position is
    ''' the index, so inserting an entry shifts every later one.
    ''' </summary>
    Public strFieldArray() As String = { _
    "ID", "상품분류명", "상품제조사", "상품모델명", "상품코드" _
    , "상품명", "상품규격", "상품단위", "현재고", "이전단가" _
    , "수량", "단가", "손익금액", "공급가", "부가세" _
    , "합계금액", "비고", "", "", "" _
    , "", "" _
    }

    Public m_str작업종류 As String = ""
    Public m_strCallerID As String = ""
    Public m_전표번호 As Integer = 0
    Public m_str전표종류 As String = ""
    Private m_str전표종류2 As String = ""
    Private m_str거래처코드 As String = ""
    Private m_str거래처명 As String = ""
    Private m_b스프레드초기화 As Boolean = True
    Private m_b자동저장 As Boolean = False
    Private m_b전표번호고정 As Boolean = True
    Private m_d운반비 As Double = 0

    Private m_str상품코드 As String = ""

    Private m_bFinished As Boolean = True
    Private m_bModified As Boolean = False
    Private m_bCanceld As Boolean = True

    Private m_사용권한 As cls사용권한 = New cls사용권한("")

    Public m_b오류발생 As Boolean = False
    Private m_bDoEvents As Boolean = False
    Private m_bIsFirstTime As Boolean = True

    Private m_str고객담당자 As String = ""

    ''' <summary>
    ''' Created by a field initializer, so the dialog exists as soon as the form is constructed,
    ''' before InitializeComponent runs.
    ''' </summary>
    Private m_dlg단가 As UnitPriceSelectionForm = New UnitPriceSelectionForm(ScreenId)

    Private m_b품목수정됨 As Boolean = False
    Private m_b전표저장됨 As Boolean = False

    Private m_bClosing As Boolean = False

    Private m_strOldCellValue As String = ""
    Private m_bFirstIntoDialog단가 As Boolean = True

    Private Sub loadConfig()
        ' The checkbox starts checked and is cleared only when the stored value is "false", so a
        ' missing setting leaves tooltips on.
        Me.chk툴팁표시.Checked = True

        Dim str As String = cls공통.checknull(cls환경설정.getConfigString만상폴더("툴팁표시여부", cls공통.getScrId(ScreenId)), "S").ToLower()
        If str = "false" Then
            chk툴팁표시.Checked = False
        End If

        '사이즈 조정
        Dim w, h As Integer
        w = cls공통.checknull(cls환경설정.getConfigString만상폴더("2120-Width", ""), "N")
        h = cls공통.checknull(cls환경설정.getConfigString만상폴더("2120-Height", ""), "N")

        ' Both values must be nonzero to resize, and each is capped. For example, a stored 1280 by
        ' 900 becomes 1024 by 768, while 800 by 0 leaves the designer size.
        If w <> 0 And h <> 0 Then
            If w > 1024 Then w = 1024
            If h > 768 Then h = 768

            Me.Width = w
            Me.Height = h
        End If

        '분류명
        str = Trim(cls환경설정.getConfigString만상폴더("2120-분류명표시", "")).ToLower
        ' Only a value that reads "true" after trimming and lowercasing turns the option on. Any
        ' other value keeps the designer state.
        If str = "true" Then
            chk분류명.Checked = True
        End If

        '제조사
        str = Trim(cls환경설정.getConfigString만상폴더("2120-제조사표시", "")).ToLower
        If str = "true" Then
            chk제조사.Checked = True
        End If

        '모델명
        str = Trim(cls환경설정.getConfigString만상폴더("2120-모델명표시", "")).ToLower
        If str = "true" Then
            chk모델명.Checked = True
        End If

        '품번
        str = Trim(cls환경설정.getConfigString만상폴더("2120-품번표시", "")).ToLower
        If str = "true" Then
            chk품번.Checked = True
        End If

        '규격
        str = Trim(cls환경설정.getConfigString만상폴더("2120-규격표시", "")).ToLower
        If str = "true" Then
            chk규격.Checked = True
        End If

        '단위
        str = Trim(cls환경설정.getConfigString만상폴더("2120-단위표시", "")).ToLower
        If str = "true" Then
            chk단위.Checked = True
        End If


        '품목손익
        str = Trim(cls환경설정.getConfigString만상폴더("2120-품목손익", "")).ToLower
        ' This is the reverse of the other options: only "false" clears it, so a missing key keeps
        ' the designer default.
        If str = "false" Then
            chk손익금액.Checked = False
        End If

        '잔액
        str = Trim(cls환경설정.getConfigString만상폴더("2120-상계후잔액", "")).ToLower
        If str = "true" Then
            chk상계후잔액.Checked = True
        End If
    End Sub

    Private Sub saveConfig()
        ' loadConfig lowercases the stored value before comparing, so a Boolean written here as
        ' True or False still matches.
        cls환경설정.setConfigString만상폴더("툴팁표시여부", chk툴팁표시.Checked, cls공통.getScrId(ScreenId))

        '사이즈저장
        cls환경설정.setConfigString만상폴더("2120-Width", Me.Width, "")
        cls환경설정.setConfigString만상폴더("2120-Height", Me.Height, "")

        '분류명
        cls환경설정.setConfigString만상폴더("2120-분류명표시", chk분류명.Checked, "")

        '제조사
        cls환경설정.setConfigString만상폴더("2120-제조사표시", chk제조사.Checked, "")

        '모델명
        cls환경설정.setConfigString만상폴더("2120-모델명표시", chk모델명.Checked, "")

        '품번
        cls환경설정.setConfigString만상폴더("2120-품번표시", chk품번.Checked, "")

        '규격
        cls환경설정.setConfigString만상폴더("2120-규격표시", chk규격.Checked, "")

        '단위
        cls환경설정.setConfigString만상폴더("2120-단위표시", chk단위.Checked, "")

        '품목손익
        cls환경설정.setConfigString만상폴더("2120-품목손익", chk손익금액.Checked, "")

        '잔액
        cls환경설정.setConfigString만상폴더("2120-상계후잔액", chk상계후잔액.Checked, "")
    End Sub
End Class
