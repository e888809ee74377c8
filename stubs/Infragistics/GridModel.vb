' Stand-in for Infragistics controls (Infragistics.Win.UltraWinGrid: the layout, band, column, row and cell model of the grid and combo), written from the program's calls.

Namespace Infragistics.Win.UltraWinGrid

#Region "Enums"

    Public Enum Activation
        AllowEdit
        ActivateOnly
        NoEdit
        Disabled
    End Enum

    Public Enum AllowAddNew
        [Default]
        Yes
        No
    End Enum

    Public Enum AutoFitStyle
        None
        ResizeAllColumns
        ExtendLastColumn
    End Enum

    Public Enum CellClickAction
        [Default]
        Edit
        RowSelect
        CellSelect
        EditAndSelectText
    End Enum

    Public Enum ColumnStyle
        [Default]
        [Integer]
    End Enum

    Public Enum HeaderClickAction
        [Default]
        [Select]
        SortSingle
        SortMulti
    End Enum

    Public Enum RowSelectorHeaderStyle
        [Default]
        None
        SeparateElement
        ExtendFirstColumn
        ColumnChooserButton
    End Enum

    Public Enum RowSizing
        [Default]
        AutoFree
    End Enum

    Public Enum ScrollBounds
        ScrollToLastItem
        ScrollToFill
    End Enum

    Public Enum ScrollStyle
        Deferred
        Immediate
    End Enum

    Public Enum SelectType
        [Default]
        None
        [Single]
        Extended
    End Enum

    Public Enum ViewStyleBand
        Vertical
        Horizontal
        OutlookGroupBy
    End Enum

    Public Enum GroupBySummaryDisplayStyle
        [Default]
        SummaryCells
    End Enum

    Public Enum AddNewBoxStyle
        Full
        Compact
    End Enum

    Public Enum UltraGridAction
        FirstRowInGrid
        LastRowInGrid
        NextRow
        PrevRow
        AboveRow
        BelowRow
    End Enum

    Public Enum PerformAutoSizeType
        None
        VisibleRows
        AllRowsInBand
    End Enum

#End Region

#Region "Event args"

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layout As UltraGridLayout

        Public Sub New(layout As UltraGridLayout)
            Me.Layout = layout
        End Sub
    End Class

    Public Class RowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As UltraGridRow

        Public Sub New(row As UltraGridRow)
            Me.Row = row
        End Sub
    End Class

    Public Class InitializeRowEventArgs
        Inherits RowEventArgs

        Public Sub New(row As UltraGridRow)
            MyBase.New(row)
        End Sub
    End Class

    Public Class DoubleClickRowEventArgs
        Inherits RowEventArgs

        Public Sub New(row As UltraGridRow)
            MyBase.New(row)
        End Sub
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly Property Cell As UltraGridCell

        Public Sub New(cell As UltraGridCell)
            Me.Cell = cell
        End Sub
    End Class

    Public Class ClickCellEventArgs
        Inherits CellEventArgs

        Public Sub New(cell As UltraGridCell)
            MyBase.New(cell)
        End Sub
    End Class

    Public Class BeforeRowsDeletedEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property Rows As UltraGridRow()
        Public Property DisplayPromptMsg As Boolean = True

        Public Sub New(rows As UltraGridRow())
            Me.Rows = rows
        End Sub
    End Class

#End Region

