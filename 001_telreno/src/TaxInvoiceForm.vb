''' <summary>
''' Tax invoice screen (2106) opened modally by the slip screens after they have filled a
''' cls세금계산서 for the voucher.
''' </summary>
Public Class TaxInvoiceForm
    Inherits System.Windows.Forms.Form

    Public m_b오류발생 As Boolean = False

    Private m_세금계산서 As cls세금계산서

    Public Sub New()
        Me.Text = "2106-세금계산서"
    End Sub

    Public Sub set세금계산서(ByVal 세금계산서 As cls세금계산서)
        m_세금계산서 = 세금계산서
    End Sub
End Class
