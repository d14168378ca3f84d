Partial Class StockLedgerForm
    Private Const 행자료_개수 As Integer = 20
    Private Const FSIZE_DEMO As Integer = 50    '폼보기 Demo Size

    Public m_strCallerID As String = ""
    Public m_b오류발생 As Boolean = False

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()
    End Sub
End Class
