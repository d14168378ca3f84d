Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the component container, which holds the toolbar manager, image lists, tooltip and
    ''' timers, before the base form cleans up.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("메뉴")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2000")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3000")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("4000")
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("5000")
        Dim PopupMenuTool6 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6000")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("7000")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("8000")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9000")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("직원정보")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9500")
        Dim ButtonTool0 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1000")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1100")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1200")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("2000")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2010")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2020")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2200")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2300")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2310")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2320")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2330")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2400")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2520")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2810")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2910")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2919")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2920")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2929")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2930")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2939")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("3000")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3001")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3005")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3006")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3010")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3020")
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3030")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3040")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3100")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3110")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3115")
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3120")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3130")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3140")
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3150")
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3160")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3170")
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3180")
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3210")
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3220")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3230")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3240")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3320")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3330")
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("4000")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4110")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim PopupMenuTool14 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("5000")
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5200")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5320")
        Dim ButtonTool64 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool65 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool66 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool67 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool68 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool69 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5621")
        Dim ButtonTool70 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool71 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool72 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5710")
        Dim ButtonTool73 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool74 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim PopupMenuTool15 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("6000")
        Dim ButtonTool75 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool76 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool77 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim ButtonTool78 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6500")
        Dim PopupMenuTool16 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("7000")
        Dim ButtonTool79 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7010")
        Dim ButtonTool80 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7011")
        Dim ButtonTool81 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7012")
        Dim ButtonTool82 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7020")
        Dim PopupMenuTool17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("8000")
        Dim ButtonTool83 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8001")
        Dim ButtonTool84 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8002")
        Dim ButtonTool85 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8003")
        Dim ButtonTool86 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8004")
        Dim ButtonTool87 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8005")
        Dim ButtonTool88 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8036")
        Dim ButtonTool89 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8037")
        Dim ButtonTool90 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8038")
        Dim ButtonTool91 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8039")
        Dim ButtonTool92 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8040")
        Dim ButtonTool93 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8100")
        Dim ButtonTool94 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8110")
        Dim ButtonTool95 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8120")
        Dim ButtonTool96 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8130")
        Dim PopupMenuTool18 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("9000")
        Dim ButtonTool97 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9003")
        Dim ButtonTool98 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1100")
        Dim ButtonTool99 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("1200")
        Dim ButtonTool100 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2010")
        Dim ButtonTool101 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2020")
        Dim ButtonTool102 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2100")
        Dim ButtonTool103 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2200")
        Dim ButtonTool104 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2300")
        Dim ButtonTool105 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2310")
        Dim ButtonTool106 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2320")
        Dim ButtonTool107 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2330")
        Dim ButtonTool108 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2400")
        Dim ButtonTool109 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2510")
        Dim ButtonTool110 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2520")
        Dim ButtonTool111 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2810")
        Dim ButtonTool112 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2910")
        Dim ButtonTool113 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2919")
        Dim ButtonTool114 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2920")
        Dim ButtonTool115 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2929")
        Dim ButtonTool116 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2930")
        Dim ButtonTool117 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2939")
        Dim ButtonTool118 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3001")
        Dim ButtonTool119 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3005")
        Dim ButtonTool120 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3006")
        Dim ButtonTool121 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3010")
        Dim ButtonTool122 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3020")
        Dim ButtonTool123 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3030")
        Dim ButtonTool124 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3040")
        Dim ButtonTool125 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3070")
        Dim ButtonTool126 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3100")
        Dim ButtonTool127 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3110")
        Dim ButtonTool128 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3115")
        Dim ButtonTool129 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3120")
        Dim ButtonTool130 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3130")
        Dim ButtonTool131 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3140")
        Dim ButtonTool132 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3150")
        Dim ButtonTool133 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3160")
        Dim ButtonTool134 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3170")
        Dim ButtonTool135 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3180")
        Dim ButtonTool136 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3210")
        Dim ButtonTool137 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3220")
        Dim ButtonTool138 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3230")
        Dim ButtonTool139 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3240")
        Dim ButtonTool140 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3320")
        Dim ButtonTool141 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("3330")
        Dim ButtonTool142 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4100")
        Dim ButtonTool143 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4110")
        Dim ButtonTool144 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4200")
        Dim ButtonTool145 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4210")
        Dim ButtonTool146 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4220")
        Dim ButtonTool147 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4300")
        Dim ButtonTool148 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4310")
        Dim ButtonTool149 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4320")
        Dim ButtonTool150 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4330")
        Dim ButtonTool151 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("4340")
        Dim ButtonTool152 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5100")
        Dim ButtonTool153 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5200")
        Dim ButtonTool154 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5210")
        Dim ButtonTool155 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5300")
        Dim ButtonTool156 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5310")
        Dim ButtonTool157 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5320")
        Dim ButtonTool158 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5330")
        Dim ButtonTool159 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5600")
        Dim ButtonTool160 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5602")
        Dim ButtonTool161 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5610")
        Dim ButtonTool162 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5620")
        Dim ButtonTool163 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5621")
        Dim ButtonTool164 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5630")
        Dim ButtonTool165 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5700")
        Dim ButtonTool166 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5710")
        Dim ButtonTool167 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5720")
        Dim ButtonTool168 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("5800")
        Dim ButtonTool169 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6100")
        Dim ButtonTool170 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6160")
        Dim ButtonTool171 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6200")
        Dim ButtonTool172 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("6500")
        Dim ButtonTool173 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7010")
        Dim ButtonTool174 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7011")
        Dim ButtonTool175 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7012")
        Dim ButtonTool176 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("7020")
        Dim ButtonTool177 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8001")
        Dim ButtonTool178 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8002")
        Dim ButtonTool179 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8003")
        Dim ButtonTool180 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8004")
        Dim ButtonTool181 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8005")
        Dim ButtonTool182 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8036")
        Dim ButtonTool183 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8037")
        Dim ButtonTool184 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8038")
        Dim ButtonTool185 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8039")
        Dim ButtonTool186 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8040")
        Dim ButtonTool187 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8100")
        Dim ButtonTool188 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8110")
        Dim ButtonTool189 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8120")
        Dim ButtonTool190 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("8130")
        Dim ButtonTool191 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9003")
        Dim ButtonTool192 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("환경설정")
        Dim ButtonTool193 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("직원정보")
        Dim ButtonTool194 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("9500")
        Dim ButtonTool195 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2030")
        Dim ButtonTool196 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("2030")
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab6 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab7 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab8 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab9 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab10 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem
        Me.ToolbarManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmMain_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._frmMain_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.timer_시간표시 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_업데이트검사 = New System.Windows.Forms.Timer(Me.components)
        Me.timer_작업상태갱신 = New System.Windows.Forms.Timer(Me.components)
        Me.dt작업일1 = New Infragistics.Win.UltraWinSchedule.UltraCalendarInfo
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.pm사내게시판_추가 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_추가_초기화포함 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_폐기 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.pm사내게시판_새로고침 = New System.Windows.Forms.MenuItem
        Me.MainStatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel5 = New System.Windows.Forms.StatusBarPanel
        Me.ExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.llb업데이트검사 = New System.Windows.Forms.LinkLabel
        Me.llb다른ID로그인 = New System.Windows.Forms.LinkLabel
        Me.llb로그아웃 = New System.Windows.Forms.LinkLabel
        Me.llb환경설정 = New System.Windows.Forms.LinkLabel
        Me.llb우편번호 = New System.Windows.Forms.LinkLabel
        Me.llb거래처 = New System.Windows.Forms.LinkLabel
        Me.llb만상웹사이트 = New System.Windows.Forms.LinkLabel
        Me.llb만상고객지원 = New System.Windows.Forms.LinkLabel
        Me.llb만상공지사항보기 = New System.Windows.Forms.LinkLabel
        Me.lbNotice2 = New System.Windows.Forms.Label
        Me.pnlUpdateInfo = New System.Windows.Forms.Panel
        Me.lbUpdateInfo = New System.Windows.Forms.Label
        Me.pnl업데이트알림 = New System.Windows.Forms.Panel
        Me.lbNotice = New System.Windows.Forms.Label
        Me.edNoticeContents = New System.Windows.Forms.RichTextBox
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.dt작업일자 = New System.Windows.Forms.DateTimePicker
        Me.pnl라이센스안내 = New System.Windows.Forms.Panel
        Me.ed라이센스안내 = New System.Windows.Forms.RichTextBox
        Me.MainTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage2 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.tp작업설정 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.chk부가세포함매입단가 = New System.Windows.Forms.CheckBox
        Me.chk부가세포함매출단가 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.ed거래명세서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel
        Me.ed거래명세서출력양식종류 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chk거래명세서인감도장출력여부 = New System.Windows.Forms.CheckBox
        Me.chk거래명세서외상잔액표시여부 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel
        Me.ed세금계산서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel
        Me.ed세금계산서기본품명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.chk세금계산서인감도장출력여부 = New System.Windows.Forms.CheckBox
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서프린터명 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서글꼴이름 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel
        Me.ed일반보고서글꼴크기 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.ed수량소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ed단가소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.ed금액소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel
        Me.ed계산서소수점 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버상태 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버종류 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel
        Me.lb서버버전 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel
        Me.lb드라이버 = New Infragistics.Win.Misc.UltraLabel
        Me.tp사내게시판 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread사내게시판 = New FarPoint.Win.Spread.FpSpread
        Me.spread사내게시판_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl사내게시판_검색조건 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.scb사내게시판_자료종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label4 = New System.Windows.Forms.Label
        Me.sdt사내게시판_시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.sdt사내게시판_종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.sed사내게시판_검색어 = New System.Windows.Forms.TextBox
        Me.btn사내게시판_검색 = New Infragistics.Win.Misc.UltraButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.sed사내게시판_자료개수 = New System.Windows.Forms.TextBox
        Me.schk사내게시판_완료 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_보류 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_취소 = New System.Windows.Forms.CheckBox
        Me.schk사내게시판_폐기 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_등록시간 = New System.Windows.Forms.CheckBox
        Me.pnl사내게시판_제목 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.cb사내게시판_자료종류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Label9 = New System.Windows.Forms.Label
        Me.dt사내게시판_등록일자 = New System.Windows.Forms.DateTimePicker
        Me.dt사내게시판_등록시간 = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.ed사내게시판_대상자 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ed사내게시판_참조자 = New System.Windows.Forms.TextBox
        Me.chk사내게시판_항상표시 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_완료여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_보류여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_취소여부 = New System.Windows.Forms.CheckBox
        Me.chk사내게시판_폐기여부 = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dt사내게시판_예정일시 = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.ed사내게시판_완료일시 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ed사내게시판_폐기자 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ed사내게시판_폐기일시 = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.ed사내게시판_제목 = New System.Windows.Forms.TextBox
        Me.btn사내게시판_추가 = New Infragistics.Win.Misc.UltraButton
        Me.btn사내게시판_갱신 = New Infragistics.Win.Misc.UltraButton
        Me.Label15 = New System.Windows.Forms.Label
        Me.ed사내게시판_내용 = New System.Windows.Forms.RichTextBox
        Me.tp작업상태 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread작업상태 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업상태_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.pnl작업상태_검색조건 = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.ed검색어 = New System.Windows.Forms.TextBox
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbClientName = New System.Windows.Forms.Label
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread작업로그 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업로그_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.ed작업내용_작업로그 = New System.Windows.Forms.RichTextBox
        Me.pnl작업로그_검색조건 = New System.Windows.Forms.Panel
        Me.Label23 = New System.Windows.Forms.Label
        Me.dt시작일자_작업로그 = New System.Windows.Forms.DateTimePicker
        Me.Label26 = New System.Windows.Forms.Label
        Me.dt종료일자_작업로그 = New System.Windows.Forms.DateTimePicker
        Me.Label27 = New System.Windows.Forms.Label
        Me.ed검색어_작업로그 = New System.Windows.Forms.TextBox
        Me.btn검색_작업로그 = New Infragistics.Win.Misc.UltraButton
        Me.Label20 = New System.Windows.Forms.Label
        Me.ed최대개수_작업로그 = New System.Windows.Forms.TextBox
        Me.tp작업통계 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread작업통계 = New FarPoint.Win.Spread.FpSpread
        Me.spread작업통계_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tp당일시재 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.spread시재 = New FarPoint.Win.Spread.FpSpread
        Me.spread시재_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.tp인증키 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.ed인증키 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btn인증키확인 = New Infragistics.Win.Misc.UltraButton
        Me.lb인증키설명 = New Infragistics.Win.Misc.UltraLabel
        Me.llb인증키요청 = New System.Windows.Forms.LinkLabel
        Me.tpDebug = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.lboDebug = New System.Windows.Forms.ListBox
        Me.tpTest = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.RequestCheckButton = New System.Windows.Forms.Button
        Me.tpTest2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.btnRQLOGOUT = New System.Windows.Forms.Button
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolbarManager
        '
        Me.ToolbarManager.DockWithinContainer = Me
        Me.ToolbarManager.ImageListSmall = Me.ImageListSmall
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "메뉴"
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool4, ButtonTool5, PopupMenuTool2, PopupMenuTool3, PopupMenuTool4, PopupMenuTool5, PopupMenuTool6, PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, ButtonTool1, ButtonTool2, ButtonTool3})
        Me.ToolbarManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        PopupMenuTool11.SharedProps.Caption = "전표"
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool195, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool17, ButtonTool18, ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23})
        PopupMenuTool12.SharedProps.Caption = "영업"
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool24, ButtonTool25, ButtonTool26, ButtonTool27, ButtonTool28, ButtonTool29, ButtonTool30, ButtonTool31, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37, ButtonTool38, ButtonTool39, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47})
        PopupMenuTool13.SharedProps.Caption = "재고/판매"
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool48, ButtonTool49, ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53, ButtonTool54, ButtonTool55, ButtonTool56, ButtonTool57})
        PopupMenuTool14.SharedProps.Caption = "거래처"
        PopupMenuTool14.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool58, ButtonTool59, ButtonTool60, ButtonTool61, ButtonTool62, ButtonTool63, ButtonTool64, ButtonTool65, ButtonTool66, ButtonTool67, ButtonTool68, ButtonTool69, ButtonTool70, ButtonTool71, ButtonTool72, ButtonTool73, ButtonTool74})
        PopupMenuTool15.SharedProps.Caption = "상품/직원"
        PopupMenuTool15.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool75, ButtonTool76, ButtonTool77, ButtonTool78})
        PopupMenuTool16.SharedProps.Caption = "백업/환경"
        PopupMenuTool16.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool79, ButtonTool80, ButtonTool81, ButtonTool82})
        PopupMenuTool17.SharedProps.Caption = "마법사"
        PopupMenuTool17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool83, ButtonTool84, ButtonTool85, ButtonTool86, ButtonTool87, ButtonTool88, ButtonTool89, ButtonTool90, ButtonTool91, ButtonTool92, ButtonTool93, ButtonTool94, ButtonTool95, ButtonTool96})
        PopupMenuTool18.SharedProps.Caption = "디버그"
        PopupMenuTool18.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool97})
        ButtonTool98.SharedProps.Caption = "1100-견적관리"
        ButtonTool99.SharedProps.Caption = "1200-발주관리"
        ButtonTool100.SharedProps.Caption = "2010-매입전표 일괄처리"
        ButtonTool101.SharedProps.Caption = "2020-매출전표 일괄처리"
        ButtonTool196.SharedProps.Caption = "2030-카드매출 일괄입금"
        ButtonTool102.SharedProps.Caption = "2100-전표입력 및 조회"
        ButtonTool103.SharedProps.Caption = "2200-A/S 관리대장"
        ButtonTool104.SharedProps.Caption = "2300"
        ButtonTool105.SharedProps.Caption = "2310-입금"
        ButtonTool106.SharedProps.Caption = "2320-클라이언트/서버 변환"
        ButtonTool107.SharedProps.Caption = "2330-출금"
        ButtonTool108.SharedProps.Caption = "2400"
        ButtonTool109.SharedProps.Caption = "2510-일 결산보고서"
        ButtonTool110.SharedProps.Caption = "2520-월 결산보고서"
        ButtonTool111.SharedProps.Caption = "2810-디어몰 매출관리"
        ButtonTool112.SharedProps.Caption = "2910-G마켓 매출관리"
        ButtonTool113.SharedProps.Caption = "2919"
        ButtonTool114.SharedProps.Caption = "2920-다나와 매출관리"
        ButtonTool115.SharedProps.Caption = "2929"
        ButtonTool116.SharedProps.Caption = "2930-에누리 매출관리"
        ButtonTool117.SharedProps.Caption = "2939"
        ButtonTool118.SharedProps.Caption = "3001-고객관리"
        ButtonTool119.SharedProps.Caption = "3005-일마감 일괄처리"
        ButtonTool120.SharedProps.Caption = "3006-월마감"
        ButtonTool121.SharedProps.Caption = "3010-현금출납장"
        ButtonTool122.SharedProps.Caption = "3020-은행잔고"
        ButtonTool123.SharedProps.Caption = "3030-카드잔고"
        ButtonTool124.SharedProps.Caption = "3040"
        ButtonTool125.SharedProps.Caption = "3070-상품발주"
        ButtonTool126.SharedProps.Caption = "3100"
        ButtonTool127.SharedProps.Caption = "3110"
        ButtonTool128.SharedProps.Caption = "3115"
        ButtonTool129.SharedProps.Caption = "3120"
        ButtonTool130.SharedProps.Caption = "3130"
        ButtonTool131.SharedProps.Caption = "3140"
        ButtonTool132.SharedProps.Caption = "3150"
        ButtonTool133.SharedProps.Caption = "3160-차입금대장"
        ButtonTool134.SharedProps.Caption = "3170-대여금대장"
        ButtonTool135.SharedProps.Caption = "3180-소모품비대장"
        ButtonTool136.SharedProps.Caption = "3210"
        ButtonTool137.SharedProps.Caption = "3220"
        ButtonTool138.SharedProps.Caption = "3230-매입장별집계"
        ButtonTool139.SharedProps.Caption = "3240"
        ButtonTool140.SharedProps.Caption = "3320"
        ButtonTool141.SharedProps.Caption = "3330"
        ButtonTool142.SharedProps.Caption = "4100-상품 재고장"
        ButtonTool143.SharedProps.Caption = "4110-상품매출현황"
        ButtonTool144.SharedProps.Caption = "4200-고객매출세액조회"
        ButtonTool145.SharedProps.Caption = "4210"
        ButtonTool146.SharedProps.Caption = "4220"
        ButtonTool147.SharedProps.Caption = "4300"
        ButtonTool148.SharedProps.Caption = "4310-데모위탁"
        ButtonTool149.SharedProps.Caption = "4320-판매위탁"
        ButtonTool150.SharedProps.Caption = "4330-데모수탁"
        ButtonTool151.SharedProps.Caption = "4340-판매수탁"
        ButtonTool152.SharedProps.Caption = "5100-거래처정보 관리"
        ButtonTool153.SharedProps.Caption = "5200"
        ButtonTool154.SharedProps.Caption = "5210"
        ButtonTool155.SharedProps.Caption = "5300-거래처 외상잔액"
        ButtonTool156.SharedProps.Caption = "5310-거래처원장"
        ButtonTool157.SharedProps.Caption = "5320"
        ButtonTool158.SharedProps.Caption = "5330"
        ButtonTool159.SharedProps.Caption = "5600"
        ButtonTool160.SharedProps.Caption = "5602"
        ButtonTool161.SharedProps.Caption = "5610"
        ButtonTool162.SharedProps.Caption = "5620"
        ButtonTool163.SharedProps.Caption = "5621"
        ButtonTool164.SharedProps.Caption = "5630"
        ButtonTool165.SharedProps.Caption = "5700"
        ButtonTool166.SharedProps.Caption = "5710"
        ButtonTool167.SharedProps.Caption = "5720"
        ButtonTool168.SharedProps.Caption = "5800"
        ButtonTool169.SharedProps.Caption = "6100-상품정보 관리"
        ButtonTool170.SharedProps.Caption = "6160-조립품"
        ButtonTool171.SharedProps.Caption = "6200"
        ButtonTool172.SharedProps.Caption = "6500-직원정보 관리"
        ButtonTool173.SharedProps.Caption = "7010-환경설정"
        ButtonTool174.SharedProps.Caption = "7011"
        ButtonTool175.SharedProps.Caption = "7012"
        ButtonTool176.SharedProps.Caption = "7020"
        ButtonTool177.SharedProps.Caption = "8001"
        ButtonTool178.SharedProps.Caption = "8002"
        ButtonTool179.SharedProps.Caption = "8003"
        ButtonTool180.SharedProps.Caption = "8004-차기이월 작업"
        ButtonTool181.SharedProps.Caption = "8005"
        ButtonTool182.SharedProps.Caption = "8036-간단매입"
        ButtonTool183.SharedProps.Caption = "8037-간단매입"
        ButtonTool184.SharedProps.Caption = "8038-매출환출 건별입력"
        ButtonTool185.SharedProps.Caption = "8039-매입환출 건별입력"
        ButtonTool186.SharedProps.Caption = "8040-간단매입"
        ButtonTool187.SharedProps.Caption = "8100"
        ButtonTool188.SharedProps.Caption = "8110-자료복원"
        ButtonTool189.SharedProps.Caption = "8120"
        ButtonTool190.SharedProps.Caption = "8130"
        ButtonTool191.SharedProps.Caption = "9003"
        ButtonTool192.SharedProps.Caption = "환경설정"
        ButtonTool193.SharedProps.Caption = "직원정보"
        ButtonTool194.SharedProps.Caption = "장돌 뷰어"
        Me.ToolbarManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool0, PopupMenuTool11, PopupMenuTool12, PopupMenuTool13, PopupMenuTool14, PopupMenuTool15, PopupMenuTool16, PopupMenuTool17, PopupMenuTool18, ButtonTool98, ButtonTool99, ButtonTool100, ButtonTool101, ButtonTool102, ButtonTool103, ButtonTool104, ButtonTool105, ButtonTool106, ButtonTool107, ButtonTool108, ButtonTool109, ButtonTool110, ButtonTool111, ButtonTool112, ButtonTool113, ButtonTool114, ButtonTool115, ButtonTool116, ButtonTool117, ButtonTool118, ButtonTool119, ButtonTool120, ButtonTool121, ButtonTool122, ButtonTool123, ButtonTool124, ButtonTool125, ButtonTool126, ButtonTool127, ButtonTool128, ButtonTool129, ButtonTool130, ButtonTool131, ButtonTool132, ButtonTool133, ButtonTool134, ButtonTool135, ButtonTool136, ButtonTool137, ButtonTool138, ButtonTool139, ButtonTool140, ButtonTool141, ButtonTool142, ButtonTool143, ButtonTool144, ButtonTool145, ButtonTool146, ButtonTool147, ButtonTool148, ButtonTool149, ButtonTool150, ButtonTool151, ButtonTool152, ButtonTool153, ButtonTool154, ButtonTool155, ButtonTool156, ButtonTool157, ButtonTool158, ButtonTool159, ButtonTool160, ButtonTool161, ButtonTool162, ButtonTool163, ButtonTool164, ButtonTool165, ButtonTool166, ButtonTool167, ButtonTool168, ButtonTool169, ButtonTool170, ButtonTool171, ButtonTool172, ButtonTool173, ButtonTool174, ButtonTool175, ButtonTool176, ButtonTool177, ButtonTool178, ButtonTool179, ButtonTool180, ButtonTool181, ButtonTool182, ButtonTool183, ButtonTool184, ButtonTool185, ButtonTool186, ButtonTool187, ButtonTool188, ButtonTool189, ButtonTool190, ButtonTool191, ButtonTool192, ButtonTool193, ButtonTool194, ButtonTool196})
        '
        '_frmMain_Toolbars_Dock_Area_Top
        '
        Me._frmMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmMain_Toolbars_Dock_Area_Top.Name = "_frmMain_Toolbars_Dock_Area_Top"
        Me._frmMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(976, 0)
        Me._frmMain_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Bottom
        '
        Me._frmMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmMain_Toolbars_Dock_Area_Bottom.Name = "_frmMain_Toolbars_Dock_Area_Bottom"
        Me._frmMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(976, 0)
        Me._frmMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Left
        '
        Me._frmMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmMain_Toolbars_Dock_Area_Left.Name = "_frmMain_Toolbars_Dock_Area_Left"
        Me._frmMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 560)
        Me._frmMain_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarManager
        '
        '_frmMain_Toolbars_Dock_Area_Right
        '
        Me._frmMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmMain_Toolbars_Dock_Area_Right.Name = "_frmMain_Toolbars_Dock_Area_Right"
        Me._frmMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 560)
        Me._frmMain_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarManager
        '
        'timer_시간표시
        '
        Me.timer_시간표시.Interval = 1000
        '
        'Timer_업데이트검사
        '
        Me.Timer_업데이트검사.Interval = 60000
        '
        'timer_작업상태갱신
        '
        Me.timer_작업상태갱신.Interval = 60000
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm사내게시판_추가, Me.pm사내게시판_추가_초기화포함, Me.MenuItem2, Me.pm사내게시판_폐기, Me.MenuItem1, Me.pm사내게시판_새로고침})
        Me.pm사내게시판_추가.Index = 0
        Me.pm사내게시판_추가.Text = "추가"
        Me.pm사내게시판_추가_초기화포함.Index = 1
        Me.pm사내게시판_추가_초기화포함.Text = "추가(초기화 포함)"
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        Me.pm사내게시판_폐기.Index = 3
        Me.pm사내게시판_폐기.Text = "폐기"
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        Me.pm사내게시판_새로고침.Index = 5
        Me.pm사내게시판_새로고침.Text = "새로고침"
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Name = "MainStatusBar"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4, Me.StatusBarPanel5})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(976, 22)
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Width = 160
        Me.StatusBarPanel3.Width = 110
        Me.StatusBarPanel4.Width = 140
        Me.StatusBarPanel5.Width = 160
        '
        'ExplorerBar
        '
        UltraExplorerBarItem1.Key = "2010"
        UltraExplorerBarItem1.Text = "매입전표 일괄처리"
        UltraExplorerBarItem2.Key = "2020"
        UltraExplorerBarItem2.Text = "매출전표 일괄처리"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2})
        UltraExplorerBarGroup1.Key = "2000"
        UltraExplorerBarGroup1.Text = "전표 일괄처리"
        Me.ExplorerBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.ExplorerBar.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1})
        Me.ExplorerBar.Name = "ExplorerBar"
        Me.ExplorerBar.Size = New System.Drawing.Size(160, 560)
        '
        'Splitter1
        '
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 560)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.llb업데이트검사)
        Me.Panel2.Controls.Add(Me.llb다른ID로그인)
        Me.Panel2.Controls.Add(Me.llb로그아웃)
        Me.Panel2.Controls.Add(Me.llb환경설정)
        Me.Panel2.Controls.Add(Me.llb우편번호)
        Me.Panel2.Controls.Add(Me.llb거래처)
        Me.Panel2.Controls.Add(Me.llb만상웹사이트)
        Me.Panel2.Controls.Add(Me.llb만상고객지원)
        Me.Panel2.Controls.Add(Me.llb만상공지사항보기)
        Me.Panel2.Controls.Add(Me.lbNotice2)
        Me.Panel2.Controls.Add(Me.pnlUpdateInfo)
        Me.Panel2.Controls.Add(Me.pnl업데이트알림)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(190, 560)
        Me.llb업데이트검사.Location = New System.Drawing.Point(8, 8)
        Me.llb업데이트검사.Name = "llb업데이트검사"
        Me.llb업데이트검사.Size = New System.Drawing.Size(174, 18)
        Me.llb업데이트검사.Text = "업데이트 검사"
        Me.llb다른ID로그인.Location = New System.Drawing.Point(8, 30)
        Me.llb다른ID로그인.Name = "llb다른ID로그인"
        Me.llb다른ID로그인.Size = New System.Drawing.Size(174, 18)
        Me.llb다른ID로그인.Text = "다른 ID로 로그인"
        Me.llb로그아웃.Location = New System.Drawing.Point(8, 52)
        Me.llb로그아웃.Name = "llb로그아웃"
        Me.llb로그아웃.Size = New System.Drawing.Size(174, 18)
        Me.llb로그아웃.Text = "로그아웃"
        Me.llb환경설정.Location = New System.Drawing.Point(8, 74)
        Me.llb환경설정.Name = "llb환경설정"
        Me.llb환경설정.Size = New System.Drawing.Size(174, 18)
        Me.llb환경설정.Text = "환경설정"
        Me.llb우편번호.Location = New System.Drawing.Point(8, 96)
        Me.llb우편번호.Name = "llb우편번호"
        Me.llb우편번호.Size = New System.Drawing.Size(174, 18)
        Me.llb우편번호.Text = "우편번호 검색"
        Me.llb거래처.Location = New System.Drawing.Point(8, 118)
        Me.llb거래처.Name = "llb거래처"
        Me.llb거래처.Size = New System.Drawing.Size(174, 18)
        Me.llb거래처.Text = "거래처 검색"
        Me.llb만상웹사이트.Location = New System.Drawing.Point(8, 140)
        Me.llb만상웹사이트.Name = "llb만상웹사이트"
        Me.llb만상웹사이트.Size = New System.Drawing.Size(174, 18)
        Me.llb만상웹사이트.Text = "웹사이트"
        Me.llb만상고객지원.Location = New System.Drawing.Point(8, 162)
        Me.llb만상고객지원.Name = "llb만상고객지원"
        Me.llb만상고객지원.Size = New System.Drawing.Size(174, 18)
        Me.llb만상고객지원.Text = "고객지원"
        Me.llb만상공지사항보기.Location = New System.Drawing.Point(8, 184)
        Me.llb만상공지사항보기.Name = "llb만상공지사항보기"
        Me.llb만상공지사항보기.Size = New System.Drawing.Size(174, 18)
        Me.llb만상공지사항보기.Text = "공지사항 보기"
        Me.lbNotice2.Location = New System.Drawing.Point(8, 212)
        Me.lbNotice2.Name = "lbNotice2"
        Me.lbNotice2.Size = New System.Drawing.Size(174, 18)
        Me.pnlUpdateInfo.Controls.Add(Me.lbUpdateInfo)
        Me.pnlUpdateInfo.Location = New System.Drawing.Point(8, 234)
        Me.pnlUpdateInfo.Name = "pnlUpdateInfo"
        Me.pnlUpdateInfo.Size = New System.Drawing.Size(174, 22)
        Me.lbUpdateInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbUpdateInfo.ForeColor = System.Drawing.Color.Red
        Me.lbUpdateInfo.Name = "lbUpdateInfo"
        Me.pnl업데이트알림.Controls.Add(Me.edNoticeContents)
        Me.pnl업데이트알림.Controls.Add(Me.lbNotice)
        Me.pnl업데이트알림.Location = New System.Drawing.Point(8, 260)
        Me.pnl업데이트알림.Name = "pnl업데이트알림"
        Me.pnl업데이트알림.Size = New System.Drawing.Size(174, 200)
        Me.lbNotice.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbNotice.Name = "lbNotice"
        Me.lbNotice.Size = New System.Drawing.Size(174, 20)
        Me.edNoticeContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edNoticeContents.Name = "edNoticeContents"
        Me.edNoticeContents.ReadOnly = True
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(3, 560)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.UltraLabel1)
        Me.Panel3.Controls.Add(Me.dt작업일자)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(620, 30)
        Me.UltraLabel1.Location = New System.Drawing.Point(8, 8)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel1.Text = "작업일자"
        Me.dt작업일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt작업일자.Location = New System.Drawing.Point(70, 4)
        Me.dt작업일자.Name = "dt작업일자"
        Me.dt작업일자.Size = New System.Drawing.Size(110, 21)
        '
        'pnl라이센스안내
        '
        Me.pnl라이센스안내.Controls.Add(Me.ed라이센스안내)
        Me.pnl라이센스안내.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl라이센스안내.Name = "pnl라이센스안내"
        Me.pnl라이센스안내.Size = New System.Drawing.Size(620, 60)
        Me.ed라이센스안내.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ed라이센스안내.Name = "ed라이센스안내"
        Me.ed라이센스안내.ReadOnly = True
        '
        'MainTabControl
        '
        Me.MainTabControl.Controls.Add(Me.UltraTabSharedControlsPage2)
        Me.MainTabControl.Controls.Add(Me.tp작업설정)
        Me.MainTabControl.Controls.Add(Me.tp사내게시판)
        Me.MainTabControl.Controls.Add(Me.tp작업상태)
        Me.MainTabControl.Controls.Add(Me.UltraTabPageControl1)
        Me.MainTabControl.Controls.Add(Me.tp작업통계)
        Me.MainTabControl.Controls.Add(Me.tp당일시재)
        Me.MainTabControl.Controls.Add(Me.tp인증키)
        Me.MainTabControl.Controls.Add(Me.tpDebug)
        Me.MainTabControl.Controls.Add(Me.tpTest)
        Me.MainTabControl.Controls.Add(Me.tpTest2)
        Me.MainTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTabControl.Name = "MainTabControl"
        Me.MainTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage2
        Me.MainTabControl.Size = New System.Drawing.Size(620, 470)
        UltraTab1.Key = "작업설정"
        UltraTab1.TabPage = Me.tp작업설정
        UltraTab1.Text = "작업설정"
        UltraTab2.Key = "사내게시판"
        UltraTab2.TabPage = Me.tp사내게시판
        UltraTab2.Text = "사내게시판"
        UltraTab3.Key = "작업상태"
        UltraTab3.TabPage = Me.tp작업상태
        UltraTab3.Text = "작업상태"
        UltraTab4.Key = "작업로그"
        UltraTab4.TabPage = Me.UltraTabPageControl1
        UltraTab4.Text = "작업로그"
        UltraTab5.Key = "작업통계"
        UltraTab5.TabPage = Me.tp작업통계
        UltraTab5.Text = "작업통계"
        UltraTab6.Key = "당일시재"
        UltraTab6.TabPage = Me.tp당일시재
        UltraTab6.Text = "당일시재"
        UltraTab7.Key = "인증키"
        UltraTab7.TabPage = Me.tp인증키
        UltraTab7.Text = "인증키"
        UltraTab8.Key = "debug"
        UltraTab8.TabPage = Me.tpDebug
        UltraTab8.Text = "debug"
        UltraTab9.Key = "test"
        UltraTab9.TabPage = Me.tpTest
        UltraTab9.Text = "test"
        UltraTab10.Key = "test2"
        UltraTab10.TabPage = Me.tpTest2
        UltraTab10.Text = "test2"
        Me.MainTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4, UltraTab5, UltraTab6, UltraTab7, UltraTab8, UltraTab9, UltraTab10})
        Me.UltraTabSharedControlsPage2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage2.Name = "UltraTabSharedControlsPage2"
        Me.UltraTabSharedControlsPage2.Size = New System.Drawing.Size(616, 446)
        '
        'tp작업설정
        '
        Me.tp작업설정.Controls.Add(Me.chk부가세포함매입단가)
        Me.tp작업설정.Controls.Add(Me.chk부가세포함매출단가)
        Me.tp작업설정.Controls.Add(Me.GroupBox3)
        Me.tp작업설정.Controls.Add(Me.GroupBox4)
        Me.tp작업설정.Controls.Add(Me.UltraLabel6)
        Me.tp작업설정.Controls.Add(Me.ed일반보고서프린터명)
        Me.tp작업설정.Controls.Add(Me.UltraLabel12)
        Me.tp작업설정.Controls.Add(Me.ed일반보고서글꼴이름)
        Me.tp작업설정.Controls.Add(Me.UltraLabel17)
        Me.tp작업설정.Controls.Add(Me.ed일반보고서글꼴크기)
        Me.tp작업설정.Controls.Add(Me.GroupBox1)
        Me.tp작업설정.Controls.Add(Me.GroupBox5)
        Me.tp작업설정.Location = New System.Drawing.Point(2, 21)
        Me.tp작업설정.Name = "tp작업설정"
        Me.tp작업설정.Size = New System.Drawing.Size(616, 446)
        Me.chk부가세포함매입단가.Location = New System.Drawing.Point(12, 10)
        Me.chk부가세포함매입단가.Name = "chk부가세포함매입단가"
        Me.chk부가세포함매입단가.Size = New System.Drawing.Size(180, 20)
        Me.chk부가세포함매입단가.Text = "부가세포함 매입단가"
        Me.chk부가세포함매출단가.Location = New System.Drawing.Point(200, 10)
        Me.chk부가세포함매출단가.Name = "chk부가세포함매출단가"
        Me.chk부가세포함매출단가.Size = New System.Drawing.Size(180, 20)
        Me.chk부가세포함매출단가.Text = "부가세포함 매출단가"
        Me.GroupBox3.Controls.Add(Me.UltraLabel7)
        Me.GroupBox3.Controls.Add(Me.ed거래명세서프린터명)
        Me.GroupBox3.Controls.Add(Me.UltraLabel13)
        Me.GroupBox3.Controls.Add(Me.ed거래명세서출력양식종류)
        Me.GroupBox3.Controls.Add(Me.chk거래명세서인감도장출력여부)
        Me.GroupBox3.Controls.Add(Me.chk거래명세서외상잔액표시여부)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 104)
        Me.GroupBox3.Text = "거래명세서"
        Me.UltraLabel7.Location = New System.Drawing.Point(10, 22)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(80, 18)
        Me.UltraLabel7.Text = "프린터명"
        Me.ed거래명세서프린터명.Location = New System.Drawing.Point(95, 20)
        Me.ed거래명세서프린터명.Name = "ed거래명세서프린터명"
        Me.ed거래명세서프린터명.Size = New System.Drawing.Size(255, 21)
        Me.UltraLabel13.Location = New System.Drawing.Point(10, 48)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(80, 18)
        Me.UltraLabel13.Text = "출력양식"
        Me.ed거래명세서출력양식종류.Location = New System.Drawing.Point(95, 46)
        Me.ed거래명세서출력양식종류.Name = "ed거래명세서출력양식종류"
        Me.ed거래명세서출력양식종류.Size = New System.Drawing.Size(255, 21)
        Me.chk거래명세서인감도장출력여부.Location = New System.Drawing.Point(10, 74)
        Me.chk거래명세서인감도장출력여부.Name = "chk거래명세서인감도장출력여부"
        Me.chk거래명세서인감도장출력여부.Size = New System.Drawing.Size(150, 20)
        Me.chk거래명세서인감도장출력여부.Text = "인감도장 출력"
        Me.chk거래명세서외상잔액표시여부.Location = New System.Drawing.Point(170, 74)
        Me.chk거래명세서외상잔액표시여부.Name = "chk거래명세서외상잔액표시여부"
        Me.chk거래명세서외상잔액표시여부.Size = New System.Drawing.Size(170, 20)
        Me.chk거래명세서외상잔액표시여부.Text = "외상잔액 표시"
        Me.GroupBox4.Controls.Add(Me.UltraLabel14)
        Me.GroupBox4.Controls.Add(Me.ed세금계산서프린터명)
        Me.GroupBox4.Controls.Add(Me.UltraLabel16)
        Me.GroupBox4.Controls.Add(Me.ed세금계산서기본품명)
        Me.GroupBox4.Controls.Add(Me.chk세금계산서인감도장출력여부)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 146)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(360, 104)
        Me.GroupBox4.Text = "세금계산서"
        Me.UltraLabel14.Location = New System.Drawing.Point(10, 22)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(80, 18)
        Me.UltraLabel14.Text = "프린터명"
        Me.ed세금계산서프린터명.Location = New System.Drawing.Point(95, 20)
        Me.ed세금계산서프린터명.Name = "ed세금계산서프린터명"
        Me.ed세금계산서프린터명.Size = New System.Drawing.Size(255, 21)
        Me.UltraLabel16.Location = New System.Drawing.Point(10, 48)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(80, 18)
        Me.UltraLabel16.Text = "기본품명"
        Me.ed세금계산서기본품명.Location = New System.Drawing.Point(95, 46)
        Me.ed세금계산서기본품명.Name = "ed세금계산서기본품명"
        Me.ed세금계산서기본품명.Size = New System.Drawing.Size(255, 21)
        Me.chk세금계산서인감도장출력여부.Location = New System.Drawing.Point(10, 74)
        Me.chk세금계산서인감도장출력여부.Name = "chk세금계산서인감도장출력여부"
        Me.chk세금계산서인감도장출력여부.Size = New System.Drawing.Size(150, 20)
        Me.chk세금계산서인감도장출력여부.Text = "인감도장 출력"
        Me.UltraLabel6.Location = New System.Drawing.Point(12, 262)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel6.Text = "보고서 프린터명"
        Me.ed일반보고서프린터명.Location = New System.Drawing.Point(117, 260)
        Me.ed일반보고서프린터명.Name = "ed일반보고서프린터명"
        Me.ed일반보고서프린터명.Size = New System.Drawing.Size(255, 21)
        Me.UltraLabel12.Location = New System.Drawing.Point(12, 288)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel12.Text = "보고서 글꼴"
        Me.ed일반보고서글꼴이름.Location = New System.Drawing.Point(117, 286)
        Me.ed일반보고서글꼴이름.Name = "ed일반보고서글꼴이름"
        Me.ed일반보고서글꼴이름.Size = New System.Drawing.Size(150, 21)
        Me.UltraLabel17.Location = New System.Drawing.Point(12, 314)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(100, 18)
        Me.UltraLabel17.Text = "글꼴 크기"
        Me.ed일반보고서글꼴크기.Location = New System.Drawing.Point(117, 312)
        Me.ed일반보고서글꼴크기.Name = "ed일반보고서글꼴크기"
        Me.ed일반보고서글꼴크기.Size = New System.Drawing.Size(60, 21)
        Me.GroupBox1.Controls.Add(Me.UltraLabel3)
        Me.GroupBox1.Controls.Add(Me.ed수량소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel2)
        Me.GroupBox1.Controls.Add(Me.ed단가소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel4)
        Me.GroupBox1.Controls.Add(Me.ed금액소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel15)
        Me.GroupBox1.Controls.Add(Me.ed계산서소수점)
        Me.GroupBox1.Controls.Add(Me.UltraLabel18)
        Me.GroupBox1.Location = New System.Drawing.Point(390, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 134)
        Me.GroupBox1.Text = "소수점 자릿수"
        Me.UltraLabel3.Location = New System.Drawing.Point(10, 22)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel3.Text = "수량"
        Me.ed수량소수점.Location = New System.Drawing.Point(75, 20)
        Me.ed수량소수점.Name = "ed수량소수점"
        Me.ed수량소수점.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel2.Location = New System.Drawing.Point(10, 48)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel2.Text = "단가"
        Me.ed단가소수점.Location = New System.Drawing.Point(75, 46)
        Me.ed단가소수점.Name = "ed단가소수점"
        Me.ed단가소수점.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel4.Location = New System.Drawing.Point(10, 74)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel4.Text = "금액"
        Me.ed금액소수점.Location = New System.Drawing.Point(75, 72)
        Me.ed금액소수점.Name = "ed금액소수점"
        Me.ed금액소수점.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel15.Location = New System.Drawing.Point(10, 100)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel15.Text = "계산서"
        Me.ed계산서소수점.Location = New System.Drawing.Point(75, 98)
        Me.ed계산서소수점.Name = "ed계산서소수점"
        Me.ed계산서소수점.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel18.Location = New System.Drawing.Point(135, 22)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(80, 18)
        Me.UltraLabel18.Text = "(자리)"
        Me.GroupBox5.Controls.Add(Me.UltraLabel8)
        Me.GroupBox5.Controls.Add(Me.lb서버상태)
        Me.GroupBox5.Controls.Add(Me.UltraLabel9)
        Me.GroupBox5.Controls.Add(Me.lb서버종류)
        Me.GroupBox5.Controls.Add(Me.UltraLabel10)
        Me.GroupBox5.Controls.Add(Me.lb서버버전)
        Me.GroupBox5.Controls.Add(Me.UltraLabel11)
        Me.GroupBox5.Controls.Add(Me.lb드라이버)
        Me.GroupBox5.Location = New System.Drawing.Point(390, 176)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 130)
        Me.GroupBox5.Text = "DB 서버"
        Me.UltraLabel8.Location = New System.Drawing.Point(10, 22)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(70, 18)
        Me.UltraLabel8.Text = "서버상태"
        Me.lb서버상태.Location = New System.Drawing.Point(85, 22)
        Me.lb서버상태.Name = "lb서버상태"
        Me.lb서버상태.Size = New System.Drawing.Size(125, 18)
        Me.UltraLabel9.Location = New System.Drawing.Point(10, 48)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(70, 18)
        Me.UltraLabel9.Text = "서버종류"
        Me.lb서버종류.Location = New System.Drawing.Point(85, 48)
        Me.lb서버종류.Name = "lb서버종류"
        Me.lb서버종류.Size = New System.Drawing.Size(125, 18)
        Me.UltraLabel10.Location = New System.Drawing.Point(10, 74)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(70, 18)
        Me.UltraLabel10.Text = "서버버전"
        Me.lb서버버전.Location = New System.Drawing.Point(85, 74)
        Me.lb서버버전.Name = "lb서버버전"
        Me.lb서버버전.Size = New System.Drawing.Size(125, 18)
        Me.UltraLabel11.Location = New System.Drawing.Point(10, 100)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(70, 18)
        Me.UltraLabel11.Text = "드라이버"
        Me.lb드라이버.Location = New System.Drawing.Point(85, 100)
        Me.lb드라이버.Name = "lb드라이버"
        Me.lb드라이버.Size = New System.Drawing.Size(125, 18)
        '
        'tp사내게시판
        '
        Me.tp사내게시판.Controls.Add(Me.spread사내게시판)
        Me.tp사내게시판.Controls.Add(Me.pnl사내게시판_제목)
        Me.tp사내게시판.Controls.Add(Me.pnl사내게시판_검색조건)
        Me.tp사내게시판.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp사내게시판.Name = "tp사내게시판"
        Me.tp사내게시판.Size = New System.Drawing.Size(616, 446)
        Me.spread사내게시판.ContextMenu = Me.ContextMenu1
        Me.spread사내게시판.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread사내게시판.Name = "spread사내게시판"
        Me.spread사내게시판.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread사내게시판_Sheet1})
        Me.spread사내게시판_Sheet1.Reset()
        Me.spread사내게시판_Sheet1.SheetName = "Sheet1"
        Me.spread사내게시판_Sheet1.ColumnCount = 15
        Me.spread사내게시판_Sheet1.RowCount = 0
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "ID"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "자료종류"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "등록일자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "등록시간"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "등록자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "대상자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "참조자"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "제목"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "내용"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "예정일시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "항상표시"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 11).Text = "완료"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 12).Text = "보류"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 13).Text = "취소"
        Me.spread사내게시판_Sheet1.ColumnHeader.Cells.Get(0, 14).Text = "폐기"
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label2)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.scb사내게시판_자료종류)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label4)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sdt사내게시판_시작일자)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label5)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sdt사내게시판_종료일자)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label6)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sed사내게시판_검색어)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.btn사내게시판_검색)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.Label7)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.sed사내게시판_자료개수)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_완료)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_보류)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_취소)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.schk사내게시판_폐기)
        Me.pnl사내게시판_검색조건.Controls.Add(Me.chk사내게시판_등록시간)
        Me.pnl사내게시판_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl사내게시판_검색조건.Name = "pnl사내게시판_검색조건"
        Me.pnl사내게시판_검색조건.Size = New System.Drawing.Size(616, 84)
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.Text = "자료종류"
        ValueListItem1.DataValue = "0"
        ValueListItem1.DisplayText = "전체"
        Me.scb사내게시판_자료종류.Items.Add(ValueListItem1)
        For Each s자료종류 As String In New String() {"1", "2", "3", "9"}
            Me.scb사내게시판_자료종류.Items.Add(New Infragistics.Win.ValueListItem With {.DataValue = s자료종류, .DisplayText = cls사내게시판.get자료종류명2(s자료종류)})
            Me.cb사내게시판_자료종류.Items.Add(New Infragistics.Win.ValueListItem With {.DataValue = s자료종류, .DisplayText = cls사내게시판.get자료종류명2(s자료종류)})
        Next
        Me.scb사내게시판_자료종류.Location = New System.Drawing.Point(66, 6)
        Me.scb사내게시판_자료종류.Name = "scb사내게시판_자료종류"
        Me.scb사내게시판_자료종류.Size = New System.Drawing.Size(100, 21)
        Me.Label4.Location = New System.Drawing.Point(176, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.Text = "기간"
        Me.sdt사내게시판_시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.sdt사내게시판_시작일자.Location = New System.Drawing.Point(210, 6)
        Me.sdt사내게시판_시작일자.Name = "sdt사내게시판_시작일자"
        Me.sdt사내게시판_시작일자.Size = New System.Drawing.Size(100, 21)
        Me.Label5.Location = New System.Drawing.Point(314, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 16)
        Me.Label5.Text = "~"
        Me.sdt사내게시판_종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.sdt사내게시판_종료일자.Location = New System.Drawing.Point(330, 6)
        Me.sdt사내게시판_종료일자.Name = "sdt사내게시판_종료일자"
        Me.sdt사내게시판_종료일자.Size = New System.Drawing.Size(100, 21)
        Me.Label6.Location = New System.Drawing.Point(8, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 16)
        Me.Label6.Text = "검색어"
        Me.sed사내게시판_검색어.Location = New System.Drawing.Point(66, 58)
        Me.sed사내게시판_검색어.Name = "sed사내게시판_검색어"
        Me.sed사내게시판_검색어.Size = New System.Drawing.Size(364, 21)
        Me.btn사내게시판_검색.Location = New System.Drawing.Point(440, 57)
        Me.btn사내게시판_검색.Name = "btn사내게시판_검색"
        Me.btn사내게시판_검색.Size = New System.Drawing.Size(70, 23)
        Me.btn사내게시판_검색.Text = "검색"
        Me.Label7.Location = New System.Drawing.Point(440, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.Text = "자료개수"
        Me.sed사내게시판_자료개수.Location = New System.Drawing.Point(498, 6)
        Me.sed사내게시판_자료개수.Name = "sed사내게시판_자료개수"
        Me.sed사내게시판_자료개수.Size = New System.Drawing.Size(60, 21)
        Me.schk사내게시판_완료.Location = New System.Drawing.Point(66, 32)
        Me.schk사내게시판_완료.Name = "schk사내게시판_완료"
        Me.schk사내게시판_완료.Size = New System.Drawing.Size(60, 20)
        Me.schk사내게시판_완료.Text = "완료"
        Me.schk사내게시판_보류.Location = New System.Drawing.Point(130, 32)
        Me.schk사내게시판_보류.Name = "schk사내게시판_보류"
        Me.schk사내게시판_보류.Size = New System.Drawing.Size(60, 20)
        Me.schk사내게시판_보류.Text = "보류"
        Me.schk사내게시판_취소.Location = New System.Drawing.Point(194, 32)
        Me.schk사내게시판_취소.Name = "schk사내게시판_취소"
        Me.schk사내게시판_취소.Size = New System.Drawing.Size(60, 20)
        Me.schk사내게시판_취소.Text = "취소"
        Me.schk사내게시판_폐기.Location = New System.Drawing.Point(258, 32)
        Me.schk사내게시판_폐기.Name = "schk사내게시판_폐기"
        Me.schk사내게시판_폐기.Size = New System.Drawing.Size(60, 20)
        Me.schk사내게시판_폐기.Text = "폐기"
        Me.chk사내게시판_등록시간.Location = New System.Drawing.Point(330, 32)
        Me.chk사내게시판_등록시간.Name = "chk사내게시판_등록시간"
        Me.chk사내게시판_등록시간.Size = New System.Drawing.Size(120, 20)
        Me.chk사내게시판_등록시간.Text = "등록시간 표시"
        Me.pnl사내게시판_제목.Controls.Add(Me.Label8)
        Me.pnl사내게시판_제목.Controls.Add(Me.cb사내게시판_자료종류)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label9)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_등록일자)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_등록시간)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label10)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_대상자)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label11)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_참조자)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_항상표시)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_완료여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_보류여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_취소여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.chk사내게시판_폐기여부)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label17)
        Me.pnl사내게시판_제목.Controls.Add(Me.dt사내게시판_예정일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label13)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_완료일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label14)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_폐기자)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label16)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_폐기일시)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label12)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_제목)
        Me.pnl사내게시판_제목.Controls.Add(Me.btn사내게시판_추가)
        Me.pnl사내게시판_제목.Controls.Add(Me.btn사내게시판_갱신)
        Me.pnl사내게시판_제목.Controls.Add(Me.Label15)
        Me.pnl사내게시판_제목.Controls.Add(Me.ed사내게시판_내용)
        Me.pnl사내게시판_제목.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl사내게시판_제목.Name = "pnl사내게시판_제목"
        Me.pnl사내게시판_제목.Size = New System.Drawing.Size(616, 200)
        Me.Label8.Location = New System.Drawing.Point(8, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.Text = "자료종류"
        Me.cb사내게시판_자료종류.Location = New System.Drawing.Point(66, 6)
        Me.cb사내게시판_자료종류.Name = "cb사내게시판_자료종류"
        Me.cb사내게시판_자료종류.Size = New System.Drawing.Size(100, 21)
        Me.Label9.Location = New System.Drawing.Point(176, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.Text = "등록일시"
        Me.dt사내게시판_등록일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt사내게시판_등록일자.Location = New System.Drawing.Point(234, 6)
        Me.dt사내게시판_등록일자.Name = "dt사내게시판_등록일자"
        Me.dt사내게시판_등록일자.Size = New System.Drawing.Size(100, 21)
        Me.dt사내게시판_등록시간.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dt사내게시판_등록시간.Location = New System.Drawing.Point(338, 6)
        Me.dt사내게시판_등록시간.Name = "dt사내게시판_등록시간"
        Me.dt사내게시판_등록시간.ShowUpDown = True
        Me.dt사내게시판_등록시간.Size = New System.Drawing.Size(90, 21)
        Me.Label10.Location = New System.Drawing.Point(440, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.Text = "대상자"
        Me.ed사내게시판_대상자.Location = New System.Drawing.Point(490, 6)
        Me.ed사내게시판_대상자.Name = "ed사내게시판_대상자"
        Me.ed사내게시판_대상자.Size = New System.Drawing.Size(100, 21)
        Me.Label11.Location = New System.Drawing.Point(440, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.Text = "참조자"
        Me.ed사내게시판_참조자.Location = New System.Drawing.Point(490, 32)
        Me.ed사내게시판_참조자.Name = "ed사내게시판_참조자"
        Me.ed사내게시판_참조자.Size = New System.Drawing.Size(100, 21)
        Me.chk사내게시판_항상표시.Location = New System.Drawing.Point(8, 32)
        Me.chk사내게시판_항상표시.Name = "chk사내게시판_항상표시"
        Me.chk사내게시판_항상표시.Size = New System.Drawing.Size(80, 20)
        Me.chk사내게시판_항상표시.Text = "항상표시"
        Me.chk사내게시판_완료여부.Location = New System.Drawing.Point(92, 32)
        Me.chk사내게시판_완료여부.Name = "chk사내게시판_완료여부"
        Me.chk사내게시판_완료여부.Size = New System.Drawing.Size(60, 20)
        Me.chk사내게시판_완료여부.Text = "완료"
        Me.chk사내게시판_보류여부.Location = New System.Drawing.Point(156, 32)
        Me.chk사내게시판_보류여부.Name = "chk사내게시판_보류여부"
        Me.chk사내게시판_보류여부.Size = New System.Drawing.Size(60, 20)
        Me.chk사내게시판_보류여부.Text = "보류"
        Me.chk사내게시판_취소여부.Location = New System.Drawing.Point(220, 32)
        Me.chk사내게시판_취소여부.Name = "chk사내게시판_취소여부"
        Me.chk사내게시판_취소여부.Size = New System.Drawing.Size(60, 20)
        Me.chk사내게시판_취소여부.Text = "취소"
        Me.chk사내게시판_폐기여부.Location = New System.Drawing.Point(284, 32)
        Me.chk사내게시판_폐기여부.Name = "chk사내게시판_폐기여부"
        Me.chk사내게시판_폐기여부.Size = New System.Drawing.Size(60, 20)
        Me.chk사내게시판_폐기여부.Text = "폐기"
        Me.Label17.Location = New System.Drawing.Point(8, 62)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 16)
        Me.Label17.Text = "예정일시"
        Me.dt사내게시판_예정일시.CustomFormat = "yyyy-MM-dd HH:mm"
        Me.dt사내게시판_예정일시.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dt사내게시판_예정일시.Location = New System.Drawing.Point(66, 58)
        Me.dt사내게시판_예정일시.Name = "dt사내게시판_예정일시"
        Me.dt사내게시판_예정일시.Size = New System.Drawing.Size(150, 21)
        Me.Label13.Location = New System.Drawing.Point(226, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.Text = "완료일시"
        Me.ed사내게시판_완료일시.Location = New System.Drawing.Point(284, 58)
        Me.ed사내게시판_완료일시.Name = "ed사내게시판_완료일시"
        Me.ed사내게시판_완료일시.Size = New System.Drawing.Size(130, 21)
        Me.Label14.Location = New System.Drawing.Point(440, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 16)
        Me.Label14.Text = "폐기자"
        Me.ed사내게시판_폐기자.Location = New System.Drawing.Point(490, 58)
        Me.ed사내게시판_폐기자.Name = "ed사내게시판_폐기자"
        Me.ed사내게시판_폐기자.Size = New System.Drawing.Size(100, 21)
        Me.Label16.Location = New System.Drawing.Point(432, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.Text = "폐기일시"
        Me.ed사내게시판_폐기일시.Location = New System.Drawing.Point(490, 84)
        Me.ed사내게시판_폐기일시.Name = "ed사내게시판_폐기일시"
        Me.ed사내게시판_폐기일시.Size = New System.Drawing.Size(116, 21)
        Me.Label12.Location = New System.Drawing.Point(8, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.Text = "제목"
        Me.ed사내게시판_제목.Location = New System.Drawing.Point(66, 84)
        Me.ed사내게시판_제목.Name = "ed사내게시판_제목"
        Me.ed사내게시판_제목.Size = New System.Drawing.Size(360, 21)
        Me.btn사내게시판_추가.Location = New System.Drawing.Point(490, 110)
        Me.btn사내게시판_추가.Name = "btn사내게시판_추가"
        Me.btn사내게시판_추가.Size = New System.Drawing.Size(70, 23)
        Me.btn사내게시판_추가.Text = "추가"
        Me.btn사내게시판_갱신.Location = New System.Drawing.Point(490, 139)
        Me.btn사내게시판_갱신.Name = "btn사내게시판_갱신"
        Me.btn사내게시판_갱신.Size = New System.Drawing.Size(70, 23)
        Me.btn사내게시판_갱신.Text = "갱신"
        Me.Label15.Location = New System.Drawing.Point(8, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.Text = "내용"
        Me.ed사내게시판_내용.Location = New System.Drawing.Point(66, 110)
        Me.ed사내게시판_내용.Name = "ed사내게시판_내용"
        Me.ed사내게시판_내용.Size = New System.Drawing.Size(360, 84)
        '
        'tp작업상태
        '
        Me.tp작업상태.Controls.Add(Me.spread작업상태)
        Me.tp작업상태.Controls.Add(Me.pnl작업상태_검색조건)
        Me.tp작업상태.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp작업상태.Name = "tp작업상태"
        Me.tp작업상태.Size = New System.Drawing.Size(616, 446)
        Me.spread작업상태.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업상태.Name = "spread작업상태"
        Me.spread작업상태.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업상태_Sheet1})
        Me.spread작업상태_Sheet1.Reset()
        Me.spread작업상태_Sheet1.SheetName = "Sheet1"
        Me.spread작업상태_Sheet1.ColumnCount = 7
        Me.spread작업상태_Sheet1.RowCount = 0
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "컴퓨터명"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "IP주소"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "사용자아이디"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "화면ID"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "작업내용"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "작업일시"
        Me.spread작업상태_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "접속일시"
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label18)
        Me.pnl작업상태_검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label19)
        Me.pnl작업상태_검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label3)
        Me.pnl작업상태_검색조건.Controls.Add(Me.ed검색어)
        Me.pnl작업상태_검색조건.Controls.Add(Me.btn검색)
        Me.pnl작업상태_검색조건.Controls.Add(Me.Label1)
        Me.pnl작업상태_검색조건.Controls.Add(Me.lbClientName)
        Me.pnl작업상태_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl작업상태_검색조건.Name = "pnl작업상태_검색조건"
        Me.pnl작업상태_검색조건.Size = New System.Drawing.Size(616, 56)
        Me.Label18.Location = New System.Drawing.Point(8, 10)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 16)
        Me.Label18.Text = "기간"
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자.Location = New System.Drawing.Point(46, 6)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(110, 21)
        Me.Label19.Location = New System.Drawing.Point(160, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(14, 16)
        Me.Label19.Text = "~"
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자.Location = New System.Drawing.Point(176, 6)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(110, 21)
        Me.Label3.Location = New System.Drawing.Point(296, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.Text = "검색어"
        Me.ed검색어.Location = New System.Drawing.Point(346, 6)
        Me.ed검색어.Name = "ed검색어"
        Me.ed검색어.Size = New System.Drawing.Size(150, 21)
        Me.btn검색.Location = New System.Drawing.Point(502, 5)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(70, 23)
        Me.btn검색.Text = "검색"
        Me.Label1.Location = New System.Drawing.Point(8, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.Text = "클라이언트"
        Me.lbClientName.Location = New System.Drawing.Point(74, 34)
        Me.lbClientName.Name = "lbClientName"
        Me.lbClientName.Size = New System.Drawing.Size(530, 16)
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.spread작업로그)
        Me.UltraTabPageControl1.Controls.Add(Me.Splitter3)
        Me.UltraTabPageControl1.Controls.Add(Me.ed작업내용_작업로그)
        Me.UltraTabPageControl1.Controls.Add(Me.pnl작업로그_검색조건)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(616, 446)
        Me.spread작업로그.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업로그.Name = "spread작업로그"
        Me.spread작업로그.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업로그_Sheet1})
        Me.spread작업로그_Sheet1.Reset()
        Me.spread작업로그_Sheet1.SheetName = "Sheet1"
        Me.spread작업로그_Sheet1.ColumnCount = 6
        Me.spread작업로그_Sheet1.RowCount = 0
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "등록일시"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "사용자아이디"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "컴퓨터명"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "화면ID"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "제목"
        Me.spread작업로그_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "내용"
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(616, 3)
        Me.ed작업내용_작업로그.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ed작업내용_작업로그.Name = "ed작업내용_작업로그"
        Me.ed작업내용_작업로그.ReadOnly = True
        Me.ed작업내용_작업로그.Size = New System.Drawing.Size(616, 80)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label23)
        Me.pnl작업로그_검색조건.Controls.Add(Me.dt시작일자_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label26)
        Me.pnl작업로그_검색조건.Controls.Add(Me.dt종료일자_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label27)
        Me.pnl작업로그_검색조건.Controls.Add(Me.ed검색어_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.btn검색_작업로그)
        Me.pnl작업로그_검색조건.Controls.Add(Me.Label20)
        Me.pnl작업로그_검색조건.Controls.Add(Me.ed최대개수_작업로그)
        Me.pnl작업로그_검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl작업로그_검색조건.Name = "pnl작업로그_검색조건"
        Me.pnl작업로그_검색조건.Size = New System.Drawing.Size(616, 34)
        Me.Label23.Location = New System.Drawing.Point(8, 10)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(36, 16)
        Me.Label23.Text = "기간"
        Me.dt시작일자_작업로그.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt시작일자_작업로그.Location = New System.Drawing.Point(46, 6)
        Me.dt시작일자_작업로그.Name = "dt시작일자_작업로그"
        Me.dt시작일자_작업로그.Size = New System.Drawing.Size(110, 21)
        Me.Label26.Location = New System.Drawing.Point(160, 10)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 16)
        Me.Label26.Text = "~"
        Me.dt종료일자_작업로그.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dt종료일자_작업로그.Location = New System.Drawing.Point(176, 6)
        Me.dt종료일자_작업로그.Name = "dt종료일자_작업로그"
        Me.dt종료일자_작업로그.Size = New System.Drawing.Size(110, 21)
        Me.Label27.Location = New System.Drawing.Point(296, 10)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(48, 16)
        Me.Label27.Text = "검색어"
        Me.ed검색어_작업로그.Location = New System.Drawing.Point(346, 6)
        Me.ed검색어_작업로그.Name = "ed검색어_작업로그"
        Me.ed검색어_작업로그.Size = New System.Drawing.Size(150, 21)
        Me.btn검색_작업로그.Location = New System.Drawing.Point(502, 5)
        Me.btn검색_작업로그.Name = "btn검색_작업로그"
        Me.btn검색_작업로그.Size = New System.Drawing.Size(70, 23)
        Me.btn검색_작업로그.Text = "검색"
        Me.Label20.Location = New System.Drawing.Point(584, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 16)
        Me.Label20.Text = "최대개수"
        Me.ed최대개수_작업로그.Location = New System.Drawing.Point(642, 6)
        Me.ed최대개수_작업로그.Name = "ed최대개수_작업로그"
        Me.ed최대개수_작업로그.Size = New System.Drawing.Size(60, 21)
        '
        'tp작업통계
        '
        Me.tp작업통계.Controls.Add(Me.spread작업통계)
        Me.tp작업통계.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp작업통계.Name = "tp작업통계"
        Me.tp작업통계.Size = New System.Drawing.Size(616, 446)
        Me.spread작업통계.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread작업통계.Name = "spread작업통계"
        Me.spread작업통계.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread작업통계_Sheet1})
        Me.spread작업통계_Sheet1.Reset()
        Me.spread작업통계_Sheet1.SheetName = "Sheet1"
        Me.spread작업통계_Sheet1.ColumnCount = 6
        Me.spread작업통계_Sheet1.RowCount = 14
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "건수"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "전일 건수"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "전일 금액"
        Me.spread작업통계_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "증감"
        Me.spread작업통계_Sheet1.Cells.Get(0, 0).Text = "입금전표"
        Me.spread작업통계_Sheet1.Cells.Get(1, 0).Text = "출금전표"
        Me.spread작업통계_Sheet1.Cells.Get(2, 0).Text = "매입전표"
        Me.spread작업통계_Sheet1.Cells.Get(3, 0).Text = "매출전표"
        Me.spread작업통계_Sheet1.Cells.Get(4, 0).Text = "AS선출고전표"
        Me.spread작업통계_Sheet1.Cells.Get(5, 0).Text = "데모위탁전표"
        Me.spread작업통계_Sheet1.Cells.Get(6, 0).Text = "판매위탁전표"
        Me.spread작업통계_Sheet1.Cells.Get(7, 0).Text = "데모수탁전표"
        Me.spread작업통계_Sheet1.Cells.Get(8, 0).Text = "판매수탁전표"
        Me.spread작업통계_Sheet1.Cells.Get(9, 0).Text = "전표입력개수"
        Me.spread작업통계_Sheet1.Cells.Get(10, 0).Text = "전표수정개수"
        Me.spread작업통계_Sheet1.Cells.Get(11, 0).Text = "전표폐기개수"
        Me.spread작업통계_Sheet1.Cells.Get(12, 0).Text = "등록고객수"
        Me.spread작업통계_Sheet1.Cells.Get(13, 0).Text = "등록상품개수"
        '
        'tp당일시재
        '
        Me.tp당일시재.Controls.Add(Me.spread시재)
        Me.tp당일시재.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp당일시재.Name = "tp당일시재"
        Me.tp당일시재.Size = New System.Drawing.Size(616, 446)
        Me.spread시재.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread시재.Name = "spread시재"
        Me.spread시재.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread시재_Sheet1})
        Me.spread시재_Sheet1.Reset()
        Me.spread시재_Sheet1.SheetName = "Sheet1"
        Me.spread시재_Sheet1.ColumnCount = 5
        Me.spread시재_Sheet1.RowCount = 29
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "당일"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "전일"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "증감"
        Me.spread시재_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "비고"
        Me.spread시재_Sheet1.Cells.Get(0, 0).Text = "현금잔액"
        Me.spread시재_Sheet1.Cells.Get(1, 0).Text = "은행잔액"
        Me.spread시재_Sheet1.Cells.Get(2, 0).Text = "외상매출금잔액"
        Me.spread시재_Sheet1.Cells.Get(3, 0).Text = "카드미입금액"
        Me.spread시재_Sheet1.Cells.Get(4, 0).Text = "받을어음"
        Me.spread시재_Sheet1.Cells.Get(5, 0).Text = "단기대여금"
        Me.spread시재_Sheet1.Cells.Get(6, 0).Text = "기타당좌자산"
        Me.spread시재_Sheet1.Cells.Get(7, 0).Text = "당좌자산합계"
        Me.spread시재_Sheet1.Cells.Get(8, 0).Text = "재고자산"
        Me.spread시재_Sheet1.Cells.Get(9, 0).Text = "고정자산"
        Me.spread시재_Sheet1.Cells.Get(10, 0).Text = "이연자산"
        Me.spread시재_Sheet1.Cells.Get(11, 0).Text = "자산총계"
        Me.spread시재_Sheet1.Cells.Get(12, 0).Text = "외상매입금"
        Me.spread시재_Sheet1.Cells.Get(13, 0).Text = "지급어음"
        Me.spread시재_Sheet1.Cells.Get(14, 0).Text = "미지급금"
        Me.spread시재_Sheet1.Cells.Get(15, 0).Text = "단기차입금"
        Me.spread시재_Sheet1.Cells.Get(16, 0).Text = "선수금"
        Me.spread시재_Sheet1.Cells.Get(17, 0).Text = "예수금"
        Me.spread시재_Sheet1.Cells.Get(18, 0).Text = "가수금"
        Me.spread시재_Sheet1.Cells.Get(19, 0).Text = "기타유동부채"
        Me.spread시재_Sheet1.Cells.Get(20, 0).Text = "유동부채합계"
        Me.spread시재_Sheet1.Cells.Get(21, 0).Text = "고정부채"
        Me.spread시재_Sheet1.Cells.Get(22, 0).Text = "부채총계"
        Me.spread시재_Sheet1.Cells.Get(23, 0).Text = "자본금"
        Me.spread시재_Sheet1.Cells.Get(24, 0).Text = "자본잉여금"
        Me.spread시재_Sheet1.Cells.Get(25, 0).Text = "이익잉여금"
        Me.spread시재_Sheet1.Cells.Get(26, 0).Text = "자본조정"
        Me.spread시재_Sheet1.Cells.Get(27, 0).Text = "자본총계"
        Me.spread시재_Sheet1.Cells.Get(28, 0).Text = "부채와자본총계"
        '
        'tp인증키
        '
        Me.tp인증키.Controls.Add(Me.UltraLabel5)
        Me.tp인증키.Controls.Add(Me.ed인증키)
        Me.tp인증키.Controls.Add(Me.btn인증키확인)
        Me.tp인증키.Controls.Add(Me.lb인증키설명)
        Me.tp인증키.Controls.Add(Me.llb인증키요청)
        Me.tp인증키.Location = New System.Drawing.Point(-10000, -10000)
        Me.tp인증키.Name = "tp인증키"
        Me.tp인증키.Size = New System.Drawing.Size(616, 446)
        Me.UltraLabel5.Location = New System.Drawing.Point(12, 14)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(60, 18)
        Me.UltraLabel5.Text = "인증키"
        Me.ed인증키.Location = New System.Drawing.Point(75, 12)
        Me.ed인증키.Name = "ed인증키"
        Me.ed인증키.Size = New System.Drawing.Size(360, 21)
        Me.btn인증키확인.Location = New System.Drawing.Point(445, 11)
        Me.btn인증키확인.Name = "btn인증키확인"
        Me.btn인증키확인.Size = New System.Drawing.Size(100, 23)
        Me.btn인증키확인.Text = "인증키 확인"
        Me.lb인증키설명.Location = New System.Drawing.Point(12, 44)
        Me.lb인증키설명.Name = "lb인증키설명"
        Me.lb인증키설명.Size = New System.Drawing.Size(533, 36)
        Me.lb인증키설명.Text = "인증키가 등록되지 않으면 일부 기능이 제한됩니다."
        Me.llb인증키요청.Location = New System.Drawing.Point(12, 86)
        Me.llb인증키요청.Name = "llb인증키요청"
        Me.llb인증키요청.Size = New System.Drawing.Size(120, 18)
        Me.llb인증키요청.Text = "인증키 요청"
        '
        'tpDebug
        '
        Me.tpDebug.Controls.Add(Me.lboDebug)
        Me.tpDebug.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpDebug.Name = "tpDebug"
        Me.tpDebug.Size = New System.Drawing.Size(616, 446)
        Me.lboDebug.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lboDebug.Name = "lboDebug"
        '
        'tpTest
        '
        Me.tpTest.Controls.Add(Me.RequestCheckButton)
        Me.tpTest.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTest.Name = "tpTest"
        Me.tpTest.Size = New System.Drawing.Size(616, 446)
        Me.RequestCheckButton.Location = New System.Drawing.Point(12, 12)
        Me.RequestCheckButton.Name = "RequestCheckButton"
        Me.RequestCheckButton.Size = New System.Drawing.Size(120, 25)
        Me.RequestCheckButton.Text = "요청 확인"
        '
        'tpTest2
        '
        Me.tpTest2.Controls.Add(Me.btnRQLOGOUT)
        Me.tpTest2.Location = New System.Drawing.Point(-10000, -10000)
        Me.tpTest2.Name = "tpTest2"
        Me.tpTest2.Size = New System.Drawing.Size(616, 446)
        Me.btnRQLOGOUT.Location = New System.Drawing.Point(12, 12)
        Me.btnRQLOGOUT.Name = "btnRQLOGOUT"
        Me.btnRQLOGOUT.Size = New System.Drawing.Size(120, 25)
        Me.btnRQLOGOUT.Text = "로그아웃 요청"
        '
        'frmMain
        '
        Me.ClientSize = New System.Drawing.Size(976, 610)
        Me.Controls.Add(Me.MainTabControl)
        Me.Controls.Add(Me.pnl라이센스안내)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ExplorerBar)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmMain_Toolbars_Dock_Area_Top)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "telreno"
        CType(Me.ToolbarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
