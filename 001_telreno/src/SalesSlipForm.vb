' Partial form class declaring control fields, a screen identifier constant and references to
' three other forms, all merged with the other SalesSlipForm declarations.
Partial Public Class SalesSlipForm
    Inherits System.Windows.Forms.Form

    'Windows Form Designer에 필요한 변수입니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so methods with Handles clauses can bind to these controls' events.
    ''' </summary>
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Shared as a constant, so other code can read this screen's code and title without an
    ''' instance.
    ''' </summary>
    Public Const SCR_ID As String = "2100-전표입력 및 조회"

#Region " 다른 화면 변수 "
    ''' <summary>
    ''' These start as Nothing and lack WithEvents, so they must be assigned before use.
    ''' </summary>
    Private m_dlg2110_last As CashVoucherForm
    Private m_dlg2120_last As SalesPurchaseVoucherForm
    Private dlg2105 As TradeStatementForm
#End Region

End Class
