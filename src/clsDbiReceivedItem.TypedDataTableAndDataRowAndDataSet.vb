' Holds receipt rows from iReceivedItem in memory through a typed DataTable, its typed row and a
' row-event argument type, plus a typed DataSet that carries just that one table. When a new
' DataSet is created, it builds the table, and the table builds its seven columns and caches each
' DataColumn in a field. Rows are produced through NewRowFromBuilder as typed rows, whose
' properties read and write through those cached column fields. Clone, deserialization and table
' removal produce tables whose columns come from an existing schema, so InitVars must rebind the
' cached fields by name afterwards. The table turns every base row event into a typed event that
' carries the typed row.
Partial Friend NotInheritable Class clsDbiReceivedItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiReceivedItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriReceivedItem)

        ''' <summary>
        ''' Cached column references used by the typed row properties; InitClass sets them for a new
        ''' table, and InitVars rebinds them by name for cloned or deserialized tables.
        ''' </summary>
        Private m_dciReceivedItemID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemID As Global.System.Data.DataColumn
        Private m_dcReceivedQuantity As Global.System.Data.DataColumn
        Private m_dcReceivedDate As Global.System.Data.DataColumn
        Private m_dcReceivedSentToMYOB As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcReceivedItemIsItem As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iReceivedItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies naming and settings only, not columns or rows; the DataSet deserialization paths
        ''' add the columns afterwards by merging and then call InitVars. The source table must
        ''' belong to a DataSet because table.DataSet is read below.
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
        ''' The base constructor restores the columns from serialized data, so InitVars only has to
        ''' bind the cached fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property iReceivedItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciReceivedItemID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemID
            End Get
        End Property

        Public ReadOnly Property ReceivedQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReceivedQuantity
            End Get
        End Property

        Public ReadOnly Property ReceivedDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReceivedDate
            End Get
        End Property

        Public ReadOnly Property ReceivedSentToMYOBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReceivedSentToMYOB
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property ReceivedItemIsItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReceivedItemIsItem
            End Get
        End Property

        ''' <summary>
        ''' Same as Rows.Count.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at that position to the typed row; every row this table creates comes from
        ''' NewRowFromBuilder, so the cast holds for them, and an out-of-range index throws from
        ''' Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriReceivedItem
            Get
                Return CType(Me.Rows(index), clsDriReceivedItem)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base row events, raised by the On... overrides below after the
        ''' base handlers have run.
        ''' </summary>
        Public Event iReceivedItemRowChanging As iReceivedItemRowChangeEventHandler

        Public Event iReceivedItemRowChanged As iReceivedItemRowChangeEventHandler

        Public Event iReceivedItemRowDeleting As iReceivedItemRowChangeEventHandler

        Public Event iReceivedItemRowDeleted As iReceivedItemRowChangeEventHandler

        ''' <summary>
        ''' The base Clone builds the new table through CreateInstance and copies the schema;
        ''' InitVars then points the clone's cached fields at the clone's own columns, so its rows
        ''' never read this table's column objects.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiReceivedItem = CType(MyBase.Clone, clsDtiReceivedItem)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets base DataTable code create new instances of this typed class instead of a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiReceivedItem
        End Function

        ''' <summary>
        ''' Looks each column up by name; a name missing from the schema leaves its field as
        ''' Nothing, and the matching row property then fails when used.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dciReceivedItemID = MyBase.Columns("iReceivedItemID")
            Me.m_dcPurchaseOrderItemID = MyBase.Columns("PurchaseOrderItemID")
            Me.m_dcReceivedQuantity = MyBase.Columns("ReceivedQuantity")
            Me.m_dcReceivedDate = MyBase.Columns("ReceivedDate")
            Me.m_dcReceivedSentToMYOB = MyBase.Columns("ReceivedSentToMYOB")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcReceivedItemIsItem = MyBase.Columns("ReceivedItemIsItem")
        End Sub

        ''' <summary>
        ''' Column types here decide every typed getter's cast. Only iReceivedItemID is declared
        ''' non-null; every other column allows DBNull, so a row whose InventoryID was never set
        ''' holds DBNull and the InventoryID getter throws InvalidCastException on the Decimal
        ''' conversion.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dciReceivedItemID = New Global.System.Data.DataColumn("iReceivedItemID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dciReceivedItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dciReceivedItemID)

            Me.m_dcPurchaseOrderItemID = New Global.System.Data.DataColumn("PurchaseOrderItemID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemID)

            Me.m_dcReceivedQuantity = New Global.System.Data.DataColumn("ReceivedQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcReceivedQuantity)

            Me.m_dcReceivedDate = New Global.System.Data.DataColumn("ReceivedDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcReceivedDate)

            Me.m_dcReceivedSentToMYOB = New Global.System.Data.DataColumn("ReceivedSentToMYOB", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcReceivedSentToMYOB)

            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)

            Me.m_dcReceivedItemIsItem = New Global.System.Data.DataColumn("ReceivedItemIsItem", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcReceivedItemIsItem)
        End Sub

        ''' <summary>
        ''' Makes each row the table creates a clsDriReceivedItem, which is what the Item indexer
        ''' and the event overrides cast to.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriReceivedItem(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriReceivedItem)
        End Function

        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers see the change before the
        ''' typed event fires; the same order holds in the three overrides below.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iReceivedItemRowChanged(Me, New clsDtiReceivedItemRowChangeEventArgs(CType(e.Row, clsDriReceivedItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iReceivedItemRowChanging(Me, New clsDtiReceivedItemRowChangeEventArgs(CType(e.Row, clsDriReceivedItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iReceivedItemRowDeleted(Me, New clsDtiReceivedItemRowChangeEventArgs(CType(e.Row, clsDriReceivedItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iReceivedItemRowDeleting(Me, New clsDtiReceivedItemRowChangeEventArgs(CType(e.Row, clsDriReceivedItem), e.Action))
        End Sub

        ''' <summary>
        ''' Handler signature shared by the four typed row events.
        ''' </summary>
        Public Delegate Sub iReceivedItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiReceivedItemRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriReceivedItem
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning table captured at construction; every property reaches its column through this
        ''' table's cached fields.
        ''' </summary>
        Private m_dtiReceivedItem As clsDtiReceivedItem

        ''' <summary>
        ''' The builder comes from the owning table's NewRowFromBuilder, so Me.Table is a
        ''' clsDtiReceivedItem and the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiReceivedItem = CType(Me.Table, clsDtiReceivedItem)
        End Sub

        ''' <summary>
        ''' The Guid column disallows DBNull, so this getter only fails on a row that has not been
        ''' given an ID yet.
        ''' </summary>
        Public Property iReceivedItemID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiReceivedItem.iReceivedItemIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiReceivedItem.iReceivedItemIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Throws InvalidCastException when the column holds DBNull; check IsNull with the table's
        ''' column before reading. The same holds for every property below.
        ''' </summary>
        Public Property PurchaseOrderItemID() As Decimal
            Get
                Return CType(Me(Me.m_dtiReceivedItem.PurchaseOrderItemIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiReceivedItem.PurchaseOrderItemIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a value raises the table's RowChanging and RowChanged events and their typed
        ''' versions.
        ''' </summary>
        Public Property ReceivedQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiReceivedItem.ReceivedQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiReceivedItem.ReceivedQuantityColumn) = value
            End Set
        End Property

        Public Property ReceivedDate() As Date
            Get
                Return CType(Me(Me.m_dtiReceivedItem.ReceivedDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiReceivedItem.ReceivedDateColumn) = value
            End Set
        End Property

        Public Property ReceivedSentToMYOB() As Boolean
            Get
                Return CType(Me(Me.m_dtiReceivedItem.ReceivedSentToMYOBColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiReceivedItem.ReceivedSentToMYOBColumn) = value
            End Set
        End Property

        Public Property InventoryID() As Decimal
            Get
                Return CType(Me(Me.m_dtiReceivedItem.InventoryIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiReceivedItem.InventoryIDColumn) = value
            End Set
        End Property

        Public Property ReceivedItemIsItem() As Boolean
            Get
                Return CType(Me(Me.m_dtiReceivedItem.ReceivedItemIsItemColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiReceivedItem.ReceivedItemIsItemColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiReceivedItemRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Row and action captured once at construction and exposed read-only.
        ''' </summary>
        Private eventRow As clsDriReceivedItem
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriReceivedItem, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriReceivedItem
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
Friend Class clsDsiReceivedItem
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The typed table inside this DataSet; InitVars refreshes it from Tables, so it becomes
    ''' Nothing after the table is removed.
    ''' </summary>
    Private dtiReceivedItem As clsDbiReceivedItem.clsDtiReceivedItem

    ''' <summary>
    ''' Defaults to IncludeSchema, which makes serialization carry the schema along with the data.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        ' For binary data the base has already restored the tables, each through its own
        ' serialization constructor, so only the DataSet's field is rebound (False skips rebinding
        ' the table's columns).
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is read into a plain DataSet first, and its iReceivedItem
        ' table is wrapped in a typed table before being added here, so the restored table keeps
        ' its typed class.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iReceivedItem")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiReceivedItem.clsDtiReceivedItem(ds.Tables("iReceivedItem")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' The typed table was created without columns, so merging with MissingSchemaAction.Add
            ' supplies them from the schema; InitVars then binds the cached fields.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the serialized rows after the schema is in place on both paths.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' The typed table is the intended way in; the designer attribute serializes its contents
    ''' rather than the reference.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iReceivedItem() As clsDbiReceivedItem.clsDtiReceivedItem
        Get
            Return Me.dtiReceivedItem
        End Get
    End Property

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
    ''' Shadowed only to hide the collections from designer serialization; they return the base
    ''' collections unchanged.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    ''' <summary>
    ''' Builds the same schema as the parameterless constructor, but attaches no removal handlers.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' InitVars is required because the base Clone leaves the clone's cached table field unset; the
    ''' serialization mode is copied by hand because it lives in a field of this class.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiReceivedItem = CType(MyBase.Clone, clsDsiReceivedItem)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' Returning False keeps the designer from writing Tables and Relations out as code.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' With IncludeSchema, Reset clears the current tables first and the XML is read into a plain
    ''' DataSet, then copied in the same way as the deserialization constructor; otherwise the XML
    ''' is read directly and the fields are rebound.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iReceivedItem")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiReceivedItem.clsDtiReceivedItem(ds.Tables("iReceivedItem")))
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
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Writes the schema to memory and reads it back as an XmlSchema; resetting Position to 0 is
    ''' required because the reader would otherwise start at the end of the stream and find nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    ''' <summary>
    ''' With initTable False, only the DataSet's field is refreshed and the table keeps its current
    ''' column bindings.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiReceivedItem = CType(MyBase.Tables("iReceivedItem"), clsDbiReceivedItem.clsDtiReceivedItem)
        If (initTable = True) Then
            If (Not (Me.dtiReceivedItem) Is Nothing) Then
                Me.dtiReceivedItem.InitVars()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the DataSet's name, namespace and constraint enforcement, then creates the single table
    ''' and adds it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iReceivedItem"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iReceivedItem.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiReceivedItem = New clsDbiReceivedItem.clsDtiReceivedItem
        MyBase.Tables.Add(Me.dtiReceivedItem)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiReceivedItem() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals matter: after the table is removed, the lookup in InitVars returns Nothing, so
    ''' the stale table reference is dropped.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Describes this DataSet to schema tooling as a sequence of any elements in its namespace, and
    ''' adds its schema to xs unless an identical one is already there.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiReceivedItem = New clsDsiReceivedItem
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' A schema with the same target namespace counts as identical only if its written bytes
        ' match exactly: equal lengths, then a byte-by-byte comparison that stops at the first
        ' difference. For two 500-byte schemas that differ at byte 200, the loop stops with
        ' Position at 200, not 500, so the search moves on to the next schema.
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
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no identical schema was found, including when xs held nothing in that
        ' namespace.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iReceivedItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiReceivedItem.clsDtiReceivedItemRowChangeEventArgs)

End Class
