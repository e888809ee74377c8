' Stand-in for Infragistics controls (Infragistics.Win.UltraWinTabControl: tab control on TabControl), written from the program's calls.

Namespace Infragistics.Win.UltraWinTabControl

    Public Class SelectedTabChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property Tab As UltraTab

        Public Sub New(tab As UltraTab)
            Me.Tab = tab
        End Sub
    End Class

    Public Class UltraTabPageControl
        Inherits TabPage
    End Class

    ''' <summary>Page of controls common to all tabs; accepted and kept off the tab strip.</summary>
    Public Class UltraTabSharedControlsPage
        Inherits Panel
    End Class

    Public Class UltraTab
        Private mText As String
        Private mPage As UltraTabPageControl

        Public Property Key As String
        Public Property Appearance As New Appearance
        Public Property TabControl As UltraTabControl

        Public Sub New()
        End Sub

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value
                If mPage IsNot Nothing Then mPage.Text = value
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl
            Get
                Return mPage
            End Get
            Set(value As UltraTabPageControl)
                mPage = value
                If mText IsNot Nothing Then mPage.Text = mText
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mPage Is Nothing OrElse mPage.Enabled
            End Get
            Set(value As Boolean)
                mPage.Enabled = value
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return TabControl IsNot Nothing AndAlso TabControl.SelectedTab Is mPage
            End Get
            Set(value As Boolean)
                If value AndAlso TabControl IsNot Nothing Then TabControl.SelectedTab = mPage
            End Set
        End Property
    End Class

    Public Class UltraTabsCollection
        Implements IEnumerable
        Private ReadOnly mOwner As UltraTabControl
        Friend ReadOnly List As New List(Of UltraTab)

        Friend Sub New(owner As UltraTabControl)
            mOwner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraTab
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraTab
            Get
                Dim t = List.Find(Function(x) String.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase))
                If t Is Nothing Then Throw New ArgumentException("Key not found: " & key)
                Return t
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Adds the tabs' pages to the strip in the order given here.</summary>
        Public Sub AddRange(tabs As UltraTab())
            For Each t In tabs
                t.TabControl = mOwner
                If t.Key Is Nothing Then t.Key = t.Text
                List.Add(t)
                mOwner.AddPage(t.TabPage)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private mInit, mAdding As Boolean
        Public ReadOnly Property Tabs As UltraTabsCollection
        Public Property SharedControlsPage As UltraTabSharedControlsPage

        Public Event SelectedTabChanged(sender As Object, e As SelectedTabChangedEventArgs)

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
        End Sub

        Public ReadOnly Property ActiveTab As UltraTab
            Get
                Return Tabs.List.Find(Function(t) t.TabPage IsNot Nothing AndAlso t.TabPage Is SelectedTab)
            End Get
        End Property

        Friend Sub AddPage(page As TabPage)
            mAdding = True
            Try
                TabPages.Add(page)
            Finally
                mAdding = False
            End Try
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If Not mInit AndAlso ActiveTab IsNot Nothing Then RaiseEvent SelectedTabChanged(Me, New SelectedTabChangedEventArgs(ActiveTab))
        End Sub

        ''' <summary>A disabled tab cannot be chosen.</summary>
        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            If e.TabPage IsNot Nothing AndAlso Not e.TabPage.Enabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Function CreateControlsInstance() As Control.ControlCollection
            Return New PageCollection(Me)
        End Function

        ''' <summary>Pages join the strip only through Tabs.AddRange; the shared page is kept aside.</summary>
        Private Class PageCollection
            Inherits TabControl.ControlCollection
            Private ReadOnly mOwner As UltraTabControl

            Public Sub New(owner As UltraTabControl)
                MyBase.New(owner)
                mOwner = owner
            End Sub

            Public Overrides Sub Add(value As Control)
                ' The shared page is dropped here, so its controls appear on no tab, whereas
                ' Infragistics shows the controls of the shared controls page on every tab.
                If TypeOf value Is UltraTabSharedControlsPage Then Return
                If TypeOf value Is UltraTabPageControl AndAlso Not mOwner.mAdding Then Return
                MyBase.Add(value)
            End Sub
        End Class

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
        End Sub
    End Class

End Namespace
