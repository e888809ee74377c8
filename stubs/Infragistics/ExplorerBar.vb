' Stand-in for Infragistics controls (Infragistics.Win.UltraWinExplorerBar: a side bar of groups and command items), written from the program's calls.

Namespace Infragistics.Win.UltraWinExplorerBar

    Public Enum UltraExplorerBarStyle
        ExplorerBar
        Listbar
        OutlookNavigationPane
        Office2007
        OutlookNavigationBar
    End Enum

    Public Enum GroupStyle
        [Default]
        LargeImagesWithText
        LargeImagesWithTextBelow
        StandardReport
        NativeExplorerBar
        Navigation
        OutlookNavigationPane
        Office2007Ribbon
        Office2007SparklineGallery
    End Enum

    Public Class ItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property Item As UltraExplorerBarItem

        Public Sub New(item As UltraExplorerBarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class GroupEventArgs
        Inherits EventArgs
        Public ReadOnly Property Group As UltraExplorerBarGroup

        Public Sub New(group As UltraExplorerBarGroup)
            Me.Group = group
        End Sub
    End Class

    Public Class AppearancesLarge
        Public Property Appearance As New Appearance
    End Class

    Public Class ItemSettings
        Public ReadOnly Property AppearancesLarge As New AppearancesLarge
    End Class

    Public Class Margins
        Public Property Bottom As Integer
    End Class

    Public Class GroupSettings
        ''' <summary>
        ''' Neither Style nor ItemAreaOuterMargins is read by Rebuild, so every group draws the same
        ''' way in this stub, whereas Infragistics changes a group's look and spacing by them.
        ''' </summary>
        Public Property Style As GroupStyle
        Public ReadOnly Property ItemAreaOuterMargins As New Margins
    End Class

    ''' <summary>Keyed list shared by the Groups and Items collections: by index, by key, AddRange.</summary>
    Public Class KeyedList(Of T As Class)
        Implements IEnumerable
        Friend ReadOnly List As New List(Of T)
        Private ReadOnly mKey As Func(Of T, String)
        Private ReadOnly mAdded As Action(Of T)

        Friend Sub New(key As Func(Of T, String), added As Action(Of T))
            mKey = key : mAdded = added
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As T
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As T
            Get
                Dim x = List.Find(Function(i) String.Equals(mKey(i), key, StringComparison.OrdinalIgnoreCase))
                If x Is Nothing Then Throw New ArgumentException("Key not found: " & key)
                Return x
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' Collections in this stub can only grow through AddRange and have no Add, Remove or
        ''' Clear, which the Infragistics Groups and Items collections offer.
        ''' </summary>
        Public Sub AddRange(items As T())
            For Each x In items
                List.Add(x)
                mAdded(x)
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class UltraExplorerBarItem
        Private mText As String
        Private mVisible As Boolean = True
        Public Property Key As String
        Public Property Group As UltraExplorerBarGroup
        Public ReadOnly Property Settings As New ItemSettings

        Public Sub New()
        End Sub

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value : Group?.Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : Group?.Changed()
            End Set
        End Property
    End Class

    Public Class UltraExplorerBarGroup
        Private mText As String
        Private mEnabled As Boolean = True, mVisible As Boolean = True
        Public Property Key As String
        Public ReadOnly Property Items As KeyedList(Of UltraExplorerBarItem)
        Friend Bar As UltraExplorerBar

        Public Sub New()
            Items = New KeyedList(Of UltraExplorerBarItem)(Function(i) i.Key, Sub(i)
                                                                                  i.Group = Me
                                                                                  Changed()
                                                                              End Sub)
        End Sub

        Friend Sub Changed()
            Bar?.Rebuild()
        End Sub

        Public Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                mText = value : Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(value As Boolean)
                mEnabled = value : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(value As Boolean)
                mVisible = value : Changed()
            End Set
        End Property

        ''' <summary>In the list-bar styles only the selected group shows its items.</summary>
        Public Property Selected As Boolean
            Get
                Return Bar IsNot Nothing AndAlso Bar.SelectedGroup Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Bar IsNot Nothing Then Bar.SelectedGroup = Me
            End Set
        End Property
    End Class

    ''' <summary>Groups drawn as header buttons with their items as buttons below.</summary>
    Public Class UltraExplorerBar
        Inherits UserControl
        Implements ISupportInitialize

        Private mInit As Boolean
        Private mSelected As UltraExplorerBarGroup
        Private mBold As Font
        Private mStyle As UltraExplorerBarStyle
        Private mImageSize As New Size(32, 32)
        Public ReadOnly Property Groups As KeyedList(Of UltraExplorerBarGroup)
        Public ReadOnly Property GroupSettings As New GroupSettings
        ''' <summary>
        ''' UseOsThemes is only stored and nothing here reads it, while in Infragistics it decides
        ''' whether the bar draws with the operating system's theme.
        ''' </summary>
        Public Property UseOsThemes As DefaultableBoolean

        Public Event ItemClick(sender As Object, e As ItemEventArgs)
        Public Event GroupClick(sender As Object, e As GroupEventArgs)

        Public Sub New()
            AutoScroll = True
            Groups = New KeyedList(Of UltraExplorerBarGroup)(Function(g) g.Key, Sub(g)
                                                                                    g.Bar = Me
                                                                                    Rebuild()
                                                                                End Sub)
        End Sub

        Public Property Style As UltraExplorerBarStyle
            Get
                Return mStyle
            End Get
            Set(value As UltraExplorerBarStyle)
                mStyle = value : Rebuild()
            End Set
        End Property

        Public Property ImageSizeLarge As Size
            Get
                Return mImageSize
            End Get
            Set(value As Size)
                mImageSize = value : Rebuild()
            End Set
        End Property

        Friend Property SelectedGroup As UltraExplorerBarGroup
            Get
                If mSelected IsNot Nothing AndAlso mSelected.Visible Then Return mSelected
                Return Groups.List.Find(Function(g) g.Visible)
            End Get
            Set(value As UltraExplorerBarGroup)
                mSelected = value : Rebuild()
            End Set
        End Property

        Private ReadOnly Property OneGroupOpen As Boolean
            Get
                ' Every style other than ExplorerBar becomes one open group of plain buttons in
                ' this stub, while Infragistics draws each style with its own layout and look.
                Return mStyle <> UltraExplorerBarStyle.ExplorerBar
            End Get
        End Property

        Friend Sub Rebuild()
            If mInit Then Return
            SuspendLayout()
            For i = Controls.Count - 1 To 0 Step -1
                Controls(i).Dispose()
            Next
            Dim y = 0, w = ClientSize.Width
            Dim sel = SelectedGroup
            For Each g In Groups.List
                If Not g.Visible Then Continue For
                Dim header As New Button With {.Text = g.Text, .Enabled = g.Enabled, .Bounds = New Rectangle(0, y, w, 26),
                    .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
                If mBold Is Nothing Then mBold = New Font(Font, FontStyle.Bold)
                header.Font = mBold
                Dim grp = g
                AddHandler header.Click, Sub() OnGroupHeaderClick(grp)
                Controls.Add(header)
                y += header.Height
                If OneGroupOpen AndAlso g IsNot sel Then Continue For
                For Each it In g.Items.List
                    If Not it.Visible Then Continue For
                    Dim img = TryCast(it.Settings.AppearancesLarge.Appearance.Image, Image)
                    Dim b As New Button With {.Text = it.Text, .Enabled = g.Enabled, .FlatStyle = FlatStyle.Flat,
                        .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
                    b.FlatAppearance.BorderSize = 0
                    If img IsNot Nothing Then
                        b.Image = New Bitmap(img, mImageSize)
                        b.TextImageRelation = TextImageRelation.ImageAboveText
                    End If
                    b.Bounds = New Rectangle(0, y, w, If(img Is Nothing, 0, mImageSize.Height) + 26)
                    Dim item = it
                    AddHandler b.Click, Sub() RaiseEvent ItemClick(Me, New ItemEventArgs(item))
                    Controls.Add(b)
                    y += b.Height
                Next
            Next
            ResumeLayout()
        End Sub

        Private Sub OnGroupHeaderClick(g As UltraExplorerBarGroup)
            If OneGroupOpen Then SelectedGroup = g
            RaiseEvent GroupClick(Me, New GroupEventArgs(g))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Rebuild()
        End Sub
    End Class

End Namespace
