' Provides a strongly typed, single-table ADO.NET data set for task-item link records, built from
' three classes nested in a container class and a DataSet subclass. The table class defines seven
' columns, keeps cached DataColumn fields for them, and creates typed rows through
' NewRowFromBuilder. Each row reads and writes its values through the owning table's cached
' columns. The data set class adds that table, and rebinds the cached fields by column name after
' cloning, deserialization, XML reads and table removal. The cached fields must be rebound after
' any such step, because accessors read the fields directly.
Partial Friend NotInheritable Class clsDbilnkTaskItems
    Partial Friend Class clsDtilnkTaskItems
        Inherits TypedTableBase(Of clsDrilnkTaskItems)

        ''' <summary>
        ''' Cached column references that every typed accessor goes through; InitClass fills them
        ''' when it creates the columns, and InitVars refills them by column name when the columns
        ''' already exist, as after cloning or deserialization.
        ''' </summary>
        Private m_dcilnkTaskItemsID As DataColumn
        Private m_dcTaskID As DataColumn
        Private m_dcItemID As DataColumn
        Private m_dclnkTaskItemsQuantity As DataColumn
        Private m_dclnkTaskItemsIsActive As DataColumn
        Private m_dclnkTaskItemsDate As DataColumn
        Private m_dclnkTaskItemsPicked As DataColumn

        ''' <summary>
        ''' Copies only table-level settings from a schema-only table, not its columns; in the data
        ''' set's deserialization and XML paths, Merge with MissingSchemaAction.Add brings in the
        ''' columns and rows, and InitVars then binds the fields.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            MyBase.TableName = table.TableName
            ' Reads table.DataSet, so the source table must belong to a DataSet or this line
            ' throws a NullReferenceException; case sensitivity is only set here when it differs
            ' from that set's value, otherwise it is left unset.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                MyBase.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, so only a culture that differs from the owning
            ' set's is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                MyBase.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                MyBase.Namespace = table.Namespace
            End If
            ' Prefix and minimum capacity are copied even when they match the owning set's values.
            MyBase.Prefix = table.Prefix
            MyBase.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base serialization constructor restores the columns, so InitVars only has to look
        ''' them up by name to refill the cached fields.
        ''' </summary>
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property ilnkTaskItemsIDColumn() As DataColumn
            Get
                Return Me.m_dcilnkTaskItemsID
            End Get
        End Property

        Public ReadOnly Property TaskIDColumn() As DataColumn
            Get
                Return Me.m_dcTaskID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property lnkTaskItemsQuantityColumn() As DataColumn
            Get
                Return Me.m_dclnkTaskItemsQuantity
            End Get
        End Property

        Public ReadOnly Property lnkTaskItemsIsActiveColumn() As DataColumn
            Get
                Return Me.m_dclnkTaskItemsIsActive
            End Get
        End Property

        Public ReadOnly Property lnkTaskItemsDateColumn() As DataColumn
            Get
                Return Me.m_dclnkTaskItemsDate
            End Get
        End Property

        Public ReadOnly Property lnkTaskItemsPickedColumn() As DataColumn
            Get
                Return Me.m_dclnkTaskItemsPicked
            End Get
        End Property

        ''' <summary>
        ''' Same value as Rows.Count, exposed directly on the typed table.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the given index to the typed row; Rows(index) throws for an index
        ''' outside 0 to Count - 1.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrilnkTaskItems
            Get
                Return CType(Me.Rows(index), clsDrilnkTaskItems)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events are raised from the On* overrides after the base handlers have
        ''' run, wrapping the row and action in typed arguments.
        ''' </summary>
        Public Event ilnkTaskItemsRowChanging As ilnkTaskItemsRowChangeEventHandler

        Public Event ilnkTaskItemsRowChanged As ilnkTaskItemsRowChangeEventHandler

        Public Event ilnkTaskItemsRowDeleting As ilnkTaskItemsRowChangeEventHandler

        Public Event ilnkTaskItemsRowDeleted As ilnkTaskItemsRowChangeEventHandler

        ''' <summary>
        ''' Adds a row made by NewilnkTaskItemsRow; Rows.Add enforces AllowDBNull, so adding a row
        ''' whose ID was never set fails.
        ''' </summary>
        Public Overloads Sub AddilnkTaskItemsRow(ByVal row As clsDrilnkTaskItems)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and appends a row in one call; the argument order must match the column order
        ''' created in InitClass.
        ''' </summary>
        Public Overloads Function AddilnkTaskItemsRow(ByVal ilnkTaskItemsID As System.Guid, ByVal TaskID As System.Guid, ByVal ItemID As Decimal, ByVal lnkTaskItemsQuantity As Decimal, ByVal lnkTaskItemsIsActive As Boolean, ByVal lnkTaskItemsDate As Date, ByVal lnkTaskItemsPicked As Integer) As clsDrilnkTaskItems
            Dim rowilnkTaskItemsRow As clsDrilnkTaskItems = CType(Me.NewRow, clsDrilnkTaskItems)
            ' ItemArray assigns by position, so the seven values land in the seven columns in
            ' declaration order, e.g. the fifth value goes to lnkTaskItemsIsActive.
            Dim columnValuesArray() As Object = New Object() {ilnkTaskItemsID, TaskID, ItemID, lnkTaskItemsQuantity, lnkTaskItemsIsActive, lnkTaskItemsDate, lnkTaskItemsPicked}
            rowilnkTaskItemsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowilnkTaskItemsRow)
            Return rowilnkTaskItemsRow
        End Function

        ''' <summary>
        ''' The base clone builds a new instance through CreateInstance and copies the schema;
        ''' InitVars then points the clone's cached fields at the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtilnkTaskItems = CType(MyBase.Clone, clsDtilnkTaskItems)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtilnkTaskItems()
        End Function

        ''' <summary>
        ''' Looks columns up by name; a name missing from the table gives Nothing, and any accessor
        ''' that uses that field then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcilnkTaskItemsID = MyBase.Columns("ilnkTaskItemsID")
            Me.m_dcTaskID = MyBase.Columns("TaskID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dclnkTaskItemsQuantity = MyBase.Columns("lnkTaskItemsQuantity")
            Me.m_dclnkTaskItemsIsActive = MyBase.Columns("lnkTaskItemsIsActive")
            Me.m_dclnkTaskItemsDate = MyBase.Columns("lnkTaskItemsDate")
            Me.m_dclnkTaskItemsPicked = MyBase.Columns("lnkTaskItemsPicked")
        End Sub

        ''' <summary>
        ''' Creates the columns in the fixed order that AddilnkTaskItemsRow relies on; only the ID
        ''' column rejects DBNull, and the other six may stay empty.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcilnkTaskItemsID = New System.Data.DataColumn("ilnkTaskItemsID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcilnkTaskItemsID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcilnkTaskItemsID)
            Me.m_dcTaskID = New System.Data.DataColumn("TaskID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcTaskID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcTaskID)
            Me.m_dcItemID = New System.Data.DataColumn("ItemID", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dclnkTaskItemsQuantity = New System.Data.DataColumn("lnkTaskItemsQuantity", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dclnkTaskItemsQuantity.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dclnkTaskItemsQuantity)
            Me.m_dclnkTaskItemsIsActive = New System.Data.DataColumn("lnkTaskItemsIsActive", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dclnkTaskItemsIsActive.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dclnkTaskItemsIsActive)
            Me.m_dclnkTaskItemsDate = New System.Data.DataColumn("lnkTaskItemsDate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dclnkTaskItemsDate.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dclnkTaskItemsDate)
            Me.m_dclnkTaskItemsPicked = New System.Data.DataColumn("lnkTaskItemsPicked", GetType(Integer), Nothing, System.Data.MappingType.Element)
            Me.m_dclnkTaskItemsPicked.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dclnkTaskItemsPicked)
        End Sub

        Public Function NewilnkTaskItemsRow() As clsDrilnkTaskItems
            Return CType(Me.NewRow, clsDrilnkTaskItems)
        End Function

        ''' <summary>
        ''' Makes every row this table creates a typed row, which is why the casts in Item,
        ''' NewilnkTaskItemsRow and the event overrides hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrilnkTaskItems(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrilnkTaskItems)
        End Function

        ''' <summary>
        ''' The base method runs first, so handlers on the base RowChanged event see the change
        ''' before handlers on the typed event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ilnkTaskItemsRowChanged(Me, New clsDtilnkTaskItemsRowChangeEventArgs(CType(e.Row, clsDrilnkTaskItems), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ilnkTaskItemsRowChanging(Me, New clsDtilnkTaskItemsRowChangeEventArgs(CType(e.Row, clsDrilnkTaskItems), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ilnkTaskItemsRowDeleted(Me, New clsDtilnkTaskItemsRowChangeEventArgs(CType(e.Row, clsDrilnkTaskItems), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ilnkTaskItemsRowDeleting(Me, New clsDtilnkTaskItemsRowChangeEventArgs(CType(e.Row, clsDrilnkTaskItems), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove drops the row from the collection outright rather than marking it deleted,
        ''' so no pending delete is left behind for later change tracking.
        ''' </summary>
        Public Sub RemoveilnkTaskItemsRow(ByVal row As clsDrilnkTaskItems)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by the four typed row events; the argument carries the typed row and
        ''' the DataRowAction.
        ''' </summary>
        Public Delegate Sub ilnkTaskItemsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtilnkTaskItemsRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Typed row that reads and writes values through its table's cached column fields.
    ''' </summary>
    Friend Class clsDrilnkTaskItems
        Inherits DataRow

        Private m_dtilnkTaskItems As clsDtilnkTaskItems

        ''' <summary>
        ''' Caches the owning table once; rows come from NewRowFromBuilder on the typed table, so
        ''' the cast succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtilnkTaskItems = CType(Me.Table, clsDtilnkTaskItems)
        End Sub

        ''' <summary>
        ''' Has no DBNull guard because the column disallows nulls, but a new row read before its ID
        ''' is set still holds DBNull, and the cast then throws an InvalidCastException.
        ''' </summary>
        Public Property ilnkTaskItemsID() As System.Guid
            Get
                Return CType(Me(Me.m_dtilnkTaskItems.ilnkTaskItemsIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtilnkTaskItems.ilnkTaskItemsIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Casting DBNull to Guid throws an InvalidCastException, which the getter rethrows as a
        ''' StrongTypingException; callers should check IsTaskIDNull before reading.
        ''' </summary>
        Public Property TaskID() As System.Guid
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.TaskIDColumn), System.Guid)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TaskID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtilnkTaskItems.TaskIDColumn) = value
            End Set
        End Property

        Public Function IsTaskIDNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.TaskIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which the column permits, after which the getter throws until a value is
        ''' set again.
        ''' </summary>
        Public Sub SetTaskIDNull()
            Me(Me.m_dtilnkTaskItems.TaskIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull handling as TaskID, for a Decimal column.
        ''' </summary>
        Public Property ItemID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.ItemIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtilnkTaskItems.ItemIDColumn) = value
            End Set
        End Property

        Public Function IsItemIDNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.ItemIDColumn)
        End Function

        Public Sub SetItemIDNull()
            Me(Me.m_dtilnkTaskItems.ItemIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull handling as TaskID; check IslnkTaskItemsQuantityNull before reading.
        ''' </summary>
        Public Property lnkTaskItemsQuantity() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.lnkTaskItemsQuantityColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'lnkTaskItemsQuantity' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtilnkTaskItems.lnkTaskItemsQuantityColumn) = value
            End Set
        End Property

        Public Function IslnkTaskItemsQuantityNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.lnkTaskItemsQuantityColumn)
        End Function

        Public Sub SetlnkTaskItemsQuantityNull()
            Me(Me.m_dtilnkTaskItems.lnkTaskItemsQuantityColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A DBNull here is not read as False; the getter throws, so check
        ''' IslnkTaskItemsIsActiveNull first.
        ''' </summary>
        Public Property lnkTaskItemsIsActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.lnkTaskItemsIsActiveColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'lnkTaskItemsIsActive' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtilnkTaskItems.lnkTaskItemsIsActiveColumn) = value
            End Set
        End Property

        Public Function IslnkTaskItemsIsActiveNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.lnkTaskItemsIsActiveColumn)
        End Function

        Public Sub SetlnkTaskItemsIsActiveNull()
            Me(Me.m_dtilnkTaskItems.lnkTaskItemsIsActiveColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull handling as TaskID, for a Date column.
        ''' </summary>
        Public Property lnkTaskItemsDate() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.lnkTaskItemsDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'lnkTaskItemsDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtilnkTaskItems.lnkTaskItemsDateColumn) = value
            End Set
        End Property

        Public Function IslnkTaskItemsDateNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.lnkTaskItemsDateColumn)
        End Function

        Public Sub SetlnkTaskItemsDateNull()
            Me(Me.m_dtilnkTaskItems.lnkTaskItemsDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull handling as TaskID, for an Integer column; check IslnkTaskItemsPickedNull
        ''' first.
        ''' </summary>
        Public Property lnkTaskItemsPicked() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtilnkTaskItems.lnkTaskItemsPickedColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'lnkTaskItemsPicked' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtilnkTaskItems.lnkTaskItemsPickedColumn) = value
            End Set
        End Property

        Public Function IslnkTaskItemsPickedNull() As Boolean
            Return Me.IsNull(Me.m_dtilnkTaskItems.lnkTaskItemsPickedColumn)
        End Function

        Public Sub SetlnkTaskItemsPickedNull()
            Me(Me.m_dtilnkTaskItems.lnkTaskItemsPickedColumn) = System.Convert.DBNull
        End Sub

    End Class

    'Row event argument class
    Friend Class clsDtilnkTaskItemsRowChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Set once in the constructor and exposed read-only, so handlers cannot swap the row or
        ''' action.
        ''' </summary>
        Private eventRow As clsDrilnkTaskItems
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrilnkTaskItems, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrilnkTaskItems
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class

