' Stand-in for the Infragistics.Win.UltraWinTabControl assembly: UltraTabControl on a
' TabControl; each keyed UltraTab shows its UltraTabPageControl on a tab page.
Imports System.ComponentModel
Imports Infragistics.Shared

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum UltraTabControlStyle
        [Default] = 0
        Flat
        Office2007Ribbon
        Wizard
        PropertyPage
    End Enum

    Public Class UltraTabPageControl
        Inherits Panel
    End Class

    Public Class UltraTabSharedControlsPage
        Inherits UltraTabPageControl
    End Class

    Public Class UltraTab
        Inherits OwnedSubObjectBase(Of UltraTabControl)
        Friend Page As TabPage
        Private mText As String
        Public Property TabPage As UltraTabPageControl
        ''' <summary>
        ''' Visible is only stored: a hidden tab still shows in this stub, unlike the library, which
        ''' hides it.
        ''' </summary>
        Public Property Visible As Boolean = True

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                If Page IsNot Nothing Then Page.Text = value
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits OwnedSubObjectsCollectionBase(Of UltraTab, UltraTabControl)

        Friend Sub New(ByVal owner As UltraTabControl)
            MyBase.New(owner)
        End Sub

        Protected Overrides Sub OnAdded(ByVal obj As UltraTab)
            MyBase.OnAdded(obj)
            Owner.ShowTab(obj)
        End Sub

        Protected Overrides Sub OnRemoved(ByVal obj As UltraTab)
            If obj.Page IsNot Nothing Then Owner.TabPages.Remove(obj.Page)
            MyBase.OnRemoved(obj)
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private mStyle As UltraTabControlStyle
        Public ReadOnly Property Tabs As UltraTabsCollection
        ''' <summary>
        ''' SharedControlsPage is only stored, so its controls appear on no tab, unlike the library,
        ''' which shows them on every tab.
        ''' </summary>
        Public Property SharedControlsPage As UltraTabSharedControlsPage

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
        End Sub

        ' The Wizard style shows no tab headers: the code switches pages itself.
        Public Property Style As UltraTabControlStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As UltraTabControlStyle)
                mStyle = value
                ' Every style but Wizard leaves the look of a plain tab control.
                If value = UltraTabControlStyle.Wizard Then
                    Appearance = TabAppearance.FlatButtons
                    ItemSize = New Size(0, 1)
                    SizeMode = TabSizeMode.Fixed
                End If
            End Set
        End Property

        ' Page controls the designer adds straight to the tab control wait for their tab.
        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PageCollection(Me)
        End Function

        Private Class PageCollection
            Inherits TabControl.ControlCollection

            Public Sub New(ByVal owner As TabControl)
                MyBase.New(owner)
            End Sub

            Public Overrides Sub Add(ByVal value As Control)
                If TypeOf value Is UltraTabPageControl Then Return
                MyBase.Add(value)
            End Sub
        End Class

        Friend Sub ShowTab(ByVal tab As UltraTab)
            tab.Page = New TabPage(If(tab.Text, tab.Key)) With {.Tag = tab}
            If tab.TabPage IsNot Nothing Then
                tab.TabPage.Dock = DockStyle.Fill
                tab.TabPage.Location = Point.Empty
                tab.Page.Controls.Add(tab.TabPage)
            End If
            TabPages.Add(tab.Page)
        End Sub

        Public Shadows Property SelectedTab As UltraTab
            Get
                Return If(MyBase.SelectedTab Is Nothing, Nothing, TryCast(MyBase.SelectedTab.Tag, UltraTab))
            End Get
            Set(ByVal value As UltraTab)
                If value IsNot Nothing AndAlso value.Page IsNot Nothing Then MyBase.SelectedTab = value.Page
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
