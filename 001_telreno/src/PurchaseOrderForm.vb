Public Class PurchaseOrderForm

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        'InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.

    End Sub

    ''' <summary>
    ''' Constant, so other screens can read this screen code without creating the form.
    ''' </summary>
    Public Const SCR_ID As String = "1200-발주관리"
    '   ----- 다른 화면에서 Call된 경우 Call한 화면의 ID를 가진다. (Ex: 출하지시(2000)에서 출하요청(2100)을 Call했으면, ID = 2000
    Public m_strCallerID As String = ""
    ''' <summary>
    ''' Starts False; nothing in this form sets it.
    ''' </summary>
    Public m_b오류발생 As Boolean = False
    '   ----- Form level 사용권한 객체
    Private m_사용권한 As New cls사용권한("")
    Private m_bDoEvents As Boolean = False
    '   ----------------------------------------------------------------------------------------------------------------    

    Private Sub frm1200_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