''' <summary>
''' Data set that holds the typed task-item table, keeps its cached reference in step with the
''' Tables collection, and supports binary, XML and designer serialization with or without an
''' embedded schema.
''' </summary>
Friend Class clsDsilnkTaskItems
    Inherits DataSet

    ''' <summary>
    ''' Cached typed table; InitVars refreshes it by name, so it becomes Nothing if no table named
    ''' "ilnkTaskItems" remains.
    ''' </summary>
    Private dtilnkTaskItems As clsDbilnkTaskItems.clsDtilnkTaskItems

    ''' <summary>
    ''' Defaults to including the schema; Clone copies this value across, and the designer property
    ''' below reads and writes it.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' Schema creation runs inside BeginInit and EndInit, and the removal handlers are attached
        ' before EndInit.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' False tells the base constructor not to build the schema, because this constructor reads
        ' or rebuilds it itself.
        MyBase.New(info, context, False)
        ' For binary payloads the base has already restored the tables, so only the table
        ' reference is bound, without refilling the table's column fields.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema arrives as an XML string under the key "XmlSchema" in the serialization info.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' The schema is first read into a plain DataSet, so the table can be rebuilt as the
            ' typed class before its columns are merged in.
            Dim ds As System.Data.DataSet = New DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("ilnkTaskItems")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbilnkTaskItems.clsDtilnkTaskItems(ds.Tables("ilnkTaskItems")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add adds the columns that the typed table lacks, and
            ' InitVars then binds the cached fields to them.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema, the schema string is read straight into this set.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Loads the row data after the schema is in place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ilnkTaskItems() As clsDbilnkTaskItems.clsDtilnkTaskItems
        Get
            Return Me.dtilnkTaskItems
        End Get
    End Property

    ''' <summary>
    ''' Overridden so the mode lives in a field that Clone can copy.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed only to hide these collections from designer serialization; they return the base
    ''' collections unchanged.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As clsDsilnkTaskItems = CType(MyBase.Clone, clsDsilnkTaskItems)
        cln.InitVars()
        ' Carries over the mode, which the base clone does not copy because it lives in this
        ' class's own field.
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New DataSet()
            ' Reads schema and data into a plain set; the typed table is then added and filled
            ' through Merge, as in the deserialization constructor.
            ds.ReadXml(reader)
            If (Not (ds.Tables("ilnkTaskItems")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbilnkTaskItems.clsDtilnkTaskItems(ds.Tables("ilnkTaskItems")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema the XML is read into the existing typed schema, and
            ' InitVars rebinds the cached fields afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' Round-trips the schema through memory to turn it into an XmlSchema object.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds to the start; otherwise the reader would begin at the end of the written schema
        ' and read nothing.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtilnkTaskItems = CType(MyBase.Tables("ilnkTaskItems"), clsDbilnkTaskItems.clsDtilnkTaskItems)
        If (initTable = True) Then
            If (Not (Me.dtilnkTaskItems) Is Nothing) Then
                Me.dtilnkTaskItems.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' InitVars and the serialization paths find the table by the name "ilnkTaskItems", so the
        ' table added here must carry that name.
        Me.DataSetName = "ilnkTaskItems"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/ilnkTaskItems.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' The table is created fresh and added, and the cached field is set directly rather than
        ' through InitVars.
        Me.dtilnkTaskItems = New clsDbilnkTaskItems.clsDtilnkTaskItems()
        MyBase.Tables.Add(Me.dtilnkTaskItems)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeilnkTaskItems() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter: after a table or relation is removed, InitVars refreshes the
        ' cached table reference, which becomes Nothing if the table itself was removed.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsilnkTaskItems = New clsDsilnkTaskItems()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' A schema with the same target namespace may already be in the set; each one is written
        ' out and compared byte for byte with this set's schema.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different lengths cannot match, so the byte comparison is
                    ' skipped; e.g. 1200 bytes against 1180 moves straight on to the next schema.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Reads both streams in step and stops at the first pair of unequal bytes
                        ' or at the end of s1.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' When s1 has been read to its end, the schema counts as already present,
                        ' and the type is returned without adding it again.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The streams are closed on every path, including the early return from inside the
                ' loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no registered schema counted as a match, so this set's schema is added
        ' before the type is returned.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub ilnkTaskItemsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbilnkTaskItems.clsDtilnkTaskItemsRowChangeEventArgs)
End Class
