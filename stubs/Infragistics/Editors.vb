' Stand-in for the Infragistics controls (Infragistics.Win.UltraWinEditors: text, combo, check,
' date and option editors), written from the calls this project makes.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinEditors

    Public Class UltraTextEditor
        Inherits TextBox
        Implements ISupportInitialize

        Public Event ValueChanged As EventHandler

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraComboEditor
        Inherits ComboBox
        Implements ISupportInitialize

        Public ReadOnly Shadows Property Items As ValueListItemsCollection
        Public Property ButtonStyle As UIElementButtonStyle

        Public Sub New()
            Items = New ValueListItemsCollection(MyBase.Items, Sub(item) If item.Appearance IsNot Nothing Then DrawMode = DrawMode.OwnerDrawFixed)
        End Sub

        ' Items with an appearance are drawn in its colors.
        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index < 0 Then Return
            Dim item As ValueListItem = Items.Get(e.Index)
            Dim a As Appearance = If((e.State And DrawItemState.Selected) = 0, item.Appearance, Nothing)
            If a IsNot Nothing AndAlso Not a.BackColor.IsEmpty Then
                Using b As New SolidBrush(a.BackColor)
                    e.Graphics.FillRectangle(b, e.Bounds)
                End Using
            End If
            TextRenderer.DrawText(e.Graphics, item.DisplayText, e.Font, e.Bounds, If(a Is Nothing OrElse a.ForeColor.IsEmpty, e.ForeColor, a.ForeColor), TextFormatFlags.VerticalCenter)
        End Sub

        Public Shadows Property DropDownStyle As Infragistics.Win.DropDownStyle
            Get
                Return If(MyBase.DropDownStyle = ComboBoxStyle.DropDownList, Infragistics.Win.DropDownStyle.DropDownList, Infragistics.Win.DropDownStyle.DropDown)
            End Get
            Set(value As Infragistics.Win.DropDownStyle)
                MyBase.DropDownStyle = If(value = Infragistics.Win.DropDownStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        ' The DataValue of the selected item; typed text when nothing in the list is selected.
        Public Property Value As Object
            Get
                If SelectedIndex >= 0 Then Return Items.Get(SelectedIndex).DataValue
                Return If(Text = "", Nothing, Text)
            End Get
            Set(value As Object)
                Dim i As Integer = Items.Count - 1
                Do While i >= 0 AndAlso CStr(Items.Get(i).DataValue) <> CStr(value)
                    i -= 1
                Loop
                SelectedIndex = i
                If i < 0 Then Text = CStr(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class UltraCheckEditor
        Inherits CheckBox

        Public Property ButtonStyle As UIElementButtonStyle

        Public Property FlatMode As Boolean
            Get
                Return FlatStyle = FlatStyle.Flat
            End Get
            Set(value As Boolean)
                FlatStyle = If(value, FlatStyle.Flat, FlatStyle.Standard)
            End Set
        End Property
    End Class

    Public Class UltraDateTimeEditor
        Inherits DateTimePicker
        Implements ISupportInitialize

        ''' <summary>
        ''' ButtonStyle, DisplayStyle and SpinButtonDisplayStyle are only stored and change nothing
        ''' on the picker, whereas Infragistics draws the editor by them.
        ''' </summary>
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property DisplayStyle As EmbeddableElementDisplayStyle
        Public Property SpinButtonDisplayStyle As ButtonDisplayStyle

        ''' <summary>
        ''' DateTime and the inherited Value are both the picker's Date, which cannot be empty; in
        ''' Infragistics, Value is an Object that can be null when the editor holds no date.
        ''' </summary>
        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(value As Date)
                Me.Value = value
            End Set
        End Property

        Public Property FormatString As String
            Get
                Return CustomFormat
            End Get
            Set(value As String)
                CustomFormat = value
                Format = DateTimePickerFormat.Custom
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' One radio button for each item; CheckedIndex is the checked one (-1 for none).
    Public Class UltraOptionSet
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Public ReadOnly Property Items As ValueListItemsCollection
        ''' <summary>
        ''' ItemAppearance and BorderStyle are only stored, and Appearance lends only its text
        ''' color, so no border or appearance back color is drawn here; Infragistics draws the
        ''' border style and applies the appearances' back colors.
        ''' </summary>
        Public Property Appearance As Appearance
        Public Property ItemAppearance As Appearance
        Public Shadows Property BorderStyle As UIElementBorderStyle

        ' The buttons take the appearance's text color.
        Public Overrides Property ForeColor As Color
            Get
                Return If(Appearance Is Nothing OrElse Appearance.ForeColor.IsEmpty, MyBase.ForeColor, Appearance.ForeColor)
            End Get
            Set(value As Color)
                MyBase.ForeColor = value
            End Set
        End Property

        Public Sub New()
            Items = New ValueListItemsCollection(New ArrayList, Sub(item) Controls.Add(New RadioButton With {.Text = item.DisplayText, .AutoSize = True}))
        End Sub

        Public Property CheckedIndex As Integer
            Get
                For i As Integer = 0 To Controls.Count - 1
                    If CType(Controls(i), RadioButton).Checked Then Return i
                Next
                Return -1
            End Get
            Set(value As Integer)
                For i As Integer = 0 To Controls.Count - 1
                    CType(Controls(i), RadioButton).Checked = (i = value)
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
