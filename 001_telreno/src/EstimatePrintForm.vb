Public Class EstimatePrintForm

    ''' <summary>
    ''' Without InitializeComponent the window opens with no title, size, icon or font.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

End Class
