''' <summary>
''' Screen form for 에누리 sales management that, on load, validates the plugin key against the
''' company's business number and trade name; if validation fails, it shows a message and closes.
''' </summary>
Public Class DiscountSalesForm
    Public Const ScreenId As String = "2930-에누리 매출관리"

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False
    Private m_사용권한 As cls사용권한 = New cls사용권한("")
    Private m_bDoEvents As Boolean = False

    Private Sub frm2930_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 플러그인 정보 확인하기 --------------------------------------------------
        Dim flag정상 As Boolean = False
        If g_작업환경.환경설정.valid인증키3(g_작업환경.회사정보.사업자번호, g_작업환경.회사정보.상호, g_작업환경.플러그인_에누리인증키) = True Then
            flag정상 = True
        End If

        If flag정상 = False Then
            ' The form closes right after this message, without any further setup.
            MsgBox("플러그인 인증키가 필요한 기능입니다.", MsgBoxStyle.Information, Nothing)
            Me.Close()
        End If
        '-------------------------------------------------------------------------
    End Sub
End Class
