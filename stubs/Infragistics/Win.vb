' Stand-in for the Infragistics controls (Infragistics.Win: appearances, enums, value lists),
' written from the calls this project makes.
Namespace Infragistics.Win

    Public Class Appearance
        Public Property BackColor As Color
        Public Property ForeColor As Color
        ' An Image, or an Integer index into the owner's image list.
        Public Property Image As Object
    End Class

    Public Enum DefaultableBoolean
        [Default]
        [True]
        [False]
    End Enum

    Public Enum UIElementButtonStyle
        Office2003Button
        Office2003ToolbarButton
        OfficeXPButton
        VisualStudio2005Button
        WindowsXPCommandButton
        FlatBorderless
    End Enum

    Public Enum UIElementBorderStyle
        None
        Dashed
    End Enum

    Public Enum EmbeddableElementDisplayStyle
        Office2003
    End Enum

    Public Enum ButtonDisplayStyle
        Always
    End Enum

    Public Enum DropDownStyle
        DropDown
        DropDownList
    End Enum

    Public Class ValueListItem
        Public Property DataValue As Object
        Public Property DisplayText As String
        Public Property Appearance As Appearance

        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ' The items of a combo editor or an option set; the owner's list shows them.
    Public Class ValueListItemsCollection
        Private ReadOnly m_list As IList
        Private ReadOnly m_added As Action(Of ValueListItem)

        Friend Sub New(list As IList, Optional added As Action(Of ValueListItem) = Nothing)
            m_list = list
            m_added = added
        End Sub

        Public Function Add(item As ValueListItem) As ValueListItem
            m_list.Add(item)
            If m_added IsNot Nothing Then m_added(item)
            Return item
        End Function

        Public Function Add(dataValue As Object) As ValueListItem
            Return Add(New ValueListItem With {.DataValue = dataValue, .DisplayText = CStr(dataValue)})
        End Function

        Public Sub Clear()
            m_list.Clear()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_list.Count
            End Get
        End Property

        Public Function [Get](index As Integer) As ValueListItem
            Return CType(m_list(index), ValueListItem)
        End Function
    End Class

End Namespace