#Region "Layout"

    Public Class SpecialBoxBase
        Public Property Hidden As Boolean = True
        Public Property Prompt As String
        Public Property Style As AddNewBoxStyle
        Public Property ButtonStyle As UIElementButtonStyle
    End Class

    Public Class AddNewBox
        Inherits SpecialBoxBase
    End Class

    Public Class GroupByBox
        Inherits SpecialBoxBase
        Public Property Appearance As New Appearance
        Public Property BandLabelAppearance As New Appearance
        Public Property PromptAppearance As New Appearance
        Public Property BorderStyle As UIElementBorderStyle
    End Class

    ''' <summary>Behaviour and look settings of the whole layout or of one band. Only the behaviour ones act.</summary>
    Public Class UltraGridOverride
        Public Property AllowAddNew As AllowAddNew
        Public Property AllowDelete As DefaultableBoolean
        Public Property AllowUpdate As DefaultableBoolean
        Public Property CellClickAction As CellClickAction
        Public Property RowSelectors As DefaultableBoolean
        Public Property SelectTypeRow As SelectType
        Public Property ActiveCellAppearance As New Appearance
        Public Property ActiveRowAppearance As New Appearance
        Public Property CardAreaAppearance As New Appearance
        Public Property CellAppearance As New Appearance
        Public Property GroupByRowAppearance As New Appearance
        Public Property HeaderAppearance As New Appearance
        Public Property RowAppearance As New Appearance
        Public Property TemplateAddRowAppearance As New Appearance
        Public Property BorderStyleCell As UIElementBorderStyle
        Public Property BorderStyleRow As UIElementBorderStyle
        Public Property CellPadding As Integer
        Public Property GroupBySummaryDisplayStyle As GroupBySummaryDisplayStyle
        Public Property HeaderClickAction As HeaderClickAction
        Public Property HeaderStyle As HeaderStyle
        Public Property RowSelectorHeaderStyle As RowSelectorHeaderStyle
        Public Property RowSizing As RowSizing
    End Class

    Public Class BandsSerializer
        Friend ReadOnly List As New List(Of UltraGridBand)

        Public Sub Add(band As UltraGridBand)
            List.Add(band)
        End Sub
    End Class

    Public Class BandsCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of UltraGridBand)

        Default Public ReadOnly Property Item(index As Integer) As UltraGridBand
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>The grid's (or combo's) column model, rebuilt from the data's schema on each bind.</summary>
    Public Class UltraGridLayout
        Friend Grid As UltraGrid
        Public Property Appearance As New Appearance
        Public Property AutoFitStyle As AutoFitStyle
        Public Property BorderStyle As UIElementBorderStyle
        Public Property CaptionVisible As DefaultableBoolean
        Public Property MaxColScrollRegions As Integer
        Public Property MaxRowScrollRegions As Integer
        Public Property ScrollBounds As ScrollBounds
        Public Property ScrollStyle As ScrollStyle
        Public Property ViewStyleBand As ViewStyleBand
        Public ReadOnly Property GroupByBox As New GroupByBox
        Public ReadOnly Property AddNewBox As New AddNewBox
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Bands As New BandsCollection
        Public ReadOnly Property BandsSerializer As New BandsSerializer

        ''' <summary>Band 0 from the bound list's columns, band 1 from the first DataRelation of its table.</summary>
        Friend Sub Build(list As IList)
            Bands.List.Clear()
            If list Is Nothing Then Return
            Dim dv = TryCast(If(TryCast(list, BindingSource)?.List, list), DataView)
            Dim b0 = NewBand(0, dv?.Table.TableName, Nothing)
            For Each pd As PropertyDescriptor In ListBindingHelper.GetListItemProperties(list)
                If Not GetType(IList).IsAssignableFrom(pd.PropertyType) Then b0.Columns.Bind(pd.Name, pd.PropertyType)
            Next
            ' Only band 1 is built, from the first child relation of the table; Infragistics makes
            ' a band for every child relation, and for the relations under those in turn.
            If dv Is Nothing OrElse dv.Table.ChildRelations.Count = 0 Then Return
            Dim rel = dv.Table.ChildRelations(0)
            Dim b1 = NewBand(1, rel.RelationName, rel)
            For Each c As DataColumn In rel.ChildTable.Columns
                b1.Columns.Bind(c.ColumnName, c.DataType)
            Next
        End Sub

        ''' <summary>A band for the data; one the designer declared at that place keeps its columns' settings.</summary>
        Private Function NewBand(index As Integer, key As String, rel As DataRelation) As UltraGridBand
            Dim b = If(index < BandsSerializer.List.Count, BandsSerializer.List(index), New UltraGridBand(key, index - 1))
            b.Index = index : b.Layout = Me : b.Relation = rel
            If String.IsNullOrEmpty(b.Key) Then b.Key = key
            For Each c In b.Columns.List
                c.DataType = Nothing
            Next
            Bands.List.Add(b)
            Return b
        End Function
    End Class

    Public Class UltraGridBand
        Public Property Key As String
        Public Property Index As Integer
        Public Property AddButtonCaption As String
        Public Property AddButtonToolTipText As String
        Public Property RowEditTemplate As UltraGridRowEditTemplate
        Public ReadOnly Property Override As New UltraGridOverride
        Public ReadOnly Property Columns As ColumnsCollection
        Friend Layout As UltraGridLayout
        Friend Relation As DataRelation

        ''' <summary>
        ''' parentIndex is ignored here; in Infragistics it names the parent band of the band being
        ''' created.
        ''' </summary>
        Public Sub New(key As String, parentIndex As Integer)
            Me.Key = key
            Columns = New ColumnsCollection(Me)
        End Sub

        ''' <summary>The DataGridView showing this band (band 0 the main one, band 1 the child one).</summary>
        Friend ReadOnly Property View As DataGridView
            Get
                Return Layout?.Grid?.ViewOf(Index)
            End Get
        End Property

        ''' <summary>
        ''' Both arguments are ignored. The DataGridView showing the band always sizes its columns
        ''' to all its cells, and nothing happens while the band has no view. Infragistics sizes by
        ''' the rows that autoSizeType names and includes hidden columns only when sizeHiddenColumns
        ''' is set.
        ''' </summary>
        Public Sub PerformAutoResizeColumns(sizeHiddenColumns As Boolean, autoSizeType As PerformAutoSizeType)
            View?.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub
    End Class

    Public Class ColumnsCollection
        Implements IEnumerable
        Private ReadOnly mBand As UltraGridBand
        Friend ReadOnly List As New List(Of UltraGridColumn)

        Friend Sub New(band As UltraGridBand)
            mBand = band
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridColumn
            Get
                Return List(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(key As String) As UltraGridColumn
            Get
                Dim c = Find(key)
                If c Is Nothing Then Throw New ArgumentException("Key not found: " & key, "key")
                Return c
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Sub AddRange(columns As Object())
            For Each c As UltraGridColumn In columns
                c.Band = mBand
                List.Add(c)
            Next
        End Sub

        Friend Function Find(key As String) As UltraGridColumn
            Return List.Find(Function(c) String.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Marks a column as one the data holds, adding it when the designer did not.</summary>
        Friend Sub Bind(key As String, type As Type)
            Dim c = Find(key)
            If c Is Nothing Then
                c = New UltraGridColumn(key) With {.Band = mBand}
                List.Add(c)
            End If
            c.DataType = type
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class ColumnHeader
        Private mCaption As String
        Friend Column As UltraGridColumn
        Public Property VisiblePosition As Integer

        Public Property Caption As String
            Get
                Return If(mCaption, Column.Key)
            End Get
            Set(value As String)
                mCaption = value : Column.Apply()
            End Set
        End Property
    End Class

    ''' <summary>A column's settings; each change is put on the DataGridView column showing it.</summary>
    Public Class UltraGridColumn
        Private mHidden, mMultiLine As Boolean
        Private mWidth As Integer
        Private mActivation As Activation
        Private mFormat As String
        Private mValueList As Object
        Private ReadOnly mCellApp As New AppearanceHolder(Sub() Apply())
        Public ReadOnly Property Key As String
        Public ReadOnly Property Header As New ColumnHeader
        Public Property DefaultCellValue As Object
        Public Property Style As ColumnStyle
        Public Property MinValue As Object
        Friend Band As UltraGridBand
        Friend DataType As Type

        Public Sub New(key As String)
            Me.Key = key
            Header.Column = Me
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return Band.Columns.List.IndexOf(Me)
            End Get
        End Property

        Public Property Hidden As Boolean
            Get
                Return mHidden
            End Get
            Set(value As Boolean)
                mHidden = value : Apply()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(value As Integer)
                mWidth = value : Apply()
            End Set
        End Property

        Public Property CellActivation As Activation
            Get
                Return mActivation
            End Get
            Set(value As Activation)
                mActivation = value : Apply()
            End Set
        End Property

        Public Property Format As String
            Get
                Return mFormat
            End Get
            Set(value As String)
                mFormat = value : Apply()
            End Set
        End Property

        ''' <summary>
        ''' Only True is kept, so setting False reads back as Default here; Infragistics returns the
        ''' value that was set.
        ''' </summary>
        Public Property CellMultiLine As DefaultableBoolean
            Get
                Return If(mMultiLine, DefaultableBoolean.True, DefaultableBoolean.Default)
            End Get
            Set(value As DefaultableBoolean)
                mMultiLine = value = DefaultableBoolean.True : Apply()
            End Set
        End Property

        Public ReadOnly Property CellAppearance As Appearance
            Get
                Return mCellApp.Value
            End Get
        End Property

        ''' <summary>An UltraCombo whose rows give the values (shown by its display column).</summary>
        Public Property ValueList As Object
            Get
                Return mValueList
            End Get
            Set(value As Object)
                mValueList = value
                Dim v = Band?.View
                If v IsNot Nothing AndAlso v.Columns.Contains(Key) Then
                    Dim i = v.Columns(Key).Index
                    v.Columns.RemoveAt(i)
                    v.Columns.Insert(i, CreateViewColumn())
                End If
                Apply()
            End Set
        End Property

        Friend Function CreateViewColumn() As DataGridViewColumn
            Dim c As DataGridViewColumn
            Dim combo = TryCast(mValueList, UltraCombo)
            If combo IsNot Nothing Then
                c = New DataGridViewComboBoxColumn With {.CellTemplate = New ValueListCell, .DataSource = combo.List, .ValueMember = combo.ValueKey, .DisplayMember = combo.DisplayKey}
            ElseIf DataType Is GetType(Boolean) Then
                c = New DataGridViewCheckBoxColumn()
            Else
                c = New DataGridViewTextBoxColumn()
            End If
            c.Name = Key
            c.DataPropertyName = Key
            Return c
        End Function

        Friend Sub Apply()
            Dim v = Band?.View
            If v Is Nothing OrElse Not v.Columns.Contains(Key) Then Return
            Dim c = v.Columns(Key)
            c.Visible = Not mHidden
            c.HeaderText = Header.Caption
            If mWidth > 0 Then
                c.Width = mWidth
                c.FillWeight = mWidth
            End If
            c.ReadOnly = mActivation <> Activation.AllowEdit
            c.DefaultCellStyle.Format = mFormat
            c.DefaultCellStyle.WrapMode = If(mMultiLine, DataGridViewTriState.True, DataGridViewTriState.NotSet)
            Select Case CellAppearance.TextHAlign
                Case HAlign.Right : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Case HAlign.Center : c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End Select
        End Sub
    End Class

#End Region

#Region "Rows and cells"

    ''' <summary>One data item (a DataRowView for tables) of a band.</summary>
    Public Class UltraGridRow
        Friend ReadOnly Item As Object
        Public ReadOnly Property Band As UltraGridBand
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Cells As CellsCollection

        Friend Sub New(band As UltraGridBand, item As Object, index As Integer)
            Me.Band = band : Me.Item = item : Me.Index = index
            Cells = New CellsCollection(Me)
        End Sub

        Friend ReadOnly Property DataKey As Object
            Get
                Return If(TryCast(Item, DataRowView)?.Row, Item)
            End Get
        End Property

        Public ReadOnly Property Appearance As Appearance
            Get
                Return Band.Layout.Grid.RowAppearance(DataKey, False)
            End Get
        End Property

        Public ReadOnly Property RowSelectorAppearance As Appearance
            Get
                Return Band.Layout.Grid.RowAppearance(DataKey, True)
            End Get
        End Property

        ''' <summary>The DataGridView row showing this item, if it is on screen.</summary>
        Friend Function ViewRow() As DataGridViewRow
            Dim v = Band.View
            If v Is Nothing Then Return Nothing
            For Each r As DataGridViewRow In v.Rows
                If r.DataBoundItem Is Item OrElse Object.Equals(If(TryCast(r.DataBoundItem, DataRowView)?.Row, r.DataBoundItem), DataKey) Then Return r
            Next
            Return Nothing
        End Function

        Public Property Selected As Boolean
            Get
                Dim r = ViewRow()
                Return r IsNot Nothing AndAlso r.Selected
            End Get
            Set(value As Boolean)
                Dim r = ViewRow()
                If r IsNot Nothing Then r.Selected = value
            End Set
        End Property

        ''' <summary>The rows of each child band under this row (Nothing when the band has none).</summary>
        Public ReadOnly Property ChildBands As List(Of UltraGridChildBand)
            Get
                Dim drv = TryCast(Item, DataRowView)
                If drv Is Nothing Then Return Nothing
                Dim list As List(Of UltraGridChildBand) = Nothing
                For Each b In Band.Layout.Bands.List
                    If b.Relation IsNot Nothing AndAlso b.Relation.ParentTable Is drv.Row.Table Then
                        If list Is Nothing Then list = New List(Of UltraGridChildBand)
                        list.Add(New UltraGridChildBand(New RowsCollection(b, drv.CreateChildView(b.Relation))))
                    End If
                Next
                Return list
            End Get
        End Property
    End Class

    Public Class UltraGridChildBand
        Public ReadOnly Property Rows As RowsCollection

        Friend Sub New(rows As RowsCollection)
            Me.Rows = rows
        End Sub
    End Class

    Public Class CellsCollection
        Private ReadOnly mRow As UltraGridRow

        Friend Sub New(row As UltraGridRow)
            mRow = row
        End Sub

        Default Public ReadOnly Property Item(key As String) As UltraGridCell
            Get
                Return New UltraGridCell(mRow, mRow.Band.Columns(key).Key)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(mRow, mRow.Band.Columns(index).Key)
            End Get
        End Property
    End Class

    Public Class UltraGridCell
        Public ReadOnly Property Row As UltraGridRow
        Private ReadOnly mKey As String

        Friend Sub New(row As UltraGridRow, key As String)
            Me.Row = row : mKey = key
        End Sub

        Public Property Value As Object
            Get
                Dim drv = TryCast(Row.Item, DataRowView)
                If drv IsNot Nothing Then Return drv.Row(mKey)
                Return TypeDescriptor.GetProperties(Row.Item)(mKey).GetValue(Row.Item)
            End Get
            Set(value As Object)
                Dim drv = TryCast(Row.Item, DataRowView)
                If drv IsNot Nothing Then
                    drv.Row(mKey) = If(value, DBNull.Value)
                Else
                    TypeDescriptor.GetProperties(Row.Item)(mKey).SetValue(Row.Item, value)
                End If
                Row.Band.RowEditTemplate?.ShowCell(Row, mKey)
            End Set
        End Property
    End Class

    Public Class RowEnumerator
        Implements IEnumerator
        Private ReadOnly mList As List(Of UltraGridRow)
        Private mPos As Integer = -1

        Friend Sub New(list As List(Of UltraGridRow))
            mList = list
        End Sub

        Public ReadOnly Property Current As UltraGridRow
            Get
                Return mList(mPos)
            End Get
        End Property

        Private ReadOnly Property CurrentObject As Object Implements IEnumerator.Current
            Get
                Return Current
            End Get
        End Property

        Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
            mPos += 1
            Return mPos < mList.Count
        End Function

        Public Sub Reset() Implements IEnumerator.Reset
            mPos = -1
        End Sub
    End Class

    ''' <summary>The rows of a band over its bound list, in the list's (shown) order.</summary>
    Public Class RowsCollection
        Implements IEnumerable
        Friend ReadOnly List As New List(Of UltraGridRow)

        Friend Sub New(band As UltraGridBand, items As IList)
            If items Is Nothing Then Return
            For i = 0 To items.Count - 1
                List.Add(New UltraGridRow(band, items(i), i))
            Next
        End Sub

        Friend Sub New(rows As IEnumerable(Of UltraGridRow))
            List.AddRange(rows)
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As UltraGridRow
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>Child rows are always shown (in the child pane, for the active row), so there is nothing to open.</summary>
        Public Sub ExpandAll(recursive As Boolean)
        End Sub

        Public Function GetEnumerator() As RowEnumerator
            Return New RowEnumerator(List)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class GridSelected
        Private ReadOnly mGrid As UltraGrid

        Friend Sub New(grid As UltraGrid)
            mGrid = grid
        End Sub

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return New RowsCollection(mGrid.SelectedRows())
            End Get
        End Property
    End Class

#End Region

End Namespace
