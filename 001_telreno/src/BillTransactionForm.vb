''' <summary>
''' Form class whose constructor only initializes its designer components.
''' </summary>
Public Class BillTransactionForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

End Class
