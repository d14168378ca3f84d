Partial Class SettlementReportForm
    Inherits System.Windows.Forms.Form

    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NumberCellType1 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType2 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType3 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType4 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType5 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType6 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType7 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType8 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType9 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType10 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType11 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType12 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType13 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType14 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType15 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType16 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType17 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType18 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType19 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType20 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType21 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType22 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType23 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType24 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType25 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType26 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType27 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType28 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType29 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType30 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType31 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType32 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType33 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType34 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType35 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType36 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType37 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType38 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType39 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType40 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType41 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType42 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType43 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType44 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType45 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType46 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType47 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType48 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType49 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType50 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType51 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType52 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType53 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType54 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType55 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType56 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType57 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType58 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType59 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType60 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType61 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType62 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType63 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType64 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType65 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType66 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType67 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType68 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType69 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType70 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType71 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType72 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType73 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType74 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType75 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType76 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType77 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType78 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType79 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType80 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType81 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType82 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType83 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType84 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType85 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType86 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType87 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType88 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType89 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType90 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType91 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType92 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType93 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType94 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType95 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType96 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType97 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType98 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType99 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType100 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType101 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType102 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType103 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType104 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType105 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType106 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType107 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType108 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType109 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType110 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType111 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType112 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType113 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType114 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType115 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType116 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType117 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType118 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType119 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType120 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType121 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType122 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType123 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType124 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType125 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType126 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType127 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType128 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType129 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType130 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType131 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType132 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType133 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType134 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType135 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType136 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType137 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType138 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType139 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType140 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType141 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType142 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType143 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType144 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType145 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType146 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType147 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType148 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType149 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType150 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType151 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType152 As New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim CheckBoxCellType1 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SettlementReportForm))
        Dim CheckBoxCellType2 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType3 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType4 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CheckBoxCellType5 As New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim TextCellType1 As New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder26 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder27 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder28 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder29 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder30 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder31 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder32 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder33 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder34 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder35 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder36 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder37 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder38 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder39 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder40 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder41 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder42 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder43 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder44 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder45 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder46 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder47 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder48 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder49 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder50 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder51 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder52 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder53 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder54 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder55 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder56 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder57 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder58 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder59 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder60 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder61 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder62 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder63 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder64 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder65 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder66 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder67 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder68 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder69 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder70 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder71 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder72 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder73 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder74 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder75 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder76 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder77 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder78 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder79 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder80 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder81 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder82 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder83 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder84 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(11, FarPoint.Win.ComplexBorderSideStyle)))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("utbm1")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("새로고치기")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("매출원가재계산")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("엑셀파일로저장")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("인쇄")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("닫기")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("미리보기")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnl검색조건 = New System.Windows.Forms.Panel()
        Me.ed명칭 = New System.Windows.Forms.TextBox()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.rb일 = New System.Windows.Forms.RadioButton()
        Me.dt시작일자 = New System.Windows.Forms.DateTimePicker()
        Me.lb기준일자 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lb전표개수 = New System.Windows.Forms.Label()
        Me.rb월 = New System.Windows.Forms.RadioButton()
        Me.dt종료일자 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rb기간 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.spread결산 = New FarPoint.Win.Spread.FpSpread()
        Me.spread결산_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.pm시재인쇄 = New System.Windows.Forms.MenuItem()
        Me.pm엑셀파일로저장 = New System.Windows.Forms.MenuItem()
        Me.MainStatusBar = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.spread결산인쇄 = New FarPoint.Win.Spread.FpSpread()
        Me.spread결산인쇄_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frm2510_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frm2510_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.UltraPrintDocument1 = New Infragistics.Win.Printing.UltraPrintDocument(Me.components)
        Me.pnl검색조건.SuspendLayout()
        CType(Me.spread결산, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산인쇄, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spread결산인쇄_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl검색조건
        '
        Me.pnl검색조건.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl검색조건.Controls.Add(Me.ed명칭)
        Me.pnl검색조건.Controls.Add(Me.btn검색)
        Me.pnl검색조건.Controls.Add(Me.rb일)
        Me.pnl검색조건.Controls.Add(Me.dt시작일자)
        Me.pnl검색조건.Controls.Add(Me.lb기준일자)
        Me.pnl검색조건.Controls.Add(Me.Label2)
        Me.pnl검색조건.Controls.Add(Me.lb전표개수)
        Me.pnl검색조건.Controls.Add(Me.rb월)
        Me.pnl검색조건.Controls.Add(Me.dt종료일자)
        Me.pnl검색조건.Controls.Add(Me.Label1)
        Me.pnl검색조건.Controls.Add(Me.rb기간)
        Me.pnl검색조건.Controls.Add(Me.Label3)
        Me.pnl검색조건.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl검색조건.Location = New System.Drawing.Point(0, 27)
        Me.pnl검색조건.Name = "pnl검색조건"
        Me.pnl검색조건.Size = New System.Drawing.Size(1004, 33)
        Me.pnl검색조건.TabIndex = 1
        '
        'ed명칭
        '
        Me.ed명칭.Location = New System.Drawing.Point(220, 4)
        Me.ed명칭.Name = "ed명칭"
        Me.ed명칭.Size = New System.Drawing.Size(64, 21)
        Me.ed명칭.TabIndex = 7
        Me.ed명칭.Text = "TextBox1"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn검색.Location = New System.Drawing.Point(568, 4)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(75, 24)
        Me.btn검색.TabIndex = 10
        Me.btn검색.Text = "검색"
        Me.ToolTip1.SetToolTip(Me.btn검색, "검색작업을 실행합니다.")
        '
        'rb일
        '
        Me.rb일.Location = New System.Drawing.Point(12, 4)
        Me.rb일.Name = "rb일"
        Me.rb일.Size = New System.Drawing.Size(48, 20)
        Me.rb일.TabIndex = 4
        Me.rb일.Text = "일간"
        '
        'dt시작일자
        '
        Me.dt시작일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt시작일자.Location = New System.Drawing.Point(356, 4)
        Me.dt시작일자.Name = "dt시작일자"
        Me.dt시작일자.Size = New System.Drawing.Size(96, 21)
        Me.dt시작일자.TabIndex = 8
        '
        'lb기준일자
        '
        Me.lb기준일자.Location = New System.Drawing.Point(296, 8)
        Me.lb기준일자.Name = "lb기준일자"
        Me.lb기준일자.Size = New System.Drawing.Size(60, 16)
        Me.lb기준일자.TabIndex = 0
        Me.lb기준일자.Text = "검색기간:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(652, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "전표개수:"
        '
        'lb전표개수
        '
        Me.lb전표개수.Location = New System.Drawing.Point(716, 8)
        Me.lb전표개수.Name = "lb전표개수"
        Me.lb전표개수.Size = New System.Drawing.Size(56, 16)
        Me.lb전표개수.TabIndex = 0
        '
        'rb월
        '
        Me.rb월.Location = New System.Drawing.Point(64, 4)
        Me.rb월.Name = "rb월"
        Me.rb월.Size = New System.Drawing.Size(48, 20)
        Me.rb월.TabIndex = 5
        Me.rb월.Text = "월간"
        '
        'dt종료일자
        '
        Me.dt종료일자.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dt종료일자.Location = New System.Drawing.Point(468, 4)
        Me.dt종료일자.Name = "dt종료일자"
        Me.dt종료일자.Size = New System.Drawing.Size(96, 21)
        Me.dt종료일자.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(452, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "~"
        '
        'rb기간
        '
        Me.rb기간.Location = New System.Drawing.Point(116, 4)
        Me.rb기간.Name = "rb기간"
        Me.rb기간.Size = New System.Drawing.Size(48, 20)
        Me.rb기간.TabIndex = 4
        Me.rb기간.Text = "기간"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(180, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "명칭:"
        '
        'spread결산
        '
        Me.spread결산.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spread결산.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.spread결산.Location = New System.Drawing.Point(0, 60)
        Me.spread결산.Name = "spread결산"
        Me.spread결산.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread결산_Sheet1})
        Me.spread결산.Size = New System.Drawing.Size(1004, 647)
        Me.spread결산.TabIndex = 2
        Me.spread결산.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'spread결산_Sheet1
        '
        Me.spread결산_Sheet1.Reset()
        Me.spread결산_Sheet1.ColumnCount = 11
        Me.spread결산_Sheet1.RowCount = 52
        Me.spread결산_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(0, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(0, 0).Text = "상품 매입계"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 999999999999.99R
        NumberCellType1.MinimumValue = -999999999999.99R
        NumberCellType1.Separator = ","
        NumberCellType1.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 1).CellType = NumberCellType1
        Me.spread결산_Sheet1.Cells.Get(0, 1).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(0, 1).Text = "12,345,678,901"
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.MaximumValue = 999999999999.99R
        NumberCellType2.MinimumValue = -999999999999.99R
        NumberCellType2.Separator = ","
        NumberCellType2.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 2).CellType = NumberCellType2
        Me.spread결산_Sheet1.Cells.Get(0, 2).Text = "123,456,789,012"
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.MaximumValue = 999999999999.99R
        NumberCellType3.MinimumValue = -999999999999.99R
        NumberCellType3.Separator = ","
        NumberCellType3.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 3).CellType = NumberCellType3
        Me.spread결산_Sheet1.Cells.Get(0, 3).Text = "12,345,678,901"
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.MaximumValue = 999999999999.99R
        NumberCellType4.MinimumValue = -999999999999.99R
        NumberCellType4.Separator = ","
        NumberCellType4.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 4).CellType = NumberCellType4
        Me.spread결산_Sheet1.Cells.Get(0, 4).Text = "123,456,789,012"
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.MaximumValue = 999999999999.99R
        NumberCellType5.MinimumValue = -999999999999.99R
        NumberCellType5.Separator = ","
        NumberCellType5.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 5).CellType = NumberCellType5
        Me.spread결산_Sheet1.Cells.Get(0, 5).Text = "123,456,789,012"
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.MaximumValue = 999999999999.99R
        NumberCellType6.MinimumValue = -999999999999.99R
        NumberCellType6.Separator = ","
        NumberCellType6.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 6).CellType = NumberCellType6
        Me.spread결산_Sheet1.Cells.Get(0, 6).Text = "123,456,789,012"
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.MaximumValue = 999999999999.99R
        NumberCellType7.MinimumValue = -999999999999.99R
        NumberCellType7.Separator = ","
        NumberCellType7.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 7).CellType = NumberCellType7
        Me.spread결산_Sheet1.Cells.Get(0, 7).Text = "123,456,789,012"
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.MaximumValue = 999999999999.99R
        NumberCellType8.MinimumValue = -999999999999.99R
        NumberCellType8.Separator = ","
        NumberCellType8.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(0, 8).CellType = NumberCellType8
        Me.spread결산_Sheet1.Cells.Get(0, 8).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(1, 0).Locked = False
        Me.spread결산_Sheet1.Cells.Get(1, 0).Text = "상품 매출계"
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.MaximumValue = 999999999999.99R
        NumberCellType9.MinimumValue = -999999999999.99R
        NumberCellType9.Separator = ","
        NumberCellType9.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 1).CellType = NumberCellType9
        Me.spread결산_Sheet1.Cells.Get(1, 1).ForeColor = System.Drawing.Color.Red
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.MaximumValue = 999999999999.99R
        NumberCellType10.MinimumValue = -999999999999.99R
        NumberCellType10.Separator = ","
        NumberCellType10.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 2).CellType = NumberCellType10
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.MaximumValue = 999999999999.99R
        NumberCellType11.MinimumValue = -999999999999.99R
        NumberCellType11.Separator = ","
        NumberCellType11.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 3).CellType = NumberCellType11
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.MaximumValue = 999999999999.99R
        NumberCellType12.MinimumValue = -999999999999.99R
        NumberCellType12.Separator = ","
        NumberCellType12.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 4).CellType = NumberCellType12
        NumberCellType13.DecimalPlaces = 0
        NumberCellType13.MaximumValue = 999999999999.99R
        NumberCellType13.MinimumValue = -999999999999.99R
        NumberCellType13.Separator = ","
        NumberCellType13.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 5).CellType = NumberCellType13
        NumberCellType14.DecimalPlaces = 0
        NumberCellType14.MaximumValue = 999999999999.99R
        NumberCellType14.MinimumValue = -999999999999.99R
        NumberCellType14.Separator = ","
        NumberCellType14.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 6).CellType = NumberCellType14
        NumberCellType15.DecimalPlaces = 0
        NumberCellType15.MaximumValue = 999999999999.99R
        NumberCellType15.MinimumValue = -999999999999.99R
        NumberCellType15.Separator = ","
        NumberCellType15.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 7).CellType = NumberCellType15
        NumberCellType16.DecimalPlaces = 0
        NumberCellType16.MaximumValue = 999999999999.99R
        NumberCellType16.MinimumValue = -999999999999.99R
        NumberCellType16.Separator = ","
        NumberCellType16.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(1, 8).CellType = NumberCellType16
        Me.spread결산_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(2, 0).ForeColor = System.Drawing.Color.Green
        Me.spread결산_Sheet1.Cells.Get(2, 0).Text = "상품 매출원가"
        NumberCellType17.DecimalPlaces = 0
        NumberCellType17.MaximumValue = 999999999999.99R
        NumberCellType17.MinimumValue = -999999999999.99R
        NumberCellType17.Separator = ","
        NumberCellType17.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 1).CellType = NumberCellType17
        Me.spread결산_Sheet1.Cells.Get(2, 1).ForeColor = System.Drawing.Color.Blue
        NumberCellType18.DecimalPlaces = 0
        NumberCellType18.MaximumValue = 999999999999.99R
        NumberCellType18.MinimumValue = -999999999999.99R
        NumberCellType18.Separator = ","
        NumberCellType18.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 2).CellType = NumberCellType18
        Me.spread결산_Sheet1.Cells.Get(2, 2).ForeColor = System.Drawing.Color.Blue
        NumberCellType19.DecimalPlaces = 0
        NumberCellType19.MaximumValue = 999999999999.99R
        NumberCellType19.MinimumValue = -999999999999.99R
        NumberCellType19.Separator = ","
        NumberCellType19.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 3).CellType = NumberCellType19
        NumberCellType20.DecimalPlaces = 0
        NumberCellType20.MaximumValue = 999999999999.99R
        NumberCellType20.MinimumValue = -999999999999.99R
        NumberCellType20.Separator = ","
        NumberCellType20.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 4).CellType = NumberCellType20
        NumberCellType21.DecimalPlaces = 0
        NumberCellType21.MaximumValue = 999999999999.99R
        NumberCellType21.MinimumValue = -999999999999.99R
        NumberCellType21.Separator = ","
        NumberCellType21.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 5).CellType = NumberCellType21
        NumberCellType22.DecimalPlaces = 0
        NumberCellType22.MaximumValue = 999999999999.99R
        NumberCellType22.MinimumValue = -999999999999.99R
        NumberCellType22.Separator = ","
        NumberCellType22.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 6).CellType = NumberCellType22
        NumberCellType23.DecimalPlaces = 0
        NumberCellType23.MaximumValue = 999999999999.99R
        NumberCellType23.MinimumValue = -999999999999.99R
        NumberCellType23.Separator = ","
        NumberCellType23.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 7).CellType = NumberCellType23
        NumberCellType24.DecimalPlaces = 0
        NumberCellType24.MaximumValue = 999999999999.99R
        NumberCellType24.MinimumValue = -999999999999.99R
        NumberCellType24.Separator = ","
        NumberCellType24.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(2, 8).CellType = NumberCellType24
        Me.spread결산_Sheet1.Cells.Get(3, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(3, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(3, 0).Text = "상품 매출이익"
        NumberCellType25.DecimalPlaces = 0
        NumberCellType25.MaximumValue = 999999999999.99R
        NumberCellType25.MinimumValue = -999999999999.99R
        NumberCellType25.Separator = ","
        NumberCellType25.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 1).CellType = NumberCellType25
        Me.spread결산_Sheet1.Cells.Get(3, 1).ForeColor = System.Drawing.Color.Red
        NumberCellType26.DecimalPlaces = 0
        NumberCellType26.MaximumValue = 999999999999.99R
        NumberCellType26.MinimumValue = -999999999999.99R
        NumberCellType26.Separator = ","
        NumberCellType26.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 2).CellType = NumberCellType26
        Me.spread결산_Sheet1.Cells.Get(3, 2).ForeColor = System.Drawing.Color.Red
        NumberCellType27.DecimalPlaces = 0
        NumberCellType27.MaximumValue = 999999999999.99R
        NumberCellType27.MinimumValue = -999999999999.99R
        NumberCellType27.Separator = ","
        NumberCellType27.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 3).CellType = NumberCellType27
        NumberCellType28.DecimalPlaces = 0
        NumberCellType28.MaximumValue = 999999999999.99R
        NumberCellType28.MinimumValue = -999999999999.99R
        NumberCellType28.Separator = ","
        NumberCellType28.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 4).CellType = NumberCellType28
        NumberCellType29.DecimalPlaces = 0
        NumberCellType29.MaximumValue = 999999999999.99R
        NumberCellType29.MinimumValue = -999999999999.99R
        NumberCellType29.Separator = ","
        NumberCellType29.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 5).CellType = NumberCellType29
        NumberCellType30.DecimalPlaces = 0
        NumberCellType30.MaximumValue = 999999999999.99R
        NumberCellType30.MinimumValue = -999999999999.99R
        NumberCellType30.Separator = ","
        NumberCellType30.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 6).CellType = NumberCellType30
        NumberCellType31.DecimalPlaces = 0
        NumberCellType31.MaximumValue = 999999999999.99R
        NumberCellType31.MinimumValue = -999999999999.99R
        NumberCellType31.Separator = ","
        NumberCellType31.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 7).CellType = NumberCellType31
        NumberCellType32.DecimalPlaces = 0
        NumberCellType32.MaximumValue = 999999999999.99R
        NumberCellType32.MinimumValue = -999999999999.99R
        NumberCellType32.Separator = ","
        NumberCellType32.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(3, 8).CellType = NumberCellType32
        Me.spread결산_Sheet1.Cells.Get(4, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer))
        TextCellType1.WordWrap = True
        Me.spread결산_Sheet1.Cells.Get(4, 0).CellType = TextCellType1
        Me.spread결산_Sheet1.Cells.Get(4, 0).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(4, 0).Text = "상품 매출이익2(카드수수료차감)"
        Me.spread결산_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(4, 1).Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread결산_Sheet1.Cells.Get(4, 1).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread결산_Sheet1.Cells.Get(4, 2).ForeColor = System.Drawing.Color.Brown
        Me.spread결산_Sheet1.Cells.Get(4, 3).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(4, 3).Text = "(카드수수료 차감)"
        Me.spread결산_Sheet1.Cells.Get(5, 0).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 0).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(5, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 1).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(5, 2).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 2).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(5, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 3).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(5, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 4).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(5, 5).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 5).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(5, 6).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 6).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(5, 7).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(5, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(5, 7).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(6, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(6, 0).Text = "매출액"
        NumberCellType33.DecimalPlaces = 0
        NumberCellType33.MaximumValue = 999999999999.99R
        NumberCellType33.MinimumValue = -999999999999.99R
        NumberCellType33.Separator = ","
        NumberCellType33.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 1).CellType = NumberCellType33
        Me.spread결산_Sheet1.Cells.Get(6, 1).Text = "123,456,789,012"
        NumberCellType34.DecimalPlaces = 0
        NumberCellType34.MaximumValue = 999999999999.99R
        NumberCellType34.MinimumValue = -999999999999.99R
        NumberCellType34.Separator = ","
        NumberCellType34.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 2).CellType = NumberCellType34
        Me.spread결산_Sheet1.Cells.Get(6, 2).Text = "123,456,789,012"
        NumberCellType35.DecimalPlaces = 0
        NumberCellType35.MaximumValue = 999999999999.99R
        NumberCellType35.MinimumValue = -999999999999.99R
        NumberCellType35.Separator = ","
        NumberCellType35.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 3).CellType = NumberCellType35
        Me.spread결산_Sheet1.Cells.Get(6, 3).Text = "12,345,678,901"
        Me.spread결산_Sheet1.Cells.Get(6, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(6, 4).Text = "현금입금계"
        NumberCellType36.DecimalPlaces = 0
        NumberCellType36.MaximumValue = 999999999999.99R
        NumberCellType36.MinimumValue = -999999999999.99R
        NumberCellType36.Separator = ","
        NumberCellType36.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 5).CellType = NumberCellType36
        Me.spread결산_Sheet1.Cells.Get(6, 5).Text = "123,456,789,012"
        NumberCellType37.DecimalPlaces = 0
        NumberCellType37.MaximumValue = 999999999999.99R
        NumberCellType37.MinimumValue = -999999999999.99R
        NumberCellType37.Separator = ","
        NumberCellType37.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 6).CellType = NumberCellType37
        Me.spread결산_Sheet1.Cells.Get(6, 6).Text = "123,456,789,012"
        NumberCellType38.DecimalPlaces = 0
        NumberCellType38.MaximumValue = 999999999999.99R
        NumberCellType38.MinimumValue = -999999999999.99R
        NumberCellType38.Separator = ","
        NumberCellType38.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(6, 7).CellType = NumberCellType38
        Me.spread결산_Sheet1.Cells.Get(6, 7).Text = "12,345,678,901"
        Me.spread결산_Sheet1.Cells.Get(7, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(7, 0).Text = "매출원가"
        NumberCellType39.DecimalPlaces = 0
        NumberCellType39.MaximumValue = 999999999999.99R
        NumberCellType39.MinimumValue = -999999999999.99R
        NumberCellType39.Separator = ","
        NumberCellType39.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 1).CellType = NumberCellType39
        Me.spread결산_Sheet1.Cells.Get(7, 1).Text = "123,456,789,012"
        NumberCellType40.DecimalPlaces = 0
        NumberCellType40.MaximumValue = 999999999999.99R
        NumberCellType40.MinimumValue = -999999999999.99R
        NumberCellType40.Separator = ","
        NumberCellType40.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 2).CellType = NumberCellType40
        Me.spread결산_Sheet1.Cells.Get(7, 2).Text = "123,456,789,012"
        NumberCellType41.DecimalPlaces = 0
        NumberCellType41.MaximumValue = 999999999999.99R
        NumberCellType41.MinimumValue = -999999999999.99R
        NumberCellType41.Separator = ","
        NumberCellType41.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 3).CellType = NumberCellType41
        Me.spread결산_Sheet1.Cells.Get(7, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(7, 4).Text = "현금출금계"
        NumberCellType42.DecimalPlaces = 0
        NumberCellType42.MaximumValue = 999999999999.99R
        NumberCellType42.MinimumValue = -999999999999.99R
        NumberCellType42.Separator = ","
        NumberCellType42.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 5).CellType = NumberCellType42
        NumberCellType43.DecimalPlaces = 0
        NumberCellType43.MaximumValue = 999999999999.99R
        NumberCellType43.MinimumValue = -999999999999.99R
        NumberCellType43.Separator = ","
        NumberCellType43.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 6).CellType = NumberCellType43
        NumberCellType44.DecimalPlaces = 0
        NumberCellType44.MaximumValue = 999999999999.99R
        NumberCellType44.MinimumValue = -999999999999.99R
        NumberCellType44.Separator = ","
        NumberCellType44.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(7, 7).CellType = NumberCellType44
        Me.spread결산_Sheet1.Cells.Get(8, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(8, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(8, 0).Text = "매출이익"
        Me.spread결산_Sheet1.Cells.Get(8, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType45.DecimalPlaces = 0
        NumberCellType45.MaximumValue = 999999999999.99R
        NumberCellType45.MinimumValue = -999999999999.99R
        NumberCellType45.Separator = ","
        NumberCellType45.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 1).CellType = NumberCellType45
        Me.spread결산_Sheet1.Cells.Get(8, 1).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(8, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType46.DecimalPlaces = 0
        NumberCellType46.MaximumValue = 999999999999.99R
        NumberCellType46.MinimumValue = -999999999999.99R
        NumberCellType46.Separator = ","
        NumberCellType46.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 2).CellType = NumberCellType46
        Me.spread결산_Sheet1.Cells.Get(8, 2).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(8, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType47.DecimalPlaces = 0
        NumberCellType47.MaximumValue = 999999999999.99R
        NumberCellType47.MinimumValue = -999999999999.99R
        NumberCellType47.Separator = ","
        NumberCellType47.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 3).CellType = NumberCellType47
        Me.spread결산_Sheet1.Cells.Get(8, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(8, 4).Text = "외상입금계"
        NumberCellType48.DecimalPlaces = 0
        NumberCellType48.MaximumValue = 999999999999.99R
        NumberCellType48.MinimumValue = -999999999999.99R
        NumberCellType48.Separator = ","
        NumberCellType48.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 5).CellType = NumberCellType48
        Me.spread결산_Sheet1.Cells.Get(8, 5).Text = "123,456,789,012"
        NumberCellType49.DecimalPlaces = 0
        NumberCellType49.MaximumValue = 999999999999.99R
        NumberCellType49.MinimumValue = -999999999999.99R
        NumberCellType49.Separator = ","
        NumberCellType49.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 6).CellType = NumberCellType49
        Me.spread결산_Sheet1.Cells.Get(8, 6).Text = "123,456,789,012"
        NumberCellType50.DecimalPlaces = 0
        NumberCellType50.MaximumValue = 999999999999.99R
        NumberCellType50.MinimumValue = -999999999999.99R
        NumberCellType50.Separator = ","
        NumberCellType50.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(8, 7).CellType = NumberCellType50
        Me.spread결산_Sheet1.Cells.Get(8, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(9, 0).Text = "판매비와관리비"
        NumberCellType51.DecimalPlaces = 0
        NumberCellType51.MaximumValue = 999999999999.99R
        NumberCellType51.MinimumValue = -999999999999.99R
        NumberCellType51.Separator = ","
        NumberCellType51.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 1).CellType = NumberCellType51
        Me.spread결산_Sheet1.Cells.Get(9, 1).Text = "123,456,789,012"
        NumberCellType52.DecimalPlaces = 0
        NumberCellType52.MaximumValue = 999999999999.99R
        NumberCellType52.MinimumValue = -999999999999.99R
        NumberCellType52.Separator = ","
        NumberCellType52.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 2).CellType = NumberCellType52
        Me.spread결산_Sheet1.Cells.Get(9, 2).Text = "123,456,789,012"
        NumberCellType53.DecimalPlaces = 0
        NumberCellType53.MaximumValue = 999999999999.99R
        NumberCellType53.MinimumValue = -999999999999.99R
        NumberCellType53.Separator = ","
        NumberCellType53.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 3).CellType = NumberCellType53
        Me.spread결산_Sheet1.Cells.Get(9, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(9, 4).Text = "외상출금계"
        NumberCellType54.DecimalPlaces = 0
        NumberCellType54.MaximumValue = 999999999999.99R
        NumberCellType54.MinimumValue = -999999999999.99R
        NumberCellType54.Separator = ","
        NumberCellType54.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 5).CellType = NumberCellType54
        Me.spread결산_Sheet1.Cells.Get(9, 5).Text = "123,456,789,012"
        NumberCellType55.DecimalPlaces = 0
        NumberCellType55.MaximumValue = 999999999999.99R
        NumberCellType55.MinimumValue = -999999999999.99R
        NumberCellType55.Separator = ","
        NumberCellType55.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 6).CellType = NumberCellType55
        Me.spread결산_Sheet1.Cells.Get(9, 6).Text = "123,456,789,012"
        NumberCellType56.DecimalPlaces = 0
        NumberCellType56.MaximumValue = 999999999999.99R
        NumberCellType56.MinimumValue = -999999999999.99R
        NumberCellType56.Separator = ","
        NumberCellType56.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(9, 7).CellType = NumberCellType56
        Me.spread결산_Sheet1.Cells.Get(9, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(10, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(10, 0).Text = "영업이익"
        Me.spread결산_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType57.DecimalPlaces = 0
        NumberCellType57.MaximumValue = 999999999999.99R
        NumberCellType57.MinimumValue = -999999999999.99R
        NumberCellType57.Separator = ","
        NumberCellType57.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 1).CellType = NumberCellType57
        Me.spread결산_Sheet1.Cells.Get(10, 1).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(10, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType58.DecimalPlaces = 0
        NumberCellType58.MaximumValue = 999999999999.99R
        NumberCellType58.MinimumValue = -999999999999.99R
        NumberCellType58.Separator = ","
        NumberCellType58.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 2).CellType = NumberCellType58
        Me.spread결산_Sheet1.Cells.Get(10, 2).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(10, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType59.DecimalPlaces = 0
        NumberCellType59.MaximumValue = 999999999999.99R
        NumberCellType59.MinimumValue = -999999999999.99R
        NumberCellType59.Separator = ","
        NumberCellType59.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 3).CellType = NumberCellType59
        Me.spread결산_Sheet1.Cells.Get(10, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(10, 4).Text = "카드입금계"
        NumberCellType60.DecimalPlaces = 0
        NumberCellType60.MaximumValue = 999999999999.99R
        NumberCellType60.MinimumValue = -999999999999.99R
        NumberCellType60.Separator = ","
        NumberCellType60.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 5).CellType = NumberCellType60
        Me.spread결산_Sheet1.Cells.Get(10, 5).Text = "123,456,789,012"
        NumberCellType61.DecimalPlaces = 0
        NumberCellType61.MaximumValue = 999999999999.99R
        NumberCellType61.MinimumValue = -999999999999.99R
        NumberCellType61.Separator = ","
        NumberCellType61.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 6).CellType = NumberCellType61
        Me.spread결산_Sheet1.Cells.Get(10, 6).Text = "123,456,789,012"
        NumberCellType62.DecimalPlaces = 0
        NumberCellType62.MaximumValue = 999999999999.99R
        NumberCellType62.MinimumValue = -999999999999.99R
        NumberCellType62.Separator = ","
        NumberCellType62.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(10, 7).CellType = NumberCellType62
        Me.spread결산_Sheet1.Cells.Get(10, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType1.Caption = "영업외 수익"
        Me.spread결산_Sheet1.Cells.Get(11, 0).CellType = CheckBoxCellType1
        Me.spread결산_Sheet1.Cells.Get(11, 0).Text = "영업외 수익"
        NumberCellType63.DecimalPlaces = 0
        NumberCellType63.MaximumValue = 999999999999.99R
        NumberCellType63.MinimumValue = -999999999999.99R
        NumberCellType63.Separator = ","
        NumberCellType63.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 1).CellType = NumberCellType63
        Me.spread결산_Sheet1.Cells.Get(11, 1).Text = "123,456,789,012"
        NumberCellType64.DecimalPlaces = 0
        NumberCellType64.MaximumValue = 999999999999.99R
        NumberCellType64.MinimumValue = -999999999999.99R
        NumberCellType64.Separator = ","
        NumberCellType64.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 2).CellType = NumberCellType64
        Me.spread결산_Sheet1.Cells.Get(11, 2).Text = "123,456,789,012"
        NumberCellType65.DecimalPlaces = 0
        NumberCellType65.MaximumValue = 999999999999.99R
        NumberCellType65.MinimumValue = -999999999999.99R
        NumberCellType65.Separator = ","
        NumberCellType65.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 3).CellType = NumberCellType65
        Me.spread결산_Sheet1.Cells.Get(11, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(11, 4).Text = "카드출금계"
        NumberCellType66.DecimalPlaces = 0
        NumberCellType66.MaximumValue = 999999999999.99R
        NumberCellType66.MinimumValue = -999999999999.99R
        NumberCellType66.Separator = ","
        NumberCellType66.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 5).CellType = NumberCellType66
        Me.spread결산_Sheet1.Cells.Get(11, 5).Text = "123,456,789,012"
        NumberCellType67.DecimalPlaces = 0
        NumberCellType67.MaximumValue = 999999999999.99R
        NumberCellType67.MinimumValue = -999999999999.99R
        NumberCellType67.Separator = ","
        NumberCellType67.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 6).CellType = NumberCellType67
        Me.spread결산_Sheet1.Cells.Get(11, 6).Text = "123,456,789,012"
        NumberCellType68.DecimalPlaces = 0
        NumberCellType68.MaximumValue = 999999999999.99R
        NumberCellType68.MinimumValue = -999999999999.99R
        NumberCellType68.Separator = ","
        NumberCellType68.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(11, 7).CellType = NumberCellType68
        Me.spread결산_Sheet1.Cells.Get(11, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType2.Caption = "영업외 비용"
        Me.spread결산_Sheet1.Cells.Get(12, 0).CellType = CheckBoxCellType2
        Me.spread결산_Sheet1.Cells.Get(12, 0).Text = "영업외 비용"
        NumberCellType69.DecimalPlaces = 0
        NumberCellType69.MaximumValue = 999999999999.99R
        NumberCellType69.MinimumValue = -999999999999.99R
        NumberCellType69.Separator = ","
        NumberCellType69.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 1).CellType = NumberCellType69
        Me.spread결산_Sheet1.Cells.Get(12, 1).Text = "123,456,789,012"
        NumberCellType70.DecimalPlaces = 0
        NumberCellType70.MaximumValue = 999999999999.99R
        NumberCellType70.MinimumValue = -999999999999.99R
        NumberCellType70.Separator = ","
        NumberCellType70.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 2).CellType = NumberCellType70
        Me.spread결산_Sheet1.Cells.Get(12, 2).Text = "123,456,789,012"
        NumberCellType71.DecimalPlaces = 0
        NumberCellType71.MaximumValue = 999999999999.99R
        NumberCellType71.MinimumValue = -999999999999.99R
        NumberCellType71.Separator = ","
        NumberCellType71.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 3).CellType = NumberCellType71
        Me.spread결산_Sheet1.Cells.Get(12, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        NumberCellType72.DecimalPlaces = 0
        NumberCellType72.MaximumValue = 999999999999.99R
        NumberCellType72.MinimumValue = -999999999999.99R
        NumberCellType72.Separator = ","
        NumberCellType72.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 5).CellType = NumberCellType72
        NumberCellType73.DecimalPlaces = 0
        NumberCellType73.MaximumValue = 999999999999.99R
        NumberCellType73.MinimumValue = -999999999999.99R
        NumberCellType73.Separator = ","
        NumberCellType73.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 6).CellType = NumberCellType73
        NumberCellType74.DecimalPlaces = 0
        NumberCellType74.MaximumValue = 999999999999.99R
        NumberCellType74.MinimumValue = -999999999999.99R
        NumberCellType74.Separator = ","
        NumberCellType74.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(12, 7).CellType = NumberCellType74
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 0).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 0).Text = "경상이익"
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType75.DecimalPlaces = 0
        NumberCellType75.MaximumValue = 999999999999.99R
        NumberCellType75.MinimumValue = -999999999999.99R
        NumberCellType75.Separator = ","
        NumberCellType75.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 1).CellType = NumberCellType75
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 1).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType76.DecimalPlaces = 0
        NumberCellType76.MaximumValue = 999999999999.99R
        NumberCellType76.MinimumValue = -999999999999.99R
        NumberCellType76.Separator = ","
        NumberCellType76.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 2).CellType = NumberCellType76
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 2).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType77.DecimalPlaces = 0
        NumberCellType77.MaximumValue = 999999999999.99R
        NumberCellType77.MinimumValue = -999999999999.99R
        NumberCellType77.Separator = ","
        NumberCellType77.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 3).CellType = NumberCellType77
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        NumberCellType78.DecimalPlaces = 0
        NumberCellType78.MaximumValue = 999999999999.99R
        NumberCellType78.MinimumValue = -999999999999.99R
        NumberCellType78.Separator = ","
        NumberCellType78.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 5).CellType = NumberCellType78
        NumberCellType79.DecimalPlaces = 0
        NumberCellType79.MaximumValue = 999999999999.99R
        NumberCellType79.MinimumValue = -999999999999.99R
        NumberCellType79.Separator = ","
        NumberCellType79.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 6).CellType = NumberCellType79
        NumberCellType80.DecimalPlaces = 0
        NumberCellType80.MaximumValue = 999999999999.99R
        NumberCellType80.MinimumValue = -999999999999.99R
        NumberCellType80.Separator = ","
        NumberCellType80.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(ROW_실적_경상이익, 7).CellType = NumberCellType80
        Me.spread결산_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.RoyalBlue
        Me.spread결산_Sheet1.Cells.Get(14, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(14, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(14, 0).Text = "항목설명: 매출이익 = 매출액 - 매출원가, 영업이익 = 매출이익 - 판매비와관리비, 경상이익 = 영업이익 " & _
            "+ 영업외수익 - 영업외비용"
        Me.spread결산_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 0).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(15, 1).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 1).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(15, 2).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 2).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(15, 3).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 3).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(15, 4).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 4).Text = "항목"
        Me.spread결산_Sheet1.Cells.Get(15, 5).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 5).Text = "당일"
        Me.spread결산_Sheet1.Cells.Get(15, 6).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 6).Text = "전일"
        Me.spread결산_Sheet1.Cells.Get(15, 7).BackColor = System.Drawing.Color.Gainsboro
        Me.spread결산_Sheet1.Cells.Get(15, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산_Sheet1.Cells.Get(15, 7).Text = "증감"
        Me.spread결산_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(16, 0).Text = "현금잔액"
        NumberCellType81.DecimalPlaces = 0
        NumberCellType81.MaximumValue = 999999999999.99R
        NumberCellType81.MinimumValue = -999999999999.99R
        NumberCellType81.Separator = ","
        NumberCellType81.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 1).CellType = NumberCellType81
        Me.spread결산_Sheet1.Cells.Get(16, 1).Text = "123,456,789,012"
        NumberCellType82.DecimalPlaces = 0
        NumberCellType82.MaximumValue = 999999999999.99R
        NumberCellType82.MinimumValue = -999999999999.99R
        NumberCellType82.Separator = ","
        NumberCellType82.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 2).CellType = NumberCellType82
        Me.spread결산_Sheet1.Cells.Get(16, 2).Text = "123,456,789,012"
        NumberCellType83.DecimalPlaces = 0
        NumberCellType83.MaximumValue = 999999999999.99R
        NumberCellType83.MinimumValue = -999999999999.99R
        NumberCellType83.Separator = ","
        NumberCellType83.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 3).CellType = NumberCellType83
        Me.spread결산_Sheet1.Cells.Get(16, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(16, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(16, 4).Text = "외상매입금"
        NumberCellType84.DecimalPlaces = 0
        NumberCellType84.MaximumValue = 999999999999.99R
        NumberCellType84.MinimumValue = -999999999999.99R
        NumberCellType84.Separator = ","
        NumberCellType84.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 5).CellType = NumberCellType84
        Me.spread결산_Sheet1.Cells.Get(16, 5).Text = "123,456,789,012"
        NumberCellType85.DecimalPlaces = 0
        NumberCellType85.MaximumValue = 999999999999.99R
        NumberCellType85.MinimumValue = -999999999999.99R
        NumberCellType85.Separator = ","
        NumberCellType85.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 6).CellType = NumberCellType85
        Me.spread결산_Sheet1.Cells.Get(16, 6).Text = "123,456,789,012"
        NumberCellType86.DecimalPlaces = 0
        NumberCellType86.MaximumValue = 999999999999.99R
        NumberCellType86.MinimumValue = -999999999999.99R
        NumberCellType86.Separator = ","
        NumberCellType86.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(16, 7).CellType = NumberCellType86
        Me.spread결산_Sheet1.Cells.Get(16, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(17, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(17, 0).Text = "은행잔고"
        NumberCellType87.DecimalPlaces = 0
        NumberCellType87.MaximumValue = 999999999999.99R
        NumberCellType87.MinimumValue = -999999999999.99R
        NumberCellType87.Separator = ","
        NumberCellType87.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 1).CellType = NumberCellType87
        Me.spread결산_Sheet1.Cells.Get(17, 1).Text = "123,456,789,012"
        NumberCellType88.DecimalPlaces = 0
        NumberCellType88.MaximumValue = 999999999999.99R
        NumberCellType88.MinimumValue = -999999999999.99R
        NumberCellType88.Separator = ","
        NumberCellType88.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 2).CellType = NumberCellType88
        Me.spread결산_Sheet1.Cells.Get(17, 2).Text = "123,456,789,012"
        NumberCellType89.DecimalPlaces = 0
        NumberCellType89.MaximumValue = 999999999999.99R
        NumberCellType89.MinimumValue = -999999999999.99R
        NumberCellType89.Separator = ","
        NumberCellType89.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 3).CellType = NumberCellType89
        Me.spread결산_Sheet1.Cells.Get(17, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(17, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(17, 4).Text = "지급어음"
        NumberCellType90.DecimalPlaces = 0
        NumberCellType90.MaximumValue = 999999999999.99R
        NumberCellType90.MinimumValue = -999999999999.99R
        NumberCellType90.Separator = ","
        NumberCellType90.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 5).CellType = NumberCellType90
        Me.spread결산_Sheet1.Cells.Get(17, 5).Text = "123,456,789,012"
        NumberCellType91.DecimalPlaces = 0
        NumberCellType91.MaximumValue = 999999999999.99R
        NumberCellType91.MinimumValue = -999999999999.99R
        NumberCellType91.Separator = ","
        NumberCellType91.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 6).CellType = NumberCellType91
        Me.spread결산_Sheet1.Cells.Get(17, 6).Text = "123,456,789,012"
        NumberCellType92.DecimalPlaces = 0
        NumberCellType92.MaximumValue = 999999999999.99R
        NumberCellType92.MinimumValue = -999999999999.99R
        NumberCellType92.Separator = ","
        NumberCellType92.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(17, 7).CellType = NumberCellType92
        Me.spread결산_Sheet1.Cells.Get(17, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(18, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(18, 0).Text = "외상매출금"
        NumberCellType93.DecimalPlaces = 0
        NumberCellType93.MaximumValue = 999999999999.99R
        NumberCellType93.MinimumValue = -999999999999.99R
        NumberCellType93.Separator = ","
        NumberCellType93.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 1).CellType = NumberCellType93
        Me.spread결산_Sheet1.Cells.Get(18, 1).Text = "123,456,789,012"
        NumberCellType94.DecimalPlaces = 0
        NumberCellType94.MaximumValue = 999999999999.99R
        NumberCellType94.MinimumValue = -999999999999.99R
        NumberCellType94.Separator = ","
        NumberCellType94.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 2).CellType = NumberCellType94
        Me.spread결산_Sheet1.Cells.Get(18, 2).Text = "123,456,789,012"
        NumberCellType95.DecimalPlaces = 0
        NumberCellType95.MaximumValue = 999999999999.99R
        NumberCellType95.MinimumValue = -999999999999.99R
        NumberCellType95.Separator = ","
        NumberCellType95.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 3).CellType = NumberCellType95
        Me.spread결산_Sheet1.Cells.Get(18, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(18, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(18, 4).Text = "미지급금"
        NumberCellType96.DecimalPlaces = 0
        NumberCellType96.MaximumValue = 999999999999.99R
        NumberCellType96.MinimumValue = -999999999999.99R
        NumberCellType96.Separator = ","
        NumberCellType96.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 5).CellType = NumberCellType96
        Me.spread결산_Sheet1.Cells.Get(18, 5).Text = "123,456,789,012"
        NumberCellType97.DecimalPlaces = 0
        NumberCellType97.MaximumValue = 999999999999.99R
        NumberCellType97.MinimumValue = -999999999999.99R
        NumberCellType97.Separator = ","
        NumberCellType97.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 6).CellType = NumberCellType97
        Me.spread결산_Sheet1.Cells.Get(18, 6).Text = "123,456,789,012"
        NumberCellType98.DecimalPlaces = 0
        NumberCellType98.MaximumValue = 999999999999.99R
        NumberCellType98.MinimumValue = -999999999999.99R
        NumberCellType98.Separator = ","
        NumberCellType98.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(18, 7).CellType = NumberCellType98
        Me.spread결산_Sheet1.Cells.Get(18, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(19, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(19, 0).Text = "(카드잔고)"
        NumberCellType99.DecimalPlaces = 0
        NumberCellType99.MaximumValue = 999999999999.99R
        NumberCellType99.MinimumValue = -999999999999.99R
        NumberCellType99.Separator = ","
        NumberCellType99.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 1).CellType = NumberCellType99
        Me.spread결산_Sheet1.Cells.Get(19, 1).Text = "123,456,789,012"
        NumberCellType100.DecimalPlaces = 0
        NumberCellType100.MaximumValue = 999999999999.99R
        NumberCellType100.MinimumValue = -999999999999.99R
        NumberCellType100.Separator = ","
        NumberCellType100.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 2).CellType = NumberCellType100
        Me.spread결산_Sheet1.Cells.Get(19, 2).Text = "123,456,789,012"
        NumberCellType101.DecimalPlaces = 0
        NumberCellType101.MaximumValue = 999999999999.99R
        NumberCellType101.MinimumValue = -999999999999.99R
        NumberCellType101.Separator = ","
        NumberCellType101.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 3).CellType = NumberCellType101
        Me.spread결산_Sheet1.Cells.Get(19, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(19, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(19, 4).Text = "단기차입금"
        NumberCellType102.DecimalPlaces = 0
        NumberCellType102.MaximumValue = 999999999999.99R
        NumberCellType102.MinimumValue = -999999999999.99R
        NumberCellType102.Separator = ","
        NumberCellType102.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 5).CellType = NumberCellType102
        Me.spread결산_Sheet1.Cells.Get(19, 5).Text = "123,456,789,012"
        NumberCellType103.DecimalPlaces = 0
        NumberCellType103.MaximumValue = 999999999999.99R
        NumberCellType103.MinimumValue = -999999999999.99R
        NumberCellType103.Separator = ","
        NumberCellType103.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 6).CellType = NumberCellType103
        Me.spread결산_Sheet1.Cells.Get(19, 6).Text = "123,456,789,012"
        NumberCellType104.DecimalPlaces = 0
        NumberCellType104.MaximumValue = 999999999999.99R
        NumberCellType104.MinimumValue = -999999999999.99R
        NumberCellType104.Separator = ","
        NumberCellType104.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(19, 7).CellType = NumberCellType104
        Me.spread결산_Sheet1.Cells.Get(19, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(20, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(20, 0).Text = "받을어음"
        NumberCellType105.DecimalPlaces = 0
        NumberCellType105.MaximumValue = 999999999999.99R
        NumberCellType105.MinimumValue = -999999999999.99R
        NumberCellType105.Separator = ","
        NumberCellType105.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 1).CellType = NumberCellType105
        Me.spread결산_Sheet1.Cells.Get(20, 1).Text = "123,456,789,012"
        NumberCellType106.DecimalPlaces = 0
        NumberCellType106.MaximumValue = 999999999999.99R
        NumberCellType106.MinimumValue = -999999999999.99R
        NumberCellType106.Separator = ","
        NumberCellType106.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 2).CellType = NumberCellType106
        Me.spread결산_Sheet1.Cells.Get(20, 2).Text = "123,456,789,012"
        NumberCellType107.DecimalPlaces = 0
        NumberCellType107.MaximumValue = 999999999999.99R
        NumberCellType107.MinimumValue = -999999999999.99R
        NumberCellType107.Separator = ","
        NumberCellType107.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 3).CellType = NumberCellType107
        Me.spread결산_Sheet1.Cells.Get(20, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(20, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(20, 4).Text = "선수금"
        NumberCellType108.DecimalPlaces = 0
        NumberCellType108.MaximumValue = 999999999999.99R
        NumberCellType108.MinimumValue = -999999999999.99R
        NumberCellType108.Separator = ","
        NumberCellType108.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 5).CellType = NumberCellType108
        Me.spread결산_Sheet1.Cells.Get(20, 5).Text = "123,456,789,012"
        NumberCellType109.DecimalPlaces = 0
        NumberCellType109.MaximumValue = 999999999999.99R
        NumberCellType109.MinimumValue = -999999999999.99R
        NumberCellType109.Separator = ","
        NumberCellType109.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 6).CellType = NumberCellType109
        Me.spread결산_Sheet1.Cells.Get(20, 6).Text = "123,456,789,012"
        NumberCellType110.DecimalPlaces = 0
        NumberCellType110.MaximumValue = 999999999999.99R
        NumberCellType110.MinimumValue = -999999999999.99R
        NumberCellType110.Separator = ","
        NumberCellType110.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(20, 7).CellType = NumberCellType110
        Me.spread결산_Sheet1.Cells.Get(20, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(21, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(21, 0).Text = "단기대여금"
        NumberCellType111.DecimalPlaces = 0
        NumberCellType111.MaximumValue = 999999999999.99R
        NumberCellType111.MinimumValue = -999999999999.99R
        NumberCellType111.Separator = ","
        NumberCellType111.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 1).CellType = NumberCellType111
        Me.spread결산_Sheet1.Cells.Get(21, 1).Text = "123,456,789,012"
        NumberCellType112.DecimalPlaces = 0
        NumberCellType112.MaximumValue = 999999999999.99R
        NumberCellType112.MinimumValue = -999999999999.99R
        NumberCellType112.Separator = ","
        NumberCellType112.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 2).CellType = NumberCellType112
        Me.spread결산_Sheet1.Cells.Get(21, 2).Text = "123,456,789,012"
        NumberCellType113.DecimalPlaces = 0
        NumberCellType113.MaximumValue = 999999999999.99R
        NumberCellType113.MinimumValue = -999999999999.99R
        NumberCellType113.Separator = ","
        NumberCellType113.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 3).CellType = NumberCellType113
        Me.spread결산_Sheet1.Cells.Get(21, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(21, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType3.Caption = "예수금"
        Me.spread결산_Sheet1.Cells.Get(21, 4).CellType = CheckBoxCellType3
        NumberCellType114.DecimalPlaces = 0
        NumberCellType114.MaximumValue = 999999999999.99R
        NumberCellType114.MinimumValue = -999999999999.99R
        NumberCellType114.Separator = ","
        NumberCellType114.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 5).CellType = NumberCellType114
        Me.spread결산_Sheet1.Cells.Get(21, 5).Text = "123,456,789,012"
        NumberCellType115.DecimalPlaces = 0
        NumberCellType115.MaximumValue = 999999999999.99R
        NumberCellType115.MinimumValue = -999999999999.99R
        NumberCellType115.Separator = ","
        NumberCellType115.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 6).CellType = NumberCellType115
        Me.spread결산_Sheet1.Cells.Get(21, 6).Text = "123,456,789,012"
        NumberCellType116.DecimalPlaces = 0
        NumberCellType116.MaximumValue = 999999999999.99R
        NumberCellType116.MinimumValue = -999999999999.99R
        NumberCellType116.Separator = ","
        NumberCellType116.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(21, 7).CellType = NumberCellType116
        Me.spread결산_Sheet1.Cells.Get(21, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(21, 10).Text = "예수금"
        Me.spread결산_Sheet1.Cells.Get(22, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType4.Caption = "기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(22, 0).CellType = CheckBoxCellType4
        NumberCellType117.DecimalPlaces = 0
        NumberCellType117.MaximumValue = 999999999999.99R
        NumberCellType117.MinimumValue = -999999999999.99R
        NumberCellType117.Separator = ","
        NumberCellType117.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 1).CellType = NumberCellType117
        Me.spread결산_Sheet1.Cells.Get(22, 1).Text = "123,456,789,012"
        NumberCellType118.DecimalPlaces = 0
        NumberCellType118.MaximumValue = 999999999999.99R
        NumberCellType118.MinimumValue = -999999999999.99R
        NumberCellType118.Separator = ","
        NumberCellType118.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 2).CellType = NumberCellType118
        Me.spread결산_Sheet1.Cells.Get(22, 2).Text = "123,456,789,012"
        NumberCellType119.DecimalPlaces = 0
        NumberCellType119.MaximumValue = 999999999999.99R
        NumberCellType119.MinimumValue = -999999999999.99R
        NumberCellType119.Separator = ","
        NumberCellType119.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 3).CellType = NumberCellType119
        Me.spread결산_Sheet1.Cells.Get(22, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(22, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(22, 4).Text = "가수금"
        NumberCellType120.DecimalPlaces = 0
        NumberCellType120.MaximumValue = 999999999999.99R
        NumberCellType120.MinimumValue = -999999999999.99R
        NumberCellType120.Separator = ","
        NumberCellType120.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 5).CellType = NumberCellType120
        Me.spread결산_Sheet1.Cells.Get(22, 5).Text = "123,456,789,012"
        NumberCellType121.DecimalPlaces = 0
        NumberCellType121.MaximumValue = 999999999999.99R
        NumberCellType121.MinimumValue = -999999999999.99R
        NumberCellType121.Separator = ","
        NumberCellType121.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 6).CellType = NumberCellType121
        Me.spread결산_Sheet1.Cells.Get(22, 6).Text = "123,456,789,012"
        NumberCellType122.DecimalPlaces = 0
        NumberCellType122.MaximumValue = 999999999999.99R
        NumberCellType122.MinimumValue = -999999999999.99R
        NumberCellType122.Separator = ","
        NumberCellType122.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(22, 7).CellType = NumberCellType122
        Me.spread결산_Sheet1.Cells.Get(22, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(22, 9).Text = "기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(23, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(23, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(23, 0).Text = "(당좌자산합계)"
        NumberCellType123.DecimalPlaces = 0
        NumberCellType123.MaximumValue = 999999999999.99R
        NumberCellType123.MinimumValue = -999999999999.99R
        NumberCellType123.Separator = ","
        NumberCellType123.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 1).CellType = NumberCellType123
        Me.spread결산_Sheet1.Cells.Get(23, 1).Text = "123,456,789,012"
        NumberCellType124.DecimalPlaces = 0
        NumberCellType124.MaximumValue = 999999999999.99R
        NumberCellType124.MinimumValue = -999999999999.99R
        NumberCellType124.Separator = ","
        NumberCellType124.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 2).CellType = NumberCellType124
        Me.spread결산_Sheet1.Cells.Get(23, 2).Text = "123,456,789,012"
        NumberCellType125.DecimalPlaces = 0
        NumberCellType125.MaximumValue = 999999999999.99R
        NumberCellType125.MinimumValue = -999999999999.99R
        NumberCellType125.Separator = ","
        NumberCellType125.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 3).CellType = NumberCellType125
        Me.spread결산_Sheet1.Cells.Get(23, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(23, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        CheckBoxCellType5.Caption = "기타유동부채"
        Me.spread결산_Sheet1.Cells.Get(23, 4).CellType = CheckBoxCellType5
        NumberCellType126.DecimalPlaces = 0
        NumberCellType126.MaximumValue = 999999999999.99R
        NumberCellType126.MinimumValue = -999999999999.99R
        NumberCellType126.Separator = ","
        NumberCellType126.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 5).CellType = NumberCellType126
        Me.spread결산_Sheet1.Cells.Get(23, 5).Text = "123,456,789,012"
        NumberCellType127.DecimalPlaces = 0
        NumberCellType127.MaximumValue = 999999999999.99R
        NumberCellType127.MinimumValue = -999999999999.99R
        NumberCellType127.Separator = ","
        NumberCellType127.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 6).CellType = NumberCellType127
        Me.spread결산_Sheet1.Cells.Get(23, 6).Text = "123,456,789,012"
        NumberCellType128.DecimalPlaces = 0
        NumberCellType128.MaximumValue = 999999999999.99R
        NumberCellType128.MinimumValue = -999999999999.99R
        NumberCellType128.Separator = ","
        NumberCellType128.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(23, 7).CellType = NumberCellType128
        Me.spread결산_Sheet1.Cells.Get(23, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(23, 10).Text = "기타유동부채"
        Me.spread결산_Sheet1.Cells.Get(24, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(24, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(24, 0).Text = "재고자산(추정치)"
        NumberCellType129.DecimalPlaces = 0
        NumberCellType129.MaximumValue = 999999999999.99R
        NumberCellType129.MinimumValue = -999999999999.99R
        NumberCellType129.Separator = ","
        NumberCellType129.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 1).CellType = NumberCellType129
        Me.spread결산_Sheet1.Cells.Get(24, 1).Text = "123,456,789,012"
        NumberCellType130.DecimalPlaces = 0
        NumberCellType130.MaximumValue = 999999999999.99R
        NumberCellType130.MinimumValue = -999999999999.99R
        NumberCellType130.Separator = ","
        NumberCellType130.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 2).CellType = NumberCellType130
        Me.spread결산_Sheet1.Cells.Get(24, 2).Text = "123,456,789,012"
        NumberCellType131.DecimalPlaces = 0
        NumberCellType131.MaximumValue = 999999999999.99R
        NumberCellType131.MinimumValue = -999999999999.99R
        NumberCellType131.Separator = ","
        NumberCellType131.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 3).CellType = NumberCellType131
        Me.spread결산_Sheet1.Cells.Get(24, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(24, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(24, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(24, 4).Text = "(유동부채합계)"
        NumberCellType132.DecimalPlaces = 0
        NumberCellType132.MaximumValue = 999999999999.99R
        NumberCellType132.MinimumValue = -999999999999.99R
        NumberCellType132.Separator = ","
        NumberCellType132.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 5).CellType = NumberCellType132
        Me.spread결산_Sheet1.Cells.Get(24, 5).Text = "123,456,789,012"
        NumberCellType133.DecimalPlaces = 0
        NumberCellType133.MaximumValue = 999999999999.99R
        NumberCellType133.MinimumValue = -999999999999.99R
        NumberCellType133.Separator = ","
        NumberCellType133.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 6).CellType = NumberCellType133
        Me.spread결산_Sheet1.Cells.Get(24, 6).Text = "123,456,789,012"
        NumberCellType134.DecimalPlaces = 0
        NumberCellType134.MaximumValue = 999999999999.99R
        NumberCellType134.MinimumValue = -999999999999.99R
        NumberCellType134.Separator = ","
        NumberCellType134.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(24, 7).CellType = NumberCellType134
        Me.spread결산_Sheet1.Cells.Get(24, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(25, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(25, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(25, 0).Text = "고정자산"
        NumberCellType135.DecimalPlaces = 0
        NumberCellType135.MaximumValue = 999999999999.99R
        NumberCellType135.MinimumValue = -999999999999.99R
        NumberCellType135.Separator = ","
        NumberCellType135.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 1).CellType = NumberCellType135
        Me.spread결산_Sheet1.Cells.Get(25, 1).Text = "123,456,789,012"
        NumberCellType136.DecimalPlaces = 0
        NumberCellType136.MaximumValue = 999999999999.99R
        NumberCellType136.MinimumValue = -999999999999.99R
        NumberCellType136.Separator = ","
        NumberCellType136.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 2).CellType = NumberCellType136
        Me.spread결산_Sheet1.Cells.Get(25, 2).Text = "123,456,789,012"
        NumberCellType137.DecimalPlaces = 0
        NumberCellType137.MaximumValue = 999999999999.99R
        NumberCellType137.MinimumValue = -999999999999.99R
        NumberCellType137.Separator = ","
        NumberCellType137.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 3).CellType = NumberCellType137
        Me.spread결산_Sheet1.Cells.Get(25, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(25, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(25, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(25, 4).Text = "고정부채"
        NumberCellType138.DecimalPlaces = 0
        NumberCellType138.MaximumValue = 999999999999.99R
        NumberCellType138.MinimumValue = -999999999999.99R
        NumberCellType138.Separator = ","
        NumberCellType138.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 5).CellType = NumberCellType138
        Me.spread결산_Sheet1.Cells.Get(25, 5).Text = "123,456,789,012"
        NumberCellType139.DecimalPlaces = 0
        NumberCellType139.MaximumValue = 999999999999.99R
        NumberCellType139.MinimumValue = -999999999999.99R
        NumberCellType139.Separator = ","
        NumberCellType139.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 6).CellType = NumberCellType139
        Me.spread결산_Sheet1.Cells.Get(25, 6).Text = "123,456,789,012"
        NumberCellType140.DecimalPlaces = 0
        NumberCellType140.MaximumValue = 999999999999.99R
        NumberCellType140.MinimumValue = -999999999999.99R
        NumberCellType140.Separator = ","
        NumberCellType140.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(25, 7).CellType = NumberCellType140
        Me.spread결산_Sheet1.Cells.Get(25, 7).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(26, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(254, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(26, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(26, 0).Text = "이연자산"
        NumberCellType141.DecimalPlaces = 0
        NumberCellType141.MaximumValue = 999999999999.99R
        NumberCellType141.MinimumValue = -999999999999.99R
        NumberCellType141.Separator = ","
        NumberCellType141.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 1).CellType = NumberCellType141
        Me.spread결산_Sheet1.Cells.Get(26, 1).Text = "123,456,789,012"
        NumberCellType142.DecimalPlaces = 0
        NumberCellType142.MaximumValue = 999999999999.99R
        NumberCellType142.MinimumValue = -999999999999.99R
        NumberCellType142.Separator = ","
        NumberCellType142.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 2).CellType = NumberCellType142
        Me.spread결산_Sheet1.Cells.Get(26, 2).Text = "123,456,789,012"
        NumberCellType143.DecimalPlaces = 0
        NumberCellType143.MaximumValue = 999999999999.99R
        NumberCellType143.MinimumValue = -999999999999.99R
        NumberCellType143.Separator = ","
        NumberCellType143.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 3).CellType = NumberCellType143
        Me.spread결산_Sheet1.Cells.Get(26, 3).Text = "123,456,789,012"
        Me.spread결산_Sheet1.Cells.Get(26, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(26, 4).ForeColor = System.Drawing.Color.Blue
        Me.spread결산_Sheet1.Cells.Get(26, 4).Text = "(부채총계)"
        Me.spread결산_Sheet1.Cells.Get(26, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType144.DecimalPlaces = 0
        NumberCellType144.MaximumValue = 999999999999.99R
        NumberCellType144.MinimumValue = -999999999999.99R
        NumberCellType144.Separator = ","
        NumberCellType144.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 5).CellType = NumberCellType144
        Me.spread결산_Sheet1.Cells.Get(26, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType145.DecimalPlaces = 0
        NumberCellType145.MaximumValue = 999999999999.99R
        NumberCellType145.MinimumValue = -999999999999.99R
        NumberCellType145.Separator = ","
        NumberCellType145.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 6).CellType = NumberCellType145
        Me.spread결산_Sheet1.Cells.Get(26, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType146.DecimalPlaces = 0
        NumberCellType146.MaximumValue = 999999999999.99R
        NumberCellType146.MinimumValue = -999999999999.99R
        NumberCellType146.Separator = ","
        NumberCellType146.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(26, 7).CellType = NumberCellType146
        Me.spread결산_Sheet1.Cells.Get(27, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(27, 0).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(27, 0).Text = "(자산총계)"
        Me.spread결산_Sheet1.Cells.Get(27, 1).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType147.DecimalPlaces = 0
        NumberCellType147.MaximumValue = 999999999999.99R
        NumberCellType147.MinimumValue = -999999999999.99R
        NumberCellType147.Separator = ","
        NumberCellType147.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 1).CellType = NumberCellType147
        Me.spread결산_Sheet1.Cells.Get(27, 2).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType148.DecimalPlaces = 0
        NumberCellType148.MaximumValue = 999999999999.99R
        NumberCellType148.MinimumValue = -999999999999.99R
        NumberCellType148.Separator = ","
        NumberCellType148.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 2).CellType = NumberCellType148
        Me.spread결산_Sheet1.Cells.Get(27, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType149.DecimalPlaces = 0
        NumberCellType149.MaximumValue = 999999999999.99R
        NumberCellType149.MinimumValue = -999999999999.99R
        NumberCellType149.Separator = ","
        NumberCellType149.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 3).CellType = NumberCellType149
        Me.spread결산_Sheet1.Cells.Get(27, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(27, 4).ForeColor = System.Drawing.Color.Red
        Me.spread결산_Sheet1.Cells.Get(27, 4).Text = "(순자산)"
        Me.spread결산_Sheet1.Cells.Get(27, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType150.DecimalPlaces = 0
        NumberCellType150.MaximumValue = 999999999999.99R
        NumberCellType150.MinimumValue = -999999999999.99R
        NumberCellType150.Separator = ","
        NumberCellType150.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 5).CellType = NumberCellType150
        Me.spread결산_Sheet1.Cells.Get(27, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType151.DecimalPlaces = 0
        NumberCellType151.MaximumValue = 999999999999.99R
        NumberCellType151.MinimumValue = -999999999999.99R
        NumberCellType151.Separator = ","
        NumberCellType151.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 6).CellType = NumberCellType151
        Me.spread결산_Sheet1.Cells.Get(27, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        NumberCellType152.DecimalPlaces = 0
        NumberCellType152.MaximumValue = 999999999999.99R
        NumberCellType152.MinimumValue = -999999999999.99R
        NumberCellType152.Separator = ","
        NumberCellType152.ShowSeparator = True
        Me.spread결산_Sheet1.Cells.Get(27, 7).CellType = NumberCellType152
        Me.spread결산_Sheet1.Cells.Get(27, 8).Text = "(자산-부채)"
        Me.spread결산_Sheet1.Cells.Get(28, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.spread결산_Sheet1.Cells.Get(28, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(28, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(28, 0).Text = _
            "항목설명: 자산총계 = 당좌자산합계 + 재고자산 + 고정자산 + 이연자산, 당좌자산합계 = 현금잔액 + 은행잔고 + 외상매출금 + 받을어음 + 대여금 +" & _
            " 기타당좌자산"
        Me.spread결산_Sheet1.Cells.Get(29, 0).BackColor = System.Drawing.Color.RoyalBlue
        Me.spread결산_Sheet1.Cells.Get(29, 0).ColumnSpan = 9
        Me.spread결산_Sheet1.Cells.Get(29, 0).ForeColor = System.Drawing.Color.White
        Me.spread결산_Sheet1.Cells.Get(29, 0).Text = _
            "          부채총계 = 유동부채합계 + 고정부채, 유동부채합계 = 외상매입금 + 지" & _
            "급어음 + 미지급금 + 차입금 + 선수금 + 예수금 + 가수금 + 기타유동부채"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 0).Text = "항목"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 1).Text = "합계금액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 2).Text = "공급가액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 3).Text = "부가세액"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 4).Text = "외상"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 5).Text = "현금"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 6).Text = "은행"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 7).Text = "카드"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 8).Text = "어음"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 9).Text = "라벨1"
        Me.spread결산_Sheet1.ColumnHeader.Cells.Get(0, 10).Text = "라벨2"
        Me.spread결산_Sheet1.Columns.Get(0).Label = "항목"
        Me.spread결산_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(0).Width = 106.0!
        Me.spread결산_Sheet1.Columns.Get(1).Label = "합계금액"
        Me.spread결산_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(1).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(2).Label = "공급가액"
        Me.spread결산_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(2).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(3).Label = "부가세액"
        Me.spread결산_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(3).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(4).Label = "외상"
        Me.spread결산_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(4).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(5).Label = "현금"
        Me.spread결산_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(5).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(6).Label = "은행"
        Me.spread결산_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(6).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(7).Label = "카드"
        Me.spread결산_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(7).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(8).Label = "어음"
        Me.spread결산_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Columns.Get(8).Width = 104.0!
        Me.spread결산_Sheet1.Columns.Get(9).Label = "라벨1"
        Me.spread결산_Sheet1.Columns.Get(9).Width = 90.0!
        Me.spread결산_Sheet1.Columns.Get(10).Label = "라벨2"
        Me.spread결산_Sheet1.Columns.Get(10).Width = 90.0!
        Me.spread결산_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        CType(Me.spread결산_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread결산_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산_Sheet1.Rows.Get(4).Height = 33.0!
        Me.spread결산_Sheet1.SheetName = "Sheet1"
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.pm시재인쇄, Me.pm엑셀파일로저장})
        '
        'pm시재인쇄
        '
        Me.pm시재인쇄.Index = 0
        Me.pm시재인쇄.Text = "인쇄"
        '
        'pm엑셀파일로저장
        '
        Me.pm엑셀파일로저장.Index = 1
        Me.pm엑셀파일로저장.Text = "엑셀파일로저장"
        '
        'MainStatusBar
        '
        Me.MainStatusBar.Location = New System.Drawing.Point(0, 707)
        Me.MainStatusBar.Name = "sb1"
        Me.MainStatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.MainStatusBar.ShowPanels = True
        Me.MainStatusBar.Size = New System.Drawing.Size(1004, 22)
        Me.MainStatusBar.TabIndex = 7
        Me.MainStatusBar.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 988
        '
        'spread결산인쇄
        '
        Me.spread결산인쇄.Location = New System.Drawing.Point(696, 440)
        Me.spread결산인쇄.Name = "spread결산인쇄"
        Me.spread결산인쇄.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.spread결산인쇄_Sheet1})
        Me.spread결산인쇄.Size = New System.Drawing.Size(228, 112)
        Me.spread결산인쇄.TabIndex = 8
        Me.spread결산인쇄.Visible = False
        '
        'spread결산인쇄_Sheet1
        '
        Me.spread결산인쇄_Sheet1.Reset()
        Me.spread결산인쇄_Sheet1.ColumnCount = 5
        Me.spread결산인쇄_Sheet1.RowCount = 25
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).CellType = TextCellType2
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("굴림", 15.75!, (System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.spread결산인쇄_Sheet1.Cells.Get(0, 1).Text = "과목별 시재"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 0).Text = "거래일자:"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).ColumnSpan = 2
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(2, 2).Text = "인쇄일자:"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).Border = ComplexBorder1
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).Text = "과   목"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).Border = ComplexBorder2
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).Text = "당   일"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).Border = ComplexBorder3
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).Text = "전   일"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).Border = ComplexBorder4
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).ParseFormatString = "G"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).Text = "증   감"
        Me.spread결산인쇄_Sheet1.Cells.Get(3, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 0).Border = ComplexBorder5
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 1).Border = ComplexBorder6
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 2).Border = ComplexBorder7
        Me.spread결산인쇄_Sheet1.Cells.Get(4, 3).Border = ComplexBorder8
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 0).Border = ComplexBorder9
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 1).Border = ComplexBorder10
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 2).Border = ComplexBorder11
        Me.spread결산인쇄_Sheet1.Cells.Get(5, 3).Border = ComplexBorder12
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 0).Border = ComplexBorder13
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 1).Border = ComplexBorder14
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 2).Border = ComplexBorder15
        Me.spread결산인쇄_Sheet1.Cells.Get(6, 3).Border = ComplexBorder16
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 0).Border = ComplexBorder17
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 1).Border = ComplexBorder18
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 2).Border = ComplexBorder19
        Me.spread결산인쇄_Sheet1.Cells.Get(7, 3).Border = ComplexBorder20
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 0).Border = ComplexBorder21
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 1).Border = ComplexBorder22
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 2).Border = ComplexBorder23
        Me.spread결산인쇄_Sheet1.Cells.Get(8, 3).Border = ComplexBorder24
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 0).Border = ComplexBorder25
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 1).Border = ComplexBorder26
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 2).Border = ComplexBorder27
        Me.spread결산인쇄_Sheet1.Cells.Get(9, 3).Border = ComplexBorder28
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 0).Border = ComplexBorder29
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 1).Border = ComplexBorder30
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 2).Border = ComplexBorder31
        Me.spread결산인쇄_Sheet1.Cells.Get(10, 3).Border = ComplexBorder32
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 0).Border = ComplexBorder33
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 1).Border = ComplexBorder34
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 2).Border = ComplexBorder35
        Me.spread결산인쇄_Sheet1.Cells.Get(11, 3).Border = ComplexBorder36
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 0).Border = ComplexBorder37
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 1).Border = ComplexBorder38
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 2).Border = ComplexBorder39
        Me.spread결산인쇄_Sheet1.Cells.Get(12, 3).Border = ComplexBorder40
        Me.spread결산인쇄_Sheet1.Cells.Get(ROW_실적_경상이익, 0).Border = ComplexBorder41
        Me.spread결산인쇄_Sheet1.Cells.Get(ROW_실적_경상이익, 1).Border = ComplexBorder42
        Me.spread결산인쇄_Sheet1.Cells.Get(ROW_실적_경상이익, 2).Border = ComplexBorder43
        Me.spread결산인쇄_Sheet1.Cells.Get(ROW_실적_경상이익, 3).Border = ComplexBorder44
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 0).Border = ComplexBorder45
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 1).Border = ComplexBorder46
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 2).Border = ComplexBorder47
        Me.spread결산인쇄_Sheet1.Cells.Get(14, 3).Border = ComplexBorder48
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 0).Border = ComplexBorder49
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 1).Border = ComplexBorder50
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 2).Border = ComplexBorder51
        Me.spread결산인쇄_Sheet1.Cells.Get(15, 3).Border = ComplexBorder52
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 0).Border = ComplexBorder53
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 1).Border = ComplexBorder54
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 2).Border = ComplexBorder55
        Me.spread결산인쇄_Sheet1.Cells.Get(16, 3).Border = ComplexBorder56
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 0).Border = ComplexBorder57
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 1).Border = ComplexBorder58
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 2).Border = ComplexBorder59
        Me.spread결산인쇄_Sheet1.Cells.Get(17, 3).Border = ComplexBorder60
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 0).Border = ComplexBorder61
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 1).Border = ComplexBorder62
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 2).Border = ComplexBorder63
        Me.spread결산인쇄_Sheet1.Cells.Get(18, 3).Border = ComplexBorder64
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 0).Border = ComplexBorder65
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 1).Border = ComplexBorder66
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 2).Border = ComplexBorder67
        Me.spread결산인쇄_Sheet1.Cells.Get(19, 3).Border = ComplexBorder68
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 0).Border = ComplexBorder69
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 1).Border = ComplexBorder70
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 2).Border = ComplexBorder71
        Me.spread결산인쇄_Sheet1.Cells.Get(20, 3).Border = ComplexBorder72
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 0).Border = ComplexBorder73
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 1).Border = ComplexBorder74
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 2).Border = ComplexBorder75
        Me.spread결산인쇄_Sheet1.Cells.Get(21, 3).Border = ComplexBorder76
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 0).Border = ComplexBorder77
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 1).Border = ComplexBorder78
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 2).Border = ComplexBorder79
        Me.spread결산인쇄_Sheet1.Cells.Get(22, 3).Border = ComplexBorder80
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 0).Border = ComplexBorder81
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 1).Border = ComplexBorder82
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 2).Border = ComplexBorder83
        Me.spread결산인쇄_Sheet1.Cells.Get(23, 3).Border = ComplexBorder84
        Me.spread결산인쇄_Sheet1.Columns.Get(0).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(1).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(2).Width = 120.0!
        Me.spread결산인쇄_Sheet1.Columns.Get(3).Width = 120.0!
        Me.spread결산인쇄_Sheet1.PrintInfo.Margin.Left = 100
        Me.spread결산인쇄_Sheet1.PrintInfo.Margin.Top = 100
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowBorder = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowColumnHeaders = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowGrid = False
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowPrintDialog = True
        Me.spread결산인쇄_Sheet1.PrintInfo.ShowRowHeaders = False
        CType(Me.spread결산인쇄_Sheet1.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.spread결산인쇄_Sheet1.Rows.Get(0).Height = 35.0!
        Me.spread결산인쇄_Sheet1.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(ROW_실적_경상이익).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.Rows.Get(23).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.spread결산인쇄_Sheet1.SheetName = "Sheet1"
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 1
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        Me.ToolbarsManager.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2003
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "utbm1"
        ButtonTool2.InstanceProps.IsFirstInGroup = True
        ButtonTool5.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, ButtonTool3, ButtonTool4, ButtonTool5})
        Me.ToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Appearance1.Image = resources.GetObject("Appearance1.Image")
        ButtonTool6.SharedProps.AppearancesSmall.Appearance = Appearance1
        ButtonTool6.SharedProps.Caption = "새로고치기(F5)"
        ButtonTool6.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance2.Image = resources.GetObject("Appearance2.Image")
        ButtonTool7.SharedProps.AppearancesSmall.Appearance = Appearance2
        ButtonTool7.SharedProps.Caption = "매출원가재계산"
        ButtonTool7.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance3.Image = resources.GetObject("Appearance3.Image")
        ButtonTool8.SharedProps.AppearancesSmall.Appearance = Appearance3
        ButtonTool8.SharedProps.Caption = "엑셀파일로저장"
        ButtonTool8.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance4.Image = resources.GetObject("Appearance4.Image")
        ButtonTool9.SharedProps.AppearancesSmall.Appearance = Appearance4
        ButtonTool9.SharedProps.Caption = "인쇄"
        ButtonTool9.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance5.Image = resources.GetObject("Appearance5.Image")
        ButtonTool10.SharedProps.AppearancesSmall.Appearance = Appearance5
        ButtonTool10.SharedProps.Caption = "닫기"
        ButtonTool10.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Appearance6.Image = resources.GetObject("Appearance6.Image")
        ButtonTool11.SharedProps.AppearancesSmall.Appearance = Appearance6
        ButtonTool11.SharedProps.Caption = "미리보기"
        ButtonTool11.SharedProps.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.ToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool10, ButtonTool11})
        '
        '_frm2510_Toolbars_Dock_Area_Left
        '
        Me._frm2510_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm2510_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frm2510_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 27)
        Me._frm2510_Toolbars_Dock_Area_Left.Name = "_frm2510_Toolbars_Dock_Area_Left"
        Me._frm2510_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 680)
        Me._frm2510_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Right
        '
        Me._frm2510_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm2510_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frm2510_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1004, 27)
        Me._frm2510_Toolbars_Dock_Area_Right.Name = "_frm2510_Toolbars_Dock_Area_Right"
        Me._frm2510_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 680)
        Me._frm2510_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Top
        '
        Me._frm2510_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm2510_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frm2510_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frm2510_Toolbars_Dock_Area_Top.Name = "_frm2510_Toolbars_Dock_Area_Top"
        Me._frm2510_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1004, 27)
        Me._frm2510_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        '_frm2510_Toolbars_Dock_Area_Bottom
        '
        Me._frm2510_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grip
        Me._frm2510_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frm2510_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frm2510_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frm2510_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 707)
        Me._frm2510_Toolbars_Dock_Area_Bottom.Name = "_frm2510_Toolbars_Dock_Area_Bottom"
        Me._frm2510_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1004, 0)
        Me._frm2510_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Location = New System.Drawing.Point(198, 198)
        Me.PrintPreviewDialog1.MinimumSize = New System.Drawing.Size(375, 250)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialog1.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 10000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 20
        '
        'SettlementReportForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1004, 729)
        Me.Controls.Add(Me.spread결산인쇄)
        Me.Controls.Add(Me.spread결산)
        Me.Controls.Add(Me.pnl검색조건)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._frm2510_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.MainStatusBar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm2510"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2510-결산보고서"
        Me.pnl검색조건.ResumeLayout(False)
        CType(Me.spread결산, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산인쇄, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spread결산인쇄_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
