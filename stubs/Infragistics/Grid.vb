' Stand-in for Infragistics controls (Infragistics.Win.UltraWinGrid: grid on DataGridView, combo on ComboBox, row edit template, print document, Excel export), written from the program's calls.

Namespace Infragistics.Win.UltraWinGrid

    Friend Module GridBinding
        ''' <summary>
        ''' The list a data source shows: a DataSet (also behind a BindingSource without DataMember) its DataMember
        ''' table, else its first; a table its default view.
        ''' </summary>
        Function ListOf(source As Object, member As String) As IList
            Dim bs = TryCast(source, BindingSource)
            If bs IsNot Nothing AndAlso bs.DataMember = "" AndAlso member <> "" AndAlso TypeOf bs.DataSource Is DataSet Then source = bs.DataSource
            Dim ds = TryCast(source, DataSet)
            If ds IsNot Nothing Then
                If ds.Tables.Count = 0 Then Return Nothing
                Return If(ds.Tables.Contains(member), ds.Tables(member), ds.Tables(0)).DefaultView
            End If
            If TypeOf source Is DataTable Then Return CType(source, DataTable).DefaultView
            If source Is Nothing OrElse TypeOf source Is IList Then Return CType(source, IList)
            Return ListBindingHelper.GetList(source, member)
        End Function

        Function Field(item As Object, key As String) As Object
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then Return drv.Row(key)
            Return TypeDescriptor.GetProperties(item)(key).GetValue(item)
        End Function

        Function FormatValue(v As Object, format As String) As String
            If TypeOf v Is IFormattable AndAlso Not String.IsNullOrEmpty(format) Then Return CType(v, IFormattable).ToString(format, Nothing)
            Return Convert.ToString(v)
        End Function
    End Module

    ''' <summary>
    ''' A DataGridView whose new-row line adds a data row only when double-clicked (UltraGrid.OnViewCellDoubleClick).
    ''' Mono's adds one as soon as the current cell enters the line, and moving onto it a second one, committing
    ''' the first while still empty.
    ''' </summary>
    Friend Class GridView
        Inherits DataGridView

        Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
        End Sub
    End Class

    ''' <summary>
    ''' The grid: a DataGridView showing band 0 and, when the bound table has a child relation, a second one
    ''' below it showing band 1 for the active row. Columns come from DisplayLayout's model.
    ''' </summary>
    Public Class UltraGrid
        Inherits UserControl
        Implements ISupportInitialize

        Private ReadOnly mMain As New GridView, mChild As New GridView
        Private ReadOnly mSplit As New Splitter With {.Dock = DockStyle.Bottom, .Visible = False}
        Private mSource As Object, mMember As String = "", mInit As Boolean
        Private mBs, mChildBs As BindingSource
        Private mActive, mDirtyView As DataGridView
        Private mDirtyRow As Integer = -1
        Private ReadOnly mApps As New Dictionary(Of Object, Appearance)
        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public ReadOnly Property Selected As New GridSelected(Me)

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event InitializeRow(sender As Object, e As InitializeRowEventArgs)
        Public Event DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs)
        Public Event ClickCell(sender As Object, e As ClickCellEventArgs)
        Public Event ClickCellButton(sender As Object, e As CellEventArgs)
        Public Event AfterRowActivate As EventHandler
        Public Event AfterCellActivate As EventHandler
        Public Event AfterRowUpdate(sender As Object, e As RowEventArgs)
        Public Event BeforeRowsDeleted(sender As Object, e As BeforeRowsDeletedEventArgs)

        Public Sub New()
            DisplayLayout.Grid = Me
            mMain.Dock = DockStyle.Fill
            mChild.Dock = DockStyle.Bottom
            mChild.Visible = False
            Controls.Add(mMain) : Controls.Add(mSplit) : Controls.Add(mChild)
            For Each v In {mMain, mChild}
                v.AutoGenerateColumns = False
                v.AllowUserToDeleteRows = False
                v.BackgroundColor = SystemColors.Window
                AddHandler v.CellDoubleClick, AddressOf OnViewCellDoubleClick
                AddHandler v.CellClick, AddressOf OnViewCellClick
                AddHandler v.CellBeginEdit, AddressOf OnViewCellBeginEdit
                AddHandler v.CellValueChanged, Sub(s, e)
                                                   mDirtyView = CType(s, DataGridView) : mDirtyRow = e.RowIndex
                                               End Sub
                AddHandler v.Leave, Sub(s, e) OnViewRowLeft(CType(s, DataGridView), CType(s, DataGridView).CurrentCellAddress.Y)
                AddHandler v.CellFormatting, AddressOf OnViewCellFormatting
                AddHandler v.DefaultValuesNeeded, AddressOf OnViewDefaultValuesNeeded
                AddHandler v.DataError, Sub(s, e) e.ThrowException = False
                AddHandler v.CurrentCellChanged, AddressOf OnViewCurrentCellChanged
                AddHandler v.Enter, Sub(s, e) mActive = CType(s, DataGridView)
                AddHandler v.KeyDown, AddressOf OnViewKeyDown
                AddHandler v.KeyUp, Sub(s, e) OnKeyUp(e)
                AddHandler v.KeyPress, Sub(s, e) OnKeyPress(e)
                AddHandler v.Click, Sub(s, e) OnClick(e)
                AddHandler v.DoubleClick, Sub(s, e) OnDoubleClick(e)
                AddHandler v.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(e)
            Next
        End Sub

        Public Property DataSource As Object
            Get
                Return mSource
            End Get
            Set(value As Object)
                mSource = value
                DataBind()
            End Set
        End Property

        Public Property DataMember As String
            Get
                Return mMember
            End Get
            Set(value As String)
                mMember = If(value, "")
                If mSource IsNot Nothing Then DataBind()
            End Set
        End Property

        ''' <summary>Rebuilds the layout from the data, raises InitializeLayout, shows the rows and raises InitializeRow for each.</summary>
        Public Sub DataBind()
            If mInit Then Return
            mMain.DataSource = Nothing : mChild.DataSource = Nothing
            mMain.Columns.Clear() : mChild.Columns.Clear()
            mApps.Clear()
            mChildBs = Nothing
            mMain.Tag = Nothing : mChild.Tag = Nothing
            mDirtyRow = -1
            Dim list = ListOf(mSource, mMember)
            ' A new BindingSource puts its own (empty) Filter on the view it is given under Mono; it takes the view's.
            Dim filter = TryCast(list, DataView)?.RowFilter
            mBs = If(TryCast(list, BindingSource), If(list Is Nothing, Nothing, New BindingSource(list, "")))
            If filter <> "" Then mBs.Filter = filter
            DisplayLayout.Build(mBs)
            Dim hasChild = DisplayLayout.Bands.Count > 1
            mChild.Visible = hasChild : mSplit.Visible = hasChild
            If mBs Is Nothing Then Return
            RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
            Fill(mMain, DisplayLayout.Bands(0), mBs)
            If hasChild Then
                mChild.Height = Height \ 3
                mChildBs = New BindingSource()
                ShowChildren()
                Fill(mChild, DisplayLayout.Bands(1), mChildBs)
            End If
            For Each r In Rows.List
                RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(r))
                If Not hasChild Then Continue For
                For Each cb In r.ChildBands
                    For Each c In cb.Rows.List
                        RaiseEvent InitializeRow(Me, New InitializeRowEventArgs(c))
                    Next
                Next
            Next
        End Sub

        ''' <summary>Points the child pane at the children of band 0's current row.</summary>
        Private Sub ShowChildren()
            If mChildBs Is Nothing Then Return
            Dim drv = TryCast(ActiveMainItem(), DataRowView)
            mChildBs.DataSource = If(drv Is Nothing, Nothing, drv.CreateChildView(DisplayLayout.Bands(1).Relation))
        End Sub

        ''' <summary>The current cell's row, else the source's position (Mono's CurrentRow can stay on the new-row line after a row is added).</summary>
        Private Shared Function CurrentIndex(v As DataGridView, src As BindingSource) As Integer
            Return If(v.CurrentCellAddress.Y >= 0, v.CurrentCellAddress.Y, src.Position)
        End Function

        Private Function ActiveMainItem() As Object
            Dim i = CurrentIndex(mMain, mBs)
            Return If(i >= 0 AndAlso i < mBs.Count, mBs(i), Nothing)
        End Function

        Private Sub Fill(v As DataGridView, band As UltraGridBand, src As BindingSource)
            Dim o = DisplayLayout.Override
            Dim addNew = If(band.Override.AllowAddNew <> AllowAddNew.Default, band.Override.AllowAddNew, o.AllowAddNew)
            v.AllowUserToAddRows = addNew = AllowAddNew.Yes AndAlso Not DisplayLayout.AddNewBox.Hidden
            v.SelectionMode = If(o.CellClickAction = CellClickAction.RowSelect, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
            v.RowHeadersVisible = o.RowSelectors <> DefaultableBoolean.False
            v.MultiSelect = o.SelectTypeRow <> SelectType.Single
            v.AutoSizeColumnsMode = If(DisplayLayout.AutoFitStyle = AutoFitStyle.ResizeAllColumns, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            For Each c In band.Columns.List
                If c.DataType IsNot Nothing Then v.Columns.Add(c.CreateViewColumn())
            Next
            For Each c In band.Columns.List
                c.Apply()
            Next
            v.DataSource = src
        End Sub

        Friend Function ViewOf(index As Integer) As DataGridView
            Return If(index = 0, mMain, If(index = 1, mChild, Nothing))
        End Function

        Private Function SourceOf(v As DataGridView) As BindingSource
            Return If(v Is mMain, mBs, mChildBs)
        End Function

        Private Function RowAt(v As DataGridView, i As Integer) As UltraGridRow
            Dim src = SourceOf(v)
            If src Is Nothing OrElse i < 0 OrElse i >= src.Count Then Return Nothing
            Return New UltraGridRow(DisplayLayout.Bands(If(v Is mMain, 0, 1)), src(i), i)
        End Function

        Public ReadOnly Property Rows As RowsCollection
            Get
                Return New RowsCollection(If(DisplayLayout.Bands.Count > 0, DisplayLayout.Bands(0), Nothing), mBs)
            End Get
        End Property

        ''' <summary>The current row of the band last entered (band 0 unless the child pane was used).</summary>
        Public ReadOnly Property ActiveRow As UltraGridRow
            Get
                ' ActiveRow can only be read in this stub, while the Infragistics grid also lets
                ' code set it to move the active row.
                Dim v = If(mActive Is mChild AndAlso mChild.Visible, mChild, mMain)
                Dim src = SourceOf(v)
                If src Is Nothing Then Return Nothing
                Return RowAt(v, CurrentIndex(v, src))
            End Get
        End Property

        Private Function ViewSelected(v As DataGridView) As List(Of UltraGridRow)
            Dim list As New List(Of UltraGridRow)
            For Each r As DataGridViewRow In v.SelectedRows
                Dim row = RowAt(v, r.Index)
                If row IsNot Nothing Then list.Add(row)
            Next
            list.Sort(Function(a, b) a.Index.CompareTo(b.Index))
            Return list
        End Function

        Friend Function SelectedRows() As List(Of UltraGridRow)
            Dim list = ViewSelected(mMain)
            If mChild.Visible Then list.AddRange(ViewSelected(mChild))
            Return list
        End Function

        Public Function PerformAction(action As UltraGridAction) As Boolean
            If mBs Is Nothing OrElse mBs.Count = 0 Then Return False
            Dim cur = CurrentIndex(mMain, mBs)
            Dim target As Integer
            Select Case action
                Case UltraGridAction.FirstRowInGrid : target = 0
                Case UltraGridAction.LastRowInGrid : target = mBs.Count - 1
                Case UltraGridAction.NextRow, UltraGridAction.BelowRow : target = cur + 1
                Case Else : target = cur - 1
            End Select
            If target < 0 OrElse target >= mBs.Count Then Return False
            mBs.Position = target
            Dim col = mMain.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            If col IsNot Nothing AndAlso target < mMain.Rows.Count Then mMain.CurrentCell = mMain.Rows(target).Cells(col.Index)
            Return True
        End Function

        ''' <summary>The look set on a row (or on its row selector) in code; rows paint with it.</summary>
        Friend Function RowAppearance(key As Object, selector As Boolean) As Appearance
            Dim k = If(selector, CObj(Tuple.Create(key)), key)
            Dim a As Appearance = Nothing
            If Not mApps.TryGetValue(k, a) Then
                a = New Appearance()
                mApps(k) = a
                AddHandler a.Changed, Sub()
                                          mMain.Invalidate() : mChild.Invalidate()
                                      End Sub
            End If
            Return a
        End Function

        Private Sub OnViewCellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            Dim src = SourceOf(CType(sender, DataGridView))
            If src Is Nothing OrElse e.RowIndex < 0 OrElse e.RowIndex >= src.Count Then Return
            Dim item = src(e.RowIndex)
            Dim a As Appearance = Nothing
            If mApps.TryGetValue(If(TryCast(item, DataRowView)?.Row, item), a) Then
                If Not a.ForeColor.IsEmpty Then e.CellStyle.ForeColor = a.ForeColor
                If Not a.BackColor.IsEmpty Then e.CellStyle.BackColor = a.BackColor
            End If
        End Sub

        ''' <summary>
        ''' Raises DoubleClickRow and shows the band's row edit template. On the new-row line of a band with a
        ''' template a new row is added, holding the columns' default values, and kept only when the template
        ''' closes with its changes saved.
        ''' </summary>
        Private Sub OnViewCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            Dim v = CType(sender, DataGridView)
            Dim band = DisplayLayout.Bands(If(v Is mMain, 0, 1))
            Dim row = RowAt(v, e.RowIndex)
            If row Is Nothing AndAlso e.RowIndex >= 0 AndAlso v.Rows(e.RowIndex).IsNewRow AndAlso band.RowEditTemplate IsNot Nothing Then
                Dim src = SourceOf(v)
                Dim i = src.IndexOf(src.AddNew())
                src.Position = i
                Dim col = v.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If v.CurrentCellAddress.Y <> i AndAlso col IsNot Nothing Then v.CurrentCell = v.Rows(i).Cells(col.Index)
                row = RowAt(v, i)
            End If
            If row Is Nothing Then Return
            Dim drv = TryCast(row.Item, DataRowView)
            If drv IsNot Nothing AndAlso drv.IsNew Then
                For Each c In band.Columns.List
                    If c.DefaultCellValue IsNot Nothing AndAlso c.DataType IsNot Nothing AndAlso IsDBNull(drv(c.Key)) Then drv(c.Key) = c.DefaultCellValue
                Next
            End If
            RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(row))
            If row.Band.RowEditTemplate Is Nothing Then Return
            Dim saved = row.Band.RowEditTemplate.ShowFor(row)
            If drv IsNot Nothing AndAlso drv.IsNew Then
                Try
                    If saved Then drv.EndEdit() Else drv.CancelEdit()
                Catch ex As DataException
                    drv.CancelEdit() ' a row the data refuses (a required value left empty) is not added
                End Try
                SourceOf(v)?.ResetBindings(False)
            End If
        End Sub

        Private Sub OnViewCellClick(sender As Object, e As DataGridViewCellEventArgs)
            Dim v = CType(sender, DataGridView)
            Dim row = RowAt(v, e.RowIndex)
            If row IsNot Nothing AndAlso e.ColumnIndex >= 0 Then RaiseEvent ClickCell(Me, New ClickCellEventArgs(New UltraGridCell(row, v.Columns(e.ColumnIndex).Name)))
        End Sub

        Private Sub OnViewCellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            Dim v = CType(sender, DataGridView)
            If v.Rows(e.RowIndex).IsNewRow Then
                e.Cancel = True
                Return
            End If
            Dim b = DisplayLayout.Bands(If(v Is mMain, 0, 1)).Override.AllowUpdate
            If If(b <> DefaultableBoolean.Default, b, DisplayLayout.Override.AllowUpdate) = DefaultableBoolean.False Then e.Cancel = True
        End Sub

        ''' <summary>
        ''' Raises AfterRowUpdate for an edited row once it is left, for another row or for another control
        ''' (the edit in hand is committed first). Mono's DataGridView never raises RowValidated.
        ''' </summary>
        Private Sub OnViewRowLeft(v As DataGridView, rowIndex As Integer)
            If v.IsCurrentCellInEditMode Then v.EndEdit()
            If v IsNot mDirtyView OrElse rowIndex <> mDirtyRow Then Return
            mDirtyRow = -1
            Dim row = RowAt(v, rowIndex)
            If row IsNot Nothing Then RaiseEvent AfterRowUpdate(Me, New RowEventArgs(row))
        End Sub

        Private Sub OnViewDefaultValuesNeeded(sender As Object, e As DataGridViewRowEventArgs)
            Dim v = CType(sender, DataGridView)
            For Each c In DisplayLayout.Bands(If(v Is mMain, 0, 1)).Columns.List
                If c.DefaultCellValue IsNot Nothing AndAlso v.Columns.Contains(c.Key) Then e.Row.Cells(c.Key).Value = c.DefaultCellValue
            Next
        End Sub

        Private Sub OnViewCurrentCellChanged(sender As Object, e As EventArgs)
            RaiseEvent AfterCellActivate(Me, EventArgs.Empty)
            Dim v = CType(sender, DataGridView)
            Dim r = v.CurrentCellAddress.Y
            If Object.Equals(v.Tag, r) Then Return
            If TypeOf v.Tag Is Integer Then OnViewRowLeft(v, CInt(v.Tag))
            v.Tag = r
            If v Is mMain Then ShowChildren()
            RaiseEvent AfterRowActivate(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Delete removes the selected rows after BeforeRowsDeleted and (unless turned off) a prompt.</summary>
        Private Sub OnViewKeyDown(sender As Object, e As KeyEventArgs)
            Dim v = CType(sender, DataGridView)
            If e.KeyCode = Keys.Delete AndAlso Not v.IsCurrentCellInEditMode Then
                Dim b = DisplayLayout.Bands(If(v Is mMain, 0, 1)).Override.AllowDelete
                Dim rows = ViewSelected(v)
                If If(b <> DefaultableBoolean.Default, b, DisplayLayout.Override.AllowDelete) <> DefaultableBoolean.False AndAlso rows.Count > 0 Then
                    e.Handled = True
                    Dim args As New BeforeRowsDeletedEventArgs(rows.ToArray())
                    RaiseEvent BeforeRowsDeleted(Me, args)
                    If Not args.Cancel AndAlso (Not args.DisplayPromptMsg OrElse MessageBox.Show("You have selected " & rows.Count & " row(s) for deletion." & vbCrLf & "Choose Yes to delete the row(s) or No to exit.", "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                        For i = rows.Count - 1 To 0 Step -1
                            SourceOf(v).RemoveAt(rows(i).Index)
                        Next
                    End If
                End If
            End If
            OnKeyDown(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            If mSource IsNot Nothing Then DataBind()
        End Sub
    End Class

    ''' <summary>
    ''' The cell of a value-list column: shows the display text of its value, offers the list's display texts
    ''' and takes the picked one back as its value (Mono's combo cell shows and parses the raw value).
    ''' </summary>
    Friend Class ValueListCell
        Inherits DataGridViewComboBoxCell

        Private Function Lookup(value As Object, fromKey As String, toKey As String) As Object
            If value Is Nothing OrElse IsDBNull(value) OrElse TypeOf DataSource IsNot IList Then Return Nothing
            For Each it In CType(DataSource, IList)
                Dim f = Field(it, fromKey)
                If Object.Equals(f, value) OrElse Convert.ToString(f) = Convert.ToString(value) Then Return Field(it, toKey)
            Next
            Return Nothing
        End Function

        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, valueTypeConverter As TypeConverter, formattedValueTypeConverter As TypeConverter, context As DataGridViewDataErrorContexts) As Object
            Dim shown = Lookup(value, ValueMember, DisplayMember)
            If shown IsNot Nothing Then Return Convert.ToString(shown)
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle, formattedValueTypeConverter As TypeConverter, valueTypeConverter As TypeConverter) As Object
            Dim value = Lookup(formattedValue, DisplayMember, ValueMember)
            If value IsNot Nothing Then Return value
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    ''' <summary>A drop-down of the bound rows showing the display column; Value is the value column of the chosen row.</summary>
    Public Class UltraCombo
        Inherits ComboBox
        Implements ISupportInitialize

        ''' <summary>
        ''' The drop-down lists only the display column of each row, whereas the Infragistics combo
        ''' drops down a grid showing the band's columns.
        ''' </summary>
        Private mSource As Object, mValueMember As String = "", mDisplayMember As String = "", mInit As Boolean
        Private ReadOnly mApp As New AppearanceHolder(Sub() Appearance.ApplyTo(Me))
        Friend List As IList
        Public ReadOnly Property DisplayLayout As New UltraGridLayout
        Public Property CharacterCasing As CharacterCasing
        ''' <summary>
        ''' AutoCompleteMode and DisplayStyle are only stored and nothing here reads them, while in
        ''' Infragistics they change how the combo completes typed text and how it is drawn.
        ''' </summary>
        Public Shadows Property AutoCompleteMode As Global.Infragistics.Win.AutoCompleteMode
        Public Property DisplayStyle As EmbeddableElementDisplayStyle

        Public Event InitializeLayout(sender As Object, e As InitializeLayoutEventArgs)
        Public Event ValueChanged As EventHandler

        Public Property Appearance As Appearance
            Get
                Return mApp.Value
            End Get
            Set(value As Appearance)
                mApp.Value = value
            End Set
        End Property

        Public Shadows Property DataSource As Object
            Get
                Return mSource
            End Get
            Set(value As Object)
                mSource = value
                DataBind()
            End Set
        End Property

        Public Shadows Property ValueMember As String
            Get
                Return mValueMember
            End Get
            Set(value As String)
                mValueMember = If(value, "")
                MyBase.DisplayMember = DisplayKey
            End Set
        End Property

        Public Shadows Property DisplayMember As String
            Get
                Return mDisplayMember
            End Get
            Set(value As String)
                mDisplayMember = If(value, "")
                MyBase.DisplayMember = DisplayKey
            End Set
        End Property

        ''' <summary>DisplayMember, else ValueMember, else the first column.</summary>
        Friend ReadOnly Property DisplayKey As String
            Get
                If mDisplayMember <> "" Then Return mDisplayMember
                If mValueMember <> "" Then Return mValueMember
                If DisplayLayout.Bands.Count > 0 AndAlso DisplayLayout.Bands(0).Columns.Count > 0 Then Return DisplayLayout.Bands(0).Columns(0).Key
                Return ""
            End Get
        End Property

        Friend ReadOnly Property ValueKey As String
            Get
                Return If(mValueMember <> "", mValueMember, DisplayKey)
            End Get
        End Property

        Public Sub DataBind()
            If mInit Then Return
            List = ListOf(mSource, "")
            DisplayLayout.Build(List)
            BeginUpdate()
            Items.Clear()
            MyBase.DisplayMember = DisplayKey
            If List IsNot Nothing Then
                For Each it In List
                    Items.Add(it)
                Next
            End If
            EndUpdate()
            If List IsNot Nothing Then RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs(DisplayLayout))
        End Sub

        Public Property Value As Object
            Get
                Dim i = If(SelectedIndex >= 0, SelectedIndex, FindStringExact(Text))
                If i >= 0 AndAlso ValueKey <> "" Then Return Field(Items(i), ValueKey)
                If Text = "" Then Return Nothing
                Return Text
            End Get
            Set(value As Object)
                If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then
                    SelectedIndex = -1
                    Text = ""
                    Return
                End If
                If ValueKey <> "" Then
                    For i = 0 To Items.Count - 1
                        Dim f = Field(Items(i), ValueKey)
                        If Object.Equals(f, value) OrElse Convert.ToString(f) = Convert.ToString(value) Then
                            SelectedIndex = i
                            Return
                        End If
                    Next
                End If
                SelectedIndex = -1
                Text = Convert.ToString(value)
            End Set
        End Property

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If SelectedIndex < 0 Then RaiseEvent ValueChanged(Me, e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If CharacterCasing = CharacterCasing.Upper Then e.KeyChar = Char.ToUpper(e.KeyChar)
            If CharacterCasing = CharacterCasing.Lower Then e.KeyChar = Char.ToLower(e.KeyChar)
            MyBase.OnKeyPress(e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            If mSource IsNot Nothing Then DataBind()
        End Sub
    End Class

    ''' <summary>A text box on a row edit template showing (and, on Close(True), writing) one cell of the row.</summary>
    Public Class UltraGridCellProxy
        Inherits TextBox
        ''' <summary>
        ''' Here the proxy is a plain text box, so every cell shows and is edited as text, while the
        ''' Infragistics proxy hosts the column's own editor.
        ''' </summary>
        Public Property ColumnKey As String
    End Class

    ''' <summary>A panel of cell proxies shown as a dialog for the double-clicked row of its band.</summary>
    Public Class UltraGridRowEditTemplate
        Inherits Panel
        Implements ISupportInitialize

        Public Class ColumnDescriptorData
            Public ReadOnly Property Key As String

            Public Sub New(key As String, dataType As Type, bandKey As String, bandHierarchyLevel As Integer)
                Me.Key = key
            End Sub
        End Class

        Public Class TemplateDialogSettings
            Public Property AcceptButton As IButtonControl
            Public Property CancelButton As IButtonControl
            Public Property FormBorderStyle As FormBorderStyle = FormBorderStyle.FixedDialog
        End Class

        Private mRow As UltraGridRow
        Private mForm As Form
        Private mSaved As Boolean
        Public Property BandKey As String
        Public Property BandHierarchyLevel As Integer
        Public ReadOnly Property ColumnData As New List(Of ColumnDescriptorData)
        Public ReadOnly Property DialogSettings As New TemplateDialogSettings

        Private Shared Sub FindProxies(c As Control, list As List(Of UltraGridCellProxy))
            For Each child As Control In c.Controls
                If TypeOf child Is UltraGridCellProxy Then list.Add(CType(child, UltraGridCellProxy))
                FindProxies(child, list)
            Next
        End Sub

        Private Function Proxies() As List(Of UltraGridCellProxy)
            Dim list As New List(Of UltraGridCellProxy)
            FindProxies(Me, list)
            Return list.FindAll(Function(p) mRow.Band.Columns.Find(p.ColumnKey) IsNot Nothing)
        End Function

        ''' <summary>Shows the row as a dialog; True when it was closed with its changes saved.</summary>
        Friend Function ShowFor(row As UltraGridRow) As Boolean
            If mForm IsNot Nothing Then Return False
            mRow = row
            mSaved = False
            For Each p In Proxies()
                p.Text = Convert.ToString(row.Cells(p.ColumnKey).Value)
            Next
            Dim home = Parent, loc = Location
            mForm = New Form With {.FormBorderStyle = DialogSettings.FormBorderStyle, .StartPosition = FormStartPosition.CenterParent,
                .ClientSize = Size, .ShowInTaskbar = False, .MinimizeBox = False, .MaximizeBox = False, .Text = row.Band.Key,
                .AcceptButton = DialogSettings.AcceptButton, .CancelButton = DialogSettings.CancelButton}
            Location = Point.Empty
            mForm.Controls.Add(Me)
            Visible = True
            Try
                mForm.ShowDialog(home?.FindForm())
            Finally
                Visible = False
                mForm.Controls.Remove(Me)
                home?.Controls.Add(Me)
                Location = loc
                mForm.Dispose()
                mForm = Nothing
                mRow = Nothing
            End Try
            Return mSaved
        End Function

        ''' <summary>A proxy follows its cell while the template shows the cell's row.</summary>
        Friend Sub ShowCell(row As UltraGridRow, key As String)
            If mRow Is Nothing OrElse Not Object.Equals(mRow.DataKey, row.DataKey) Then Return
            For Each p In Proxies()
                If String.Equals(p.ColumnKey, key, StringComparison.OrdinalIgnoreCase) Then p.Text = Convert.ToString(row.Cells(key).Value)
            Next
        End Sub

        ''' <summary>Ends the dialog, first writing the proxies' text into the row when saveChanges.</summary>
        Public Sub Close(saveChanges As Boolean)
            If mForm Is Nothing Then Return
            If saveChanges Then
                For Each p In Proxies()
                    Dim col = mRow.Band.Columns(p.ColumnKey)
                    If p.Text = "" AndAlso col.DataType IsNot GetType(String) Then
                        mRow.Cells(p.ColumnKey).Value = DBNull.Value
                    Else
                        mRow.Cells(p.ColumnKey).Value = If(col.DataType Is GetType(Guid), CObj(New Guid(p.Text)), p.Text)
                    End If
                Next
                mSaved = True
            End If
            mForm.Close()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Prints band 0's shown columns (captions, then every bound row) fitted to the page width.</summary>
    Public Class UltraGridPrintDocument
        Inherits System.Drawing.Printing.PrintDocument
        Implements System.Configuration.IPersistComponentSettings
        Private mNext As Integer
        Public Property Grid As UltraGrid
        ''' <summary>
        ''' FitWidthToPages is stored but never read, so a page always scales the columns to one
        ''' page width, whereas Infragistics spreads the grid's width over this many pages.
        ''' </summary>
        Public Property FitWidthToPages As Integer
        Public Property SaveSettings As Boolean Implements System.Configuration.IPersistComponentSettings.SaveSettings
        Public Property SettingsKey As String Implements System.Configuration.IPersistComponentSettings.SettingsKey

        ''' <summary>No page settings are kept between runs; the document prints with the defaults.</summary>
        Public Sub LoadComponentSettings() Implements System.Configuration.IPersistComponentSettings.LoadComponentSettings
        End Sub

        Public Sub SaveComponentSettings() Implements System.Configuration.IPersistComponentSettings.SaveComponentSettings
        End Sub

        Public Sub ResetComponentSettings() Implements System.Configuration.IPersistComponentSettings.ResetComponentSettings
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub OnBeginPrint(e As System.Drawing.Printing.PrintEventArgs)
            MyBase.OnBeginPrint(e)
            mNext = 0
        End Sub

        Protected Overrides Sub OnPrintPage(e As System.Drawing.Printing.PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            Dim rows = Grid.Rows
            Dim cols = If(Grid.DisplayLayout.Bands.Count > 0, Grid.DisplayLayout.Bands(0).Columns.List.FindAll(Function(c) Not c.Hidden AndAlso c.DataType IsNot Nothing), New List(Of UltraGridColumn))
            Dim total = 0
            For Each c In cols
                total += Math.Max(c.Width, 80)
            Next
            Dim bold As New Font(Grid.Font, FontStyle.Bold)
            Dim h = CInt(Grid.Font.GetHeight(e.Graphics)) + 4
            Dim y = e.MarginBounds.Top
            DrawLine(e, y, cols, total, bold, Function(c) c.Header.Caption)
            y += h
            While mNext < rows.Count AndAlso y + h <= e.MarginBounds.Bottom
                Dim row = rows(mNext)
                DrawLine(e, y, cols, total, Grid.Font, Function(c) FormatValue(row.Cells(c.Key).Value, c.Format))
                y += h
                mNext += 1
            End While
            e.HasMorePages = mNext < rows.Count
        End Sub

        Private Shared Sub DrawLine(e As System.Drawing.Printing.PrintPageEventArgs, y As Integer, cols As List(Of UltraGridColumn), total As Integer, f As Font, text As Func(Of UltraGridColumn, String))
            Dim x = e.MarginBounds.Left
            For Each c In cols
                Dim w = CInt(e.MarginBounds.Width * Math.Max(c.Width, 80) / total)
                e.Graphics.DrawString(text(c), f, Brushes.Black, New RectangleF(x, y, w - 4, f.GetHeight(e.Graphics) + 2))
                x += w
            Next
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win.UltraWinGrid.ExcelExport

    ''' <summary>Writes a grid's bound rows (band 0, shown columns) to an Excel 2003 XML workbook.</summary>
    Public Class UltraGridExcelExporter
        Inherits Component
        Private Const SS As String = "urn:schemas-microsoft-com:office:spreadsheet"

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Unlike Infragistics, whose Export returns the Workbook it built and also writes the rows
        ''' of child bands, this returns nothing and leaves child rows out.
        ''' </summary>
        Public Sub Export(grid As UltraGrid, fileName As String)
            Dim cols = grid.DisplayLayout.Bands(0).Columns.List.FindAll(Function(c) Not c.Hidden AndAlso c.DataType IsNot Nothing)
            Using w = System.Xml.XmlWriter.Create(fileName, New System.Xml.XmlWriterSettings With {.Indent = True})
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("Workbook", SS)
                w.WriteAttributeString("xmlns", "ss", Nothing, SS)
                w.WriteStartElement("Worksheet", SS)
                w.WriteAttributeString("Name", SS, "Sheet1")
                w.WriteStartElement("Table", SS)
                WriteRow(w, cols.ConvertAll(Function(c) CObj(c.Header.Caption)), cols)
                For Each r In grid.Rows.List
                    WriteRow(w, cols.ConvertAll(Function(c) r.Cells(c.Key).Value), cols)
                Next
                w.WriteEndDocument()
            End Using
        End Sub

        Private Shared Sub WriteRow(w As System.Xml.XmlWriter, values As List(Of Object), cols As List(Of UltraGridColumn))
            w.WriteStartElement("Row", SS)
            For i = 0 To values.Count - 1
                Dim v = values(i)
                Dim number = TypeOf v Is IConvertible AndAlso Not TypeOf v Is String AndAlso Not TypeOf v Is Boolean AndAlso Not TypeOf v Is Date AndAlso Not IsDBNull(v)
                w.WriteStartElement("Cell", SS)
                w.WriteStartElement("Data", SS)
                w.WriteAttributeString("Type", SS, If(number, "Number", "String"))
                w.WriteString(If(number, Convert.ToString(v, Globalization.CultureInfo.InvariantCulture), FormatValue(v, If(TypeOf v Is String, Nothing, cols(i).Format))))
                w.WriteEndElement()
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End Sub
    End Class

End Namespace
