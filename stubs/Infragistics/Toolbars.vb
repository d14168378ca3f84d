' Stand-in for the Infragistics controls (Infragistics.Win.UltraWinToolbars: toolbar manager, tools,
' dock areas), written from the calls this project makes.
' The manager shows each toolbar as a ToolStrip in its top dock area; a click on a tool raises
' ToolClick with the tool. Tools in toolbars and popup menus share the SharedProps of the tool of
' the same key in the manager's Tools.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum ToolbarStyle
        Office2003
    End Enum

    ' Same numbers as DockStyle.
    Public Enum DockedPosition
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
    End Enum

    Public Enum ToolDisplayStyle
        ImageAndText
        TextOnlyAlways
        ImageOnlyOnToolbars
    End Enum

    Public Class ToolAppearances
        Public Property Appearance As Appearance
    End Class

    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
    End Class

    Public Class SharedProps
        Friend ReadOnly Items As New List(Of ToolStripItem)
        Public ReadOnly Property AppearancesSmall As New ToolAppearances
        Public ReadOnly Property AppearancesLarge As New ToolAppearances
        Public Property DisplayStyle As ToolDisplayStyle
        ''' <summary>
        ''' Shortcut is only stored, so no key press runs the tool and ShowShortcutsInToolTips adds
        ''' nothing to tooltips; in Infragistics the shortcut clicks the tool and can be shown in
        ''' its tooltip.
        ''' </summary>
        Public Property Shortcut As Shortcut
        Private m_caption As String = ""
        Private m_toolTipText As String = ""
        Private m_enabled As Boolean = True
        Private m_visible As Boolean = True

        Public Property Caption As String
            Get
                Return m_caption
            End Get
            Set(value As String)
                m_caption = value
                Apply()
            End Set
        End Property

        Public Property ToolTipText As String
            Get
                Return m_toolTipText
            End Get
            Set(value As String)
                m_toolTipText = value
                Apply()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(value As Boolean)
                m_enabled = value
                Apply()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                Apply()
            End Set
        End Property

        Friend Sub Apply()
            For Each it As ToolStripItem In Items
                it.Text = m_caption
                it.ToolTipText = If(m_toolTipText = "", m_caption, m_toolTipText)
                it.Enabled = m_enabled
                it.Available = m_visible
            Next
        End Sub
    End Class

    Public Class ToolBase
        Public ReadOnly Property Key As String
        Public ReadOnly Property SharedProps As New SharedProps
        Public ReadOnly Property InstanceProps As New InstanceProps

        Public Sub New(key As String)
            Me.Key = key
            SharedProps.Caption = key
        End Sub
    End Class

    Public Class ButtonTool
        Inherits ToolBase

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ' A button that stays pressed while Checked; a click toggles it before ToolClick.
    Public Class StateButtonTool
        Inherits ToolBase
        Private m_checked As Boolean

        ''' <summary>
        ''' optionSetKey is ignored in this stub, so checking one state button never unchecks
        ''' another; in Infragistics, state buttons that share an option set act as a group in which
        ''' checking one unchecks the rest.
        ''' </summary>
        Public Sub New(key As String, optionSetKey As String)
            MyBase.New(key)
        End Sub

        Public Property Checked As Boolean
            Get
                Return m_checked
            End Get
            Set(value As Boolean)
                m_checked = value
                For Each it As ToolStripItem In SharedProps.Items
                    If TypeOf it Is ToolStripButton Then CType(it, ToolStripButton).Checked = value
                    If TypeOf it Is ToolStripMenuItem Then CType(it, ToolStripMenuItem).Checked = value
                Next
            End Set
        End Property
    End Class

    Public Class PopupMenuTool
        Inherits ToolBase
        Public ReadOnly Property Tools As New List(Of ToolBase)

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class ToolsCollection
        Inherits KeyedCollection(Of String, ToolBase)

        Protected Overrides Function GetKeyForItem(item As ToolBase) As String
            Return item.Key
        End Function

        Public Sub AddRange(tools As ToolBase())
            For Each t As ToolBase In tools
                Add(t)
            Next
        End Sub
    End Class

    Public Class UltraToolbar
        Public ReadOnly Property Key As String
        Public Property Text As String
        ''' <summary>
        ''' DockedColumn and DockedRow are only stored; EndInit stacks every toolbar in the top dock
        ''' area in list order, where Infragistics places each toolbar at its docked row and column.
        ''' </summary>
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public ReadOnly Property Tools As New List(Of ToolBase)

        Public Sub New(key As String)
            Me.Key = key
        End Sub
    End Class

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tool As ToolBase

        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
    End Class

    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Public Event ToolClick(sender As Object, e As ToolClickEventArgs)
        Public ReadOnly Property Toolbars As New List(Of UltraToolbar)
        Public ReadOnly Property Tools As New ToolsCollection
        Public Property Appearance As Appearance
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainer As Control
        Public Property ImageListSmall As ImageList
        ''' <summary>
        ''' LockToolbars and ShowQuickCustomizeButton are only stored; the strips always have hidden
        ''' grips and no customize button, unlike Infragistics, which shows the quick customize
        ''' button when it is on.
        ''' </summary>
        Public Property LockToolbars As Boolean
        Public Property ShowFullMenusDelay As Integer
        Public Property ShowQuickCustomizeButton As Boolean
        Public Property ShowShortcutsInToolTips As Boolean
        Public Property ShowToolTips As Boolean = True
        Public Property Style As ToolbarStyle
        Public Property ActiveTool As ToolBase
        Friend ReadOnly DockAreas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly m_strips As New List(Of ToolStrip)
        Private m_enabled As Boolean = True

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return m_enabled
            End Get
            Set(value As Boolean)
                m_enabled = value
                For Each s As ToolStrip In m_strips
                    s.Enabled = value
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ' Builds a ToolStrip for each toolbar in the top dock area.
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim area As UltraToolbarsDockArea = DockAreas.Find(Function(a) a.DockedPosition = DockedPosition.Top)
            ' No toolbar is built when there is no top dock area, and areas at other positions
            ' never get one, unlike Infragistics, which docks toolbars on any side.
            If area Is Nothing Then Return
            Dim height As Integer = 0
            For Each tb As UltraToolbar In Toolbars
                Dim strip As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden, .ShowItemToolTips = ShowToolTips, .Text = tb.Text}
                AddItems(strip.Items, tb.Tools, True)
                area.Controls.Add(strip)
                m_strips.Add(strip)
                height += strip.Height
            Next
            area.Height = height
        End Sub

        Private Sub AddItems(items As ToolStripItemCollection, list As List(Of ToolBase), onToolbar As Boolean)
            For Each t As ToolBase In list
                If t.InstanceProps.IsFirstInGroup Then items.Add(New ToolStripSeparator)
                items.Add(MakeItem(If(Tools.Contains(t.Key), Tools(t.Key), t), onToolbar))
            Next
        End Sub

        Private Function MakeItem(tool As ToolBase, onToolbar As Boolean) As ToolStripItem
            Dim it As ToolStripItem
            If TypeOf tool Is PopupMenuTool Then
                Dim dd As ToolStripDropDownItem = If(onToolbar, CType(New ToolStripDropDownButton, ToolStripDropDownItem), New ToolStripMenuItem)
                AddItems(dd.DropDownItems, CType(tool, PopupMenuTool).Tools, False)
                it = dd
            Else
                it = If(onToolbar, CType(New ToolStripButton, ToolStripItem), New ToolStripMenuItem)
                AddHandler it.Click, AddressOf Item_Click
            End If
            Dim sp As SharedProps = tool.SharedProps
            If sp.AppearancesSmall.Appearance IsNot Nothing Then
                Dim img As Object = sp.AppearancesSmall.Appearance.Image
                If TypeOf img Is Image Then
                    it.Image = CType(img, Image)
                ElseIf TypeOf img Is Integer AndAlso ImageListSmall IsNot Nothing AndAlso CInt(img) < ImageListSmall.Images.Count Then
                    it.Image = ImageListSmall.Images(CInt(img))
                End If
                If Not sp.AppearancesSmall.Appearance.ForeColor.IsEmpty Then it.ForeColor = sp.AppearancesSmall.Appearance.ForeColor
                If Not sp.AppearancesSmall.Appearance.BackColor.IsEmpty Then it.BackColor = sp.AppearancesSmall.Appearance.BackColor
            End If
            Select Case sp.DisplayStyle
                Case ToolDisplayStyle.TextOnlyAlways
                    it.DisplayStyle = ToolStripItemDisplayStyle.Text
                Case ToolDisplayStyle.ImageOnlyOnToolbars
                    it.DisplayStyle = If(onToolbar AndAlso it.Image IsNot Nothing, ToolStripItemDisplayStyle.Image, ToolStripItemDisplayStyle.ImageAndText)
                Case Else
                    it.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End Select
            it.Tag = tool
            sp.Items.Add(it)
            sp.Apply()
            ' Shows the state button's current state on the new item too.
            If TypeOf tool Is StateButtonTool Then CType(tool, StateButtonTool).Checked = CType(tool, StateButtonTool).Checked
            Return it
        End Function

        Private Sub Item_Click(sender As Object, e As EventArgs)
            Dim tool As ToolBase = CType(CType(sender, ToolStripItem).Tag, ToolBase)
            If TypeOf tool Is StateButtonTool Then CType(tool, StateButtonTool).Checked = Not CType(tool, StateButtonTool).Checked
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub
    End Class

    ' The strip of the form where the manager's toolbars are docked.
    Public Class UltraToolbarsDockArea
        Inherits Panel
        Private m_position As DockedPosition
        Private m_manager As UltraToolbarsManager

        Public Property DockedPosition As DockedPosition
            Get
                Return m_position
            End Get
            Set(value As DockedPosition)
                m_position = value
                Dock = CType(value, DockStyle)
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return m_manager
            End Get
            Set(value As UltraToolbarsManager)
                m_manager = value
                value.DockAreas.Add(Me)
            End Set
        End Property
    End Class

End Namespace
