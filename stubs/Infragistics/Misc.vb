' Stand-in for the Infragistics controls (Infragistics.Win.Misc: button and label),
' written from the calls this project makes.
Namespace Infragistics.Win.Misc

    Public Class UltraButton
        Inherits Button

        Public Property ButtonStyle As UIElementButtonStyle
    End Class

    Public Class UltraLabel
        Inherits Label

        Public Property BorderStyleInner As UIElementBorderStyle

        Public Property Appearance As Appearance

        ' The appearance's colors win over the label's own, as the designer sets both.
        Public Overrides Property BackColor As Color
            Get
                Return If(Appearance Is Nothing OrElse Appearance.BackColor.IsEmpty, MyBase.BackColor, Appearance.BackColor)
            End Get
            Set(value As Color)
                MyBase.BackColor = value
            End Set
        End Property

        Public Overrides Property ForeColor As Color
            Get
                Return If(Appearance Is Nothing OrElse Appearance.ForeColor.IsEmpty, MyBase.ForeColor, Appearance.ForeColor)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        Public Shadows Property Padding As Size
            Get
                Return New Size(MyBase.Padding.Left, MyBase.Padding.Top)
            End Get
            Set(value As Size)
                MyBase.Padding = New Padding(value.Width, value.Height, value.Width, value.Height)
            End Set
        End Property
    End Class

End Namespace
