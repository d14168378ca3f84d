' Stand-in for the Infragistics controls (tree, explorer bar, calendar info, print document),
' written from the calls this project makes.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTree

    Public Enum NodeStyle
        Standard
    End Enum

    Public Enum SelectType
        None
    End Enum

    Public Class Override
        Public Property NodeStyle As NodeStyle
        Public Property SelectionType As SelectType
    End Class

    Public Class UltraTreeNode
        Inherits TreeNode
        Public Property Override As Override

        Public Property CheckedState As CheckState
            Get
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = (value = CheckState.Checked)
            End Set
        End Property
    End Class

    Public Class UltraTree
        Inherits TreeView
        Implements ISupportInitialize
        Public Property Override As Override

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Class ItemSettings
        Friend Label As Label
        Private m_enabled As DefaultableBoolean

        Public Property Enabled As DefaultableBoolean
            Get
                Return m_enabled
            End Get
            Set(value As DefaultableBoolean)
                m_enabled = value
                If Label IsNot Nothing Then Label.Enabled = (value <> DefaultableBoolean.False)
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarItem
        Public Property Key As String
        Public Property Text As String
        Public ReadOnly Property Settings As New ItemSettings
    End Class

    Public Class UltraExplorerBarItemsCollection
        Inherits KeyedCollection(Of String, UltraExplorerBarItem)

        Protected Overrides Function GetKeyForItem(item As UltraExplorerBarItem) As String
            Return item.Key
        End Function

        Public Sub AddRange(items As UltraExplorerBarItem())
            For Each i As UltraExplorerBarItem In items
                Add(i)
            Next
        End Sub
    End Class

    Public Class UltraExplorerBarGroup
        Public Property Key As String
        Public Property Text As String
        Public ReadOnly Property Items As New UltraExplorerBarItemsCollection
    End Class

    Public Class UltraExplorerBarGroupsCollection
        Inherits KeyedCollection(Of String, UltraExplorerBarGroup)
        Private ReadOnly m_owner As UltraExplorerBar

        Friend Sub New(owner As UltraExplorerBar)
            m_owner = owner
        End Sub

        Protected Overrides Function GetKeyForItem(item As UltraExplorerBarGroup) As String
            Return item.Key
        End Function

        Public Sub AddRange(groups As UltraExplorerBarGroup())
            For Each g As UltraExplorerBarGroup In groups
                Add(g)
                m_owner.ShowGroup(g)
            Next
        End Sub
    End Class

    ' Each group is a bold heading over a line for each of its items.
    Public Class UltraExplorerBar
        Inherits FlowLayoutPanel

        Public ReadOnly Property Groups As UltraExplorerBarGroupsCollection

        Public Sub New()
            Groups = New UltraExplorerBarGroupsCollection(Me)
            FlowDirection = FlowDirection.TopDown
        End Sub

        Friend Sub ShowGroup(g As UltraExplorerBarGroup)
            Controls.Add(New Label With {.Text = g.Text, .AutoSize = True, .Font = New Font(Font, FontStyle.Bold)})
            For Each item As UltraExplorerBarItem In g.Items
                item.Settings.Label = New Label With {.Text = item.Text, .AutoSize = True}
                item.Settings.Enabled = item.Settings.Enabled
                Controls.Add(item.Settings.Label)
            Next
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinSchedule

    Public Class UltraCalendarInfo
        Inherits Component
    End Class

End Namespace

Namespace Infragistics.Win.Printing

    Public Class UltraPrintDocument
        Inherits System.Drawing.Printing.PrintDocument

        ' The document's own controller, which sends the pages to the printer.
        Private ReadOnly m_printer As System.Drawing.Printing.PrintController

        Public Sub New(container As IContainer)
            container.Add(Me)
            m_printer = PrintController
        End Sub

        ' Mono's preview leaves its controller on the document, and keeps the one a print dialog left
        ' there instead of putting on its own. So a job the preview runs draws into that preview, and
        ' any other job that finds a preview's leftover sends its pages to the printer.
        Protected Overrides Sub OnBeginPrint(ByVal e As System.Drawing.Printing.PrintEventArgs)
            Dim preview As Boolean = False
            For Each frame As StackFrame In New StackTrace().GetFrames()
                If frame.GetMethod().DeclaringType Is GetType(PrintPreviewControl) Then preview = True
            Next
            If preview Then
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is PrintPreviewDialog AndAlso CType(f, PrintPreviewDialog).Document Is Me Then
                        RemoveHandler CType(f.Controls(0), ToolBar).ButtonClick, AddressOf PreviewButtonClick
                        AddHandler CType(f.Controls(0), ToolBar).ButtonClick, AddressOf PreviewButtonClick
                        If Not PrintController.IsPreview Then PrintController = New PrintControllerWithStatusDialog(CType(GetType(PrintPreviewControl).GetField("controller", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(CType(f, PrintPreviewDialog).PrintPreviewControl), System.Drawing.Printing.PrintController))
                    End If
                Next
            ElseIf Not preview AndAlso PrintController.IsPreview AndAlso TypeOf PrintController Is PrintControllerWithStatusDialog Then
                PrintController = m_printer
            End If
            MyBase.OnBeginPrint(e)
        End Sub

        ' Mono's preview print button (the first of its tool bar) only writes "do print here": it prints the
        ' preview's document, as on .NET.
        Private Shared Sub PreviewButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs)
            If e.Button Is CType(sender, ToolBar).Buttons(0) Then CType(CType(sender, ToolBar).Parent, PrintPreviewDialog).Document.Print()
        End Sub

        ' Mono's printer graphics (libgdiplus, page unit Display: 1/100 inch) draws lines in the page unit but
        ' DrawString in points, its text at 100/72 of its size; both follow the world transform (neither the
        ' page scale). In points at a 0.72 transform, lines and text alike come out in 1/100 inch. The same
        ' graphics serves every page, so the transform is set, not multiplied.
        Protected Overrides Sub OnPrintPage(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            If Not PrintController.IsPreview AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then
                e.Graphics.PageUnit = GraphicsUnit.Point
                e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
            End If
            MyBase.OnPrintPage(e)
        End Sub
    End Class

End Namespace
