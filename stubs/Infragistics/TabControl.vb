' Stand-in for the Infragistics controls (Infragistics.Win.UltraWinTabControl: tab control, tabs,
' tab pages), written from the calls this project makes.
' The tab control shows the page of each visible tab in Tabs, with the tab's Text.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabLayoutStyle
        [Default]
        MultiRowAutoSize
    End Enum

End Namespace

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum ViewStyle
        Office2003
    End Enum

    Public Class UltraTab
        Public Property Key As String
        Public Property Text As String
        Friend Owner As UltraTabControl
        Private m_page As UltraTabPageControl
        Private m_visible As Boolean = True

        Public Property TabPage As UltraTabPageControl
            Get
                Return m_page
            End Get
            Set(value As UltraTabPageControl)
                m_page = value
                value.Tab = Me
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                If Owner IsNot Nothing Then Owner.ShowTabs()
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits KeyedCollection(Of String, UltraTab)
        Private ReadOnly m_owner As UltraTabControl

        Friend Sub New(owner As UltraTabControl)
            m_owner = owner
        End Sub

        Protected Overrides Function GetKeyForItem(item As UltraTab) As String
            Return item.Key
        End Function

        ''' <summary>
        ''' Only tabs added through AddRange get an owner and are shown; a tab added with the
        ''' inherited Add stays off the control and its Visible changes nothing, whereas
        ''' Infragistics shows tabs added either way.
        ''' </summary>
        Public Sub AddRange(tabs As UltraTab())
            For Each t As UltraTab In tabs
                t.Owner = m_owner
                Add(t)
            Next
            m_owner.ShowTabs()
        End Sub
    End Class

    Public Class UltraTabPageControl
        Inherits TabPage
        Public Property Tab As UltraTab
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits TabPage
    End Class

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As UltraTab

        Public Sub New(tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Public Event SelectedTabChanged(sender As Object, e As SelectedTabChangedEventArgs)
        Public ReadOnly Property Tabs As UltraTabsCollection
        ''' <summary>
        ''' SharedControlsPage is only stored and never put on the control, so its controls appear
        ''' on no tab; in Infragistics, controls on the shared controls page appear on every tab.
        ''' </summary>
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        Public Property ViewStyle As ViewStyle
        Public Property TabButtonStyle As UIElementButtonStyle
        Private m_layout As Infragistics.Win.UltraWinTabs.TabLayoutStyle
        Private m_showing As Boolean

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
        End Sub

        Public Property TabLayoutStyle As Infragistics.Win.UltraWinTabs.TabLayoutStyle
            Get
                Return m_layout
            End Get
            Set(value As Infragistics.Win.UltraWinTabs.TabLayoutStyle)
                m_layout = value
                Multiline = (value = Infragistics.Win.UltraWinTabs.TabLayoutStyle.MultiRowAutoSize)
            End Set
        End Property

        Public Shadows Property SelectedTab As UltraTab
            Get
                Dim page As UltraTabPageControl = TryCast(MyBase.SelectedTab, UltraTabPageControl)
                Return If(page Is Nothing, Nothing, page.Tab)
            End Get
            Set(value As UltraTab)
                MyBase.SelectedTab = value.TabPage
            End Set
        End Property

        ' Puts the pages of the visible tabs on the control, keeping the selected tab if it stays.
        Friend Sub ShowTabs()
            Dim selected As UltraTab = SelectedTab
            m_showing = True
            TabPages.Clear()
            For Each t As UltraTab In Tabs
                If t.Visible AndAlso t.TabPage IsNot Nothing Then
                    t.TabPage.Text = t.Text
                    TabPages.Add(t.TabPage)
                End If
            Next
            If selected IsNot Nothing AndAlso selected.Visible Then SelectedTab = selected
            m_showing = False
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not m_showing AndAlso SelectedTab IsNot Nothing Then RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(SelectedTab))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
