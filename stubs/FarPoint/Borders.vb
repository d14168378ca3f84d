' Stand-in for FarPoint Spread, written from this project's calls: the cell and row borders.
Namespace FarPoint.Win

    Public Enum ComplexBorderSideStyle
        None = 0
    End Enum

    Public Class ComplexBorderSide
        Public Style As ComplexBorderSideStyle

        Public Sub New(ByVal style As ComplexBorderSideStyle)
            Me.Style = style
        End Sub
    End Class

    ' Sides in the order left, top, right, bottom; stored for the look only.
    Public Class ComplexBorder
        Public Sides() As ComplexBorderSide

        Public Sub New(ByVal ParamArray sides() As ComplexBorderSide)
            Me.Sides = sides
        End Sub
    End Class

    ' A line of one colour and width on the chosen sides of a cell or row; drawn by FpSpread.
    Public Class LineBorder
        Public Color As Color
        Public Thickness As Integer
        Public Left, Top, Right, Bottom As Boolean

        Public Sub New(ByVal color As Color, ByVal thickness As Integer, Optional ByVal left As Boolean = True, Optional ByVal top As Boolean = True, Optional ByVal right As Boolean = True, Optional ByVal bottom As Boolean = True)
            Me.Color = color : Me.Thickness = thickness
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    Public Class LineBorderFactory
        Public Function CreateLineBorder(ByVal color As Color, ByVal thickness As Integer, ByVal left As Boolean, ByVal top As Boolean, ByVal right As Boolean, ByVal bottom As Boolean) As LineBorder
            Return New LineBorder(color, thickness, left, top, right, bottom)
        End Function
    End Class

End Namespace
