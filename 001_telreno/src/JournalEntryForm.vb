Public Class JournalEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls stay Nothing until InitializeComponent runs, so use them only after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

End Class
