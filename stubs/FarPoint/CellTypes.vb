' Stand-in for FarPoint Spread, written from this project's calls: the cell types, which turn a
' cell's value into its text and typed text back into a value.
Imports System.Globalization

Namespace FarPoint.Win.Spread.CellType

    Public Class BaseCellType
        Friend Overridable Function Format(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            Return CStr(v)
        End Function

        Friend Overridable Function Parse(ByVal s As String) As Object
            If s = "" Then Return Nothing
            Return s
        End Function
    End Class

    Public Class TextCellType
        Inherits BaseCellType
        Public Property WordWrap As Boolean

        ' Unwrapped text may run on over the empty cells beside it.
        Public Function CanOverflow() As Boolean
            Return Not WordWrap
        End Function
    End Class

    ' Holds numbers: typed text becomes a Double within MinimumValue..MaximumValue.
    Public Class NumberCellType
        Inherits BaseCellType
        Public Property DecimalPlaces As Integer = -1
        Public Property ShowSeparator As Boolean
        Public Property Separator As String = ","
        Public Property MinimumValue As Double = Double.MinValue
        Public Property MaximumValue As Double = Double.MaxValue

        Friend Overrides Function Format(ByVal v As Object) As String
            If v Is Nothing OrElse TypeOf v Is String OrElse Not IsNumeric(v) Then Return MyBase.Format(v)
            Dim nfi = CType(NumberFormatInfo.InvariantInfo.Clone(), NumberFormatInfo)
            nfi.NumberGroupSeparator = Separator
            Dim fmt = If(ShowSeparator, "#,##0", "0") & If(DecimalPlaces < 0, ".##########", If(DecimalPlaces > 0, "." & New String("0"c, DecimalPlaces), ""))
            Return CDbl(v).ToString(fmt, nfi)
        End Function

        Friend Overrides Function Parse(ByVal s As String) As Object
            Dim d As Double
            s = Trim(s)
            If ShowSeparator AndAlso Separator <> "" Then s = s.Replace(Separator, "")
            If s = "" Then Return Nothing
            If Not Double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return s
            Return Math.Min(Math.Max(d, MinimumValue), MaximumValue)
        End Function
    End Class

    ' Holds booleans; its text is "True" or "False".
    Public Class CheckBoxCellType
        Inherits BaseCellType
        Public Property Caption As String
        Public Property ThreeState As Boolean

        Friend Shared Function IsChecked(ByVal v As Object) As Boolean
            Return v IsNot Nothing AndAlso (CStr(v).ToLower() = "true" OrElse CStr(v) = "1")
        End Function

        Friend Overrides Function Parse(ByVal s As String) As Object
            If Trim(s) = "" Then Return Nothing
            Return IsChecked(Trim(s))
        End Function
    End Class

    ' Holds one of Items as its text.
    Public Class ComboBoxCellType
        Inherits BaseCellType
        Public Property Items As String() = New String() {}

        Public Sub Clear()
            Items = New String() {}
        End Sub
    End Class

End Namespace
