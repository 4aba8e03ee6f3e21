' Stand-in for Infragistics.Win.UltraWinTabControl: UltraTabControl is a Windows Forms TabControl whose
' tabs (UltraTab) each show an UltraTabPageControl; a tab can be hidden, disabled or selected by key.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.Infragistics.Win.UltraWinTabControl

    Public Class UltraTabPageControl
        Inherits TabPage

        Friend Property Tab As UltraTab
    End Class

    ''' <summary>The page whose controls every tab shares; it holds them but is not shown as a tab.</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Private _Text As String = String.Empty
        Private _Visible As Boolean = True
        Private _Enabled As Boolean = True
        Private _TabPage As UltraTabPageControl

        Friend Property Owner As UltraTabControl

        Public Property Key As String
        ''' <summary>
        ''' Tab Appearance is only stored in this stub and never reaches the page or the tab strip,
        ''' unlike UltraTab, whose Appearance styles its tab.
        ''' </summary>
        Public Property Appearance As New Appearance()

        Public Property TabPage As UltraTabPageControl
            Get
                Return _TabPage
            End Get
            Set(value As UltraTabPageControl)
                _TabPage = value
                If value IsNot Nothing Then
                    value.Tab = Me
                    value.Text = _Text
                    value.Enabled = _Enabled
                End If
                Owner?.ShowTabs()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
                If _TabPage IsNot Nothing Then _TabPage.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _Visible
            End Get
            Set(value As Boolean)
                _Visible = value
                Owner?.ShowTabs()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
            Set(value As Boolean)
                _Enabled = value
                If _TabPage IsNot Nothing Then _TabPage.Enabled = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits KeyedCollection(Of String, UltraTab)

        Private ReadOnly _Owner As UltraTabControl

        Friend Sub New(owner As UltraTabControl)
            _Owner = owner
        End Sub

        Public Sub AddRange(tabs As UltraTab())
            For Each entry In tabs
                Add(entry)
            Next
        End Sub

        Protected Overrides Function GetKeyForItem(item As UltraTab) As String
            Return item.Key
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As UltraTab)
            MyBase.InsertItem(index, item)
            item.Owner = _Owner
            _Owner.ShowTabs()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Items(index).Owner = Nothing
            MyBase.RemoveItem(index)
            _Owner.ShowTabs()
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _ShowingTabs As Boolean

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
        Public Property SharedControlsPage As UltraTabSharedControlsPage
        ''' <summary>
        ''' Appearance and ShowPartialTabs are kept but unused here, so the strip keeps the plain
        ''' TabControl look and layout, unlike UltraTabControl.
        ''' </summary>
        Public Shadows Property Appearance As New Appearance()
        Public Property ShowPartialTabs As DefaultableBoolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Shadows Property SelectedTab As UltraTab
            Get
                Return TryCast(MyBase.SelectedTab, UltraTabPageControl)?.Tab
            End Get
            Set(value As UltraTab)
                If value?.TabPage IsNot Nothing AndAlso TabPages.Contains(value.TabPage) Then MyBase.SelectedTab = value.TabPage
            End Set
        End Property

        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PageCollection(Me)
        End Function

        ''' <summary>Shows the pages of the visible tabs in tab order.</summary>
        Friend Sub ShowTabs()
            If _ShowingTabs Then Return
            _ShowingTabs = True
            Dim selected = MyBase.SelectedTab
            SuspendLayout()
            TabPages.Clear()
            For Each entry In Tabs
                If entry.Visible AndAlso entry.TabPage IsNot Nothing Then TabPages.Add(entry.TabPage)
            Next
            If selected IsNot Nothing AndAlso TabPages.Contains(selected) Then MyBase.SelectedTab = selected
            ResumeLayout()
            _ShowingTabs = False
        End Sub

        ''' <summary>Pages added by the designer wait until a tab shows them; the shared page is kept off the strip.</summary>
        Private Class PageCollection
            Inherits TabControl.ControlCollection

            Private ReadOnly _Owner As UltraTabControl

            Public Sub New(owner As UltraTabControl)
                MyBase.New(owner)
                _Owner = owner
            End Sub

            Public Overrides Sub Add(value As Control)
                If TypeOf value Is UltraTabSharedControlsPage Then Return
                If TypeOf value Is UltraTabPageControl AndAlso Not _Owner._ShowingTabs Then
                    Dim page = DirectCast(value, UltraTabPageControl)
                    If page.Tab Is Nothing OrElse Not page.Tab.Visible Then Return
                End If
                MyBase.Add(value)
            End Sub
        End Class
    End Class

End Namespace
