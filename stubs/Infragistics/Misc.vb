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

        Private m_appearance As Appearance
        Public Property Appearance As Appearance
            Get
                Return m_appearance
            End Get
            Set(value As Appearance)
                m_appearance = value
                If Not value.BackColor.IsEmpty Then BackColor = value.BackColor
                If Not value.ForeColor.IsEmpty Then ForeColor = value.ForeColor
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
