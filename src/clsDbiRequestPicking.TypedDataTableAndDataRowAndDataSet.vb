' Gives the iRequestPicking table a typed form: a DataTable with fifteen fixed columns, a DataRow
' whose properties read and write those columns, an event-args type for row events, and a DataSet
' that holds one such table. clsDsiRequestPicking.InitClass creates the table, whose own InitClass
' builds the columns and keeps each one in a field. Every row property goes through those fields,
' so after a clone or deserialization InitVars must run to re-bind them by column name before any
' row is read. Typed rows exist because NewRowFromBuilder creates them, and the OnRow* overrides
' re-raise the base row events as typed events.
Partial Friend NotInheritable Class clsDbiRequestPicking

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiRequestPicking
        Inherits Global.System.Data.TypedTableBase(Of clsDriRequestPicking)

        ''' <summary>
        ''' One field per column, set by InitClass when a table is built and by InitVars when
        ''' columns are re-found by name. The fifteen names are the ones GetPickingDataSet selects,
        ''' and the table names match, so that query's columns line up with these.
        ''' </summary>
        Private m_dcRequestPickingID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcTaskID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcRequestPickingDate As Global.System.Data.DataColumn
        Private m_dcRequestPickingNote As Global.System.Data.DataColumn
        Private m_dcRequestPickingRequiredDate As Global.System.Data.DataColumn
        Private m_dcRequestPickingQuantity As Global.System.Data.DataColumn
        Private m_dcRequestPickingRequestedBy As Global.System.Data.DataColumn
        Private m_dcRequestPickingPickedBy As Global.System.Data.DataColumn
        Private m_dcRequestPickingQtyPicked As Global.System.Data.DataColumn
        Private m_dcRequestPickingCompleteDate As Global.System.Data.DataColumn
        Private m_dcRequestPickingCourier As Global.System.Data.DataColumn
        Private m_dcRequestPickingKey As Global.System.Data.DataColumn
        Private m_dcRequestPickingIsComplete As Global.System.Data.DataColumn

        ''' <summary>
        ''' A new table is named "iRequestPicking" and built with all fifteen columns.
        ''' BeginInit/EndInit bracket InitClass so the columns are added as one initialisation.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRequestPicking"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Wraps a plain table read from an XML schema, copying only its settings and no columns;
        ''' the columns arrive later through Merge, and InitVars then binds them. CaseSensitive,
        ''' Locale and Namespace are copied only when they differ from the source table's DataSet,
        ''' so otherwise the value of the DataSet this table joins applies. The source table must
        ''' belong to a DataSet, because table.DataSet is read without a check.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, so InitVars only has
        ''' to look them up by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RequestPickingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property TaskIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property RequestPickingDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingDate
            End Get
        End Property

        Public ReadOnly Property RequestPickingNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingNote
            End Get
        End Property

        Public ReadOnly Property RequestPickingRequiredDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingRequiredDate
            End Get
        End Property

        Public ReadOnly Property RequestPickingQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingQuantity
            End Get
        End Property

        Public ReadOnly Property RequestPickingRequestedByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingRequestedBy
            End Get
        End Property

        Public ReadOnly Property RequestPickingPickedByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingPickedBy
            End Get
        End Property

        Public ReadOnly Property RequestPickingQtyPickedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingQtyPicked
            End Get
        End Property

        Public ReadOnly Property RequestPickingCompleteDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingCompleteDate
            End Get
        End Property

        Public ReadOnly Property RequestPickingCourierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingCourier
            End Get
        End Property

        Public ReadOnly Property RequestPickingKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingKey
            End Get
        End Property

        Public ReadOnly Property RequestPickingIsCompleteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRequestPickingIsComplete
            End Get
        End Property

        ''' <summary>
        ''' Equals Rows.Count, including rows marked deleted but not yet accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row of this table a
        ''' clsDriRequestPicking; an index outside 0 to Count - 1 fails in Rows, not here.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRequestPicking
            Get
                Return CType(Me.Rows(index), clsDriRequestPicking)
            End Get
        End Property

        ''' <summary>
        ''' Each of the four typed events is raised by the matching OnRow* override, after the base
        ''' event has run.
        ''' </summary>
        Public Event iRequestPickingRowChanging As iRequestPickingRowChangeEventHandler

        Public Event iRequestPickingRowChanged As iRequestPickingRowChangeEventHandler

        Public Event iRequestPickingRowDeleting As iRequestPickingRowChangeEventHandler

        Public Event iRequestPickingRowDeleted As iRequestPickingRowChangeEventHandler

        ''' <summary>
        ''' The base Clone copies the schema into a new instance from CreateInstance; InitVars then
        ''' points that instance's column fields at its own columns, not at this table's.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRequestPicking = CType(MyBase.Clone, clsDtiRequestPicking)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRequestPicking
        End Function

        ''' <summary>
        ''' Columns(name) returns Nothing when no column has that name, so a missing column leaves
        ''' its field Nothing, and the row property using it then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRequestPickingID = MyBase.Columns("RequestPickingID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcTaskID = MyBase.Columns("TaskID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcRequestPickingDate = MyBase.Columns("RequestPickingDate")
            Me.m_dcRequestPickingNote = MyBase.Columns("RequestPickingNote")
            Me.m_dcRequestPickingRequiredDate = MyBase.Columns("RequestPickingRequiredDate")
            Me.m_dcRequestPickingQuantity = MyBase.Columns("RequestPickingQuantity")
            Me.m_dcRequestPickingRequestedBy = MyBase.Columns("RequestPickingRequestedBy")
            Me.m_dcRequestPickingPickedBy = MyBase.Columns("RequestPickingPickedBy")
            Me.m_dcRequestPickingQtyPicked = MyBase.Columns("RequestPickingQtyPicked")
            Me.m_dcRequestPickingCompleteDate = MyBase.Columns("RequestPickingCompleteDate")
            Me.m_dcRequestPickingCourier = MyBase.Columns("RequestPickingCourier")
            Me.m_dcRequestPickingKey = MyBase.Columns("RequestPickingKey")
            Me.m_dcRequestPickingIsComplete = MyBase.Columns("RequestPickingIsComplete")
        End Sub

        ''' <summary>
        ''' Only RequestPickingID has AllowDBNull = False, so a row added without it is rejected,
        ''' while every other column may hold DBNull. JobID, ItemID, RequestedBy and PickedBy are
        ''' Decimal, and RequestPickingQtyPicked is String, not Integer like RequestPickingQuantity.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcRequestPickingID = New Global.System.Data.DataColumn("RequestPickingID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRequestPickingID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRequestPickingID)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)

            Me.m_dcTaskID = New Global.System.Data.DataColumn("TaskID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcRequestPickingDate = New Global.System.Data.DataColumn("RequestPickingDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingDate)

            Me.m_dcRequestPickingNote = New Global.System.Data.DataColumn("RequestPickingNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingNote)

            Me.m_dcRequestPickingRequiredDate = New Global.System.Data.DataColumn("RequestPickingRequiredDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingRequiredDate)

            Me.m_dcRequestPickingQuantity = New Global.System.Data.DataColumn("RequestPickingQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingQuantity)

            Me.m_dcRequestPickingRequestedBy = New Global.System.Data.DataColumn("RequestPickingRequestedBy", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingRequestedBy)

            Me.m_dcRequestPickingPickedBy = New Global.System.Data.DataColumn("RequestPickingPickedBy", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingPickedBy)

            Me.m_dcRequestPickingQtyPicked = New Global.System.Data.DataColumn("RequestPickingQtyPicked", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingQtyPicked)

            Me.m_dcRequestPickingCompleteDate = New Global.System.Data.DataColumn("RequestPickingCompleteDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingCompleteDate)

            Me.m_dcRequestPickingCourier = New Global.System.Data.DataColumn("RequestPickingCourier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingCourier)

            Me.m_dcRequestPickingKey = New Global.System.Data.DataColumn("RequestPickingKey", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingKey)

            Me.m_dcRequestPickingIsComplete = New Global.System.Data.DataColumn("RequestPickingIsComplete", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRequestPickingIsComplete)
        End Sub

        ''' <summary>
        ''' Called by NewRow and by loading code, so every row of this table is a
        ''' clsDriRequestPicking.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriRequestPicking(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it builds row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriRequestPicking)
        End Function

        ''' <summary>
        ''' The base handler runs first, then the typed event, with e.Row cast to the typed row and
        ''' e.Action unchanged.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iRequestPickingRowChanged(Me, New clsDtiRequestPickingRowChangeEventArgs(CType(e.Row, clsDriRequestPicking), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iRequestPickingRowChanging(Me, New clsDtiRequestPickingRowChangeEventArgs(CType(e.Row, clsDriRequestPicking), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iRequestPickingRowDeleted(Me, New clsDtiRequestPickingRowChangeEventArgs(CType(e.Row, clsDriRequestPicking), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iRequestPickingRowDeleting(Me, New clsDtiRequestPickingRowChangeEventArgs(CType(e.Row, clsDriRequestPicking), e.Action))
        End Sub

        ''' <summary>
        ''' Handler type shared by the four typed row events of this table.
        ''' </summary>
        Public Delegate Sub iRequestPickingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRequestPickingRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriRequestPicking
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Set once in the constructor from the owning table; every property reads that table's
        ''' column fields, so they must be bound before any property is used.
        ''' </summary>
        Private m_dtiRequestPicking As clsDtiRequestPicking

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiRequestPicking = CType(Me.Table, clsDtiRequestPicking)
        End Sub

        ''' <summary>
        ''' Each getter casts the raw value with CType, so reading a column that holds DBNull throws
        ''' InvalidCastException; only RequestPickingID can never be DBNull. Callers must check
        ''' IsNull first for the other fourteen columns.
        ''' </summary>
        Public Property RequestPickingID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRequestPicking.RequestPickingIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal, as the column is typed; a Long job ID from the lookups converts on assignment.
        ''' </summary>
        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtiRequestPicking.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRequestPicking.JobIDColumn) = value
            End Set
        End Property

        Public Property TaskID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRequestPicking.TaskIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRequestPicking.TaskIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Decimal
            Get
                Return CType(Me(Me.m_dtiRequestPicking.ItemIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRequestPicking.ItemIDColumn) = value
            End Set
        End Property

        Public Property RequestPickingDate() As Date
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiRequestPicking.RequestPickingDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull note throws here, unlike GetNote, which skips such notes.
        ''' </summary>
        Public Property RequestPickingNote() As String
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRequestPicking.RequestPickingNoteColumn) = value
            End Set
        End Property

        Public Property RequestPickingRequiredDate() As Date
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingRequiredDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiRequestPicking.RequestPickingRequiredDateColumn) = value
            End Set
        End Property

        Public Property RequestPickingQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiRequestPicking.RequestPickingQuantityColumn) = value
            End Set
        End Property

        Public Property RequestPickingRequestedBy() As Decimal
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingRequestedByColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRequestPicking.RequestPickingRequestedByColumn) = value
            End Set
        End Property

        Public Property RequestPickingPickedBy() As Decimal
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingPickedByColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRequestPicking.RequestPickingPickedByColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Holds text, so a picked quantity must be parsed before it can be compared with
        ''' RequestPickingQuantity.
        ''' </summary>
        Public Property RequestPickingQtyPicked() As String
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingQtyPickedColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRequestPicking.RequestPickingQtyPickedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' GetPickingDataSet lists only lines whose complete date is DBNull, so on those rows this
        ''' getter throws.
        ''' </summary>
        Public Property RequestPickingCompleteDate() As Date
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingCompleteDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiRequestPicking.RequestPickingCompleteDateColumn) = value
            End Set
        End Property

        Public Property RequestPickingCourier() As String
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingCourierColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRequestPicking.RequestPickingCourierColumn) = value
            End Set
        End Property

        Public Property RequestPickingKey() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingKeyColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRequestPicking.RequestPickingKeyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' GetPickingDataSet treats DBNull here as not complete, but this getter throws on DBNull,
        ''' so test IsNull first.
        ''' </summary>
        Public Property RequestPickingIsComplete() As Boolean
            Get
                Return CType(Me(Me.m_dtiRequestPicking.RequestPickingIsCompleteColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiRequestPicking.RequestPickingIsCompleteColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiRequestPickingRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Fixed when the event is raised; handlers can only read them.
        ''' </summary>
        Private eventRow As clsDriRequestPicking
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Built by the table's OnRow* overrides from the base event's row and action.
        ''' </summary>
        Public Sub New(ByVal row As clsDriRequestPicking, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriRequestPicking
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiRequestPicking
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Set by InitClass and refreshed by InitVars; it becomes Nothing when no table named
    ''' "iRequestPicking" is present.
    ''' </summary>
    Private dtiRequestPicking As clsDbiRequestPicking.clsDtiRequestPicking

    ''' <summary>
    ''' IncludeSchema by default, so deserialization rebuilds the table from the schema it carries.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' Builds the schema first and only then hooks SchemaChanged, so adding the table in InitClass
    ''' does not trigger a re-bind.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' One handler serves both collections; it only acts on removals.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Passing False stops the base constructor from building the schema, so each branch below
    ''' builds it itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        ' In binary form the tables come back already typed and bound, so only the table field is
        ' looked up, with initTable False.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' In XML form the schema arrives as a string and is parsed before any data is loaded.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' The schema is read into a scratch DataSet first; its iRequestPicking table is wrapped in
        ' the typed table, which has no columns yet.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iRequestPicking")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRequestPicking.clsDtiRequestPicking(ds.Tables("iRequestPicking")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add copies the scratch schema's columns into the
            ' typed table, and InitVars then binds the column fields to them.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema the schema string is read straight into this DataSet.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the rows only after the schema exists, so they land in typed columns.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Hidden from the property grid; returns Nothing if the table has been removed.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iRequestPicking() As clsDbiRequestPicking.clsDtiRequestPicking
        Get
            Return Me.dtiRequestPicking
        End Get
    End Property

    ''' <summary>
    ''' Stored in a field of this class rather than in the base DataSet.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from designer serialization; returns the base collection unchanged.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    ''' <summary>
    ''' Hidden like Tables; this DataSet defines no relations.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the fixed schema in one BeginInit/EndInit bracket when the base class asks the
    ''' derived DataSet to initialise itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The base Clone does not know the private mode field, so it is copied by hand, and InitVars
    ''' binds the clone's table and columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiRequestPicking = CType(MyBase.Clone, clsDsiRequestPicking)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' False keeps the designer from writing the Tables collection, since InitClass recreates it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' False for the same reason as ShouldSerializeTables.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' With an embedded schema, Reset clears this DataSet and the XML is read into a scratch
    ''' DataSet, whose table is wrapped, merged and bound as in the XML deserialization path.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iRequestPicking")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRequestPicking.clsDtiRequestPicking(ds.Tables("iRequestPicking")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema the XML is read into the existing schema, and InitVars
            ' re-binds afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Writes the schema to memory and parses it back as an XmlSchema object.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds the stream; without this the reader would start at the end and find nothing.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Binds both the table field and its column fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Looked up by name each time, so a removed or renamed table leaves the field Nothing;
        ' with initTable False the column fields are left as they are.
        Me.dtiRequestPicking = CType(MyBase.Tables("iRequestPicking"), clsDbiRequestPicking.clsDtiRequestPicking)
        If (initTable = True) Then
            If (Not (Me.dtiRequestPicking) Is Nothing) Then
                Me.dtiRequestPicking.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' One table, constraints enforced, and IncludeSchema, so serialized forms carry their own
        ' schema.
        Me.DataSetName = "iRequestPicking"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iRequestPicking.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiRequestPicking = New clsDbiRequestPicking.clsDtiRequestPicking
        MyBase.Tables.Add(Me.dtiRequestPicking)
    End Sub

    ''' <summary>
    ''' False keeps the designer from writing the table property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiRequestPicking() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals re-bind, so iRequestPicking turns Nothing once its table leaves the
    ''' collection; additions change nothing here.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Gives the schema type a sequence with a single xs:any in this DataSet's namespace, and adds
    ''' this DataSet's schema to xs unless a schema in that namespace already matches it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiRequestPicking = New clsDsiRequestPicking
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Only schemas already in the set with the same target namespace are checked.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' A stored schema of another length is skipped without reading bytes; for
                    ' equal lengths both streams are rewound and read byte by byte, and reaching
                    ' the end of s1 counts as a match.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                ' Runs on the early Return as well, so both memory streams are closed on every
                ' path.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when nothing in the set matched, so this schema is added once.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' A separate delegate type from the table's nested one; the typed table's events use the
    ''' nested type.
    ''' </summary>
    Public Delegate Sub iRequestPickingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiRequestPicking.clsDtiRequestPickingRowChangeEventArgs)

End Class
