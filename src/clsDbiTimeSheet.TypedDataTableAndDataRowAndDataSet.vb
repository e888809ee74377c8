' Defines a typed ADO.NET table for iTimeSheet rows, a row class with one typed property per
' column, the argument type for row events, and a DataSet that holds the table. The table builds
' its nine columns in InitClass and caches them, and each row caches its owning table and reads
' and writes values through those columns. On normal construction the DataSet creates the table.
' On deserialization or XML reading it rebuilds the table from the schema, merges in the data and
' calls InitVars, so its table field and the table's column fields point at the live objects.
' Removing a table or relation from the DataSet triggers the same rebinding.
Partial Friend NotInheritable Class clsDbiTimeSheet

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTimeSheet
        Inherits Global.System.Data.TypedTableBase(Of clsDriTimeSheet)

        ''' <summary>
        ''' Cached column references, valid only after InitClass or InitVars; typed row accessors
        ''' read through them.
        ''' </summary>
        Private m_dcTimeSheetID As Global.System.Data.DataColumn
        Private m_dcTimeSheetDate As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcTaskID As Global.System.Data.DataColumn
        Private m_dcTimeSheetStartDate As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcTimeSheetSerial As Global.System.Data.DataColumn
        Private m_dcTimeSheetActionID As Global.System.Data.DataColumn

        ''' <summary>
        ''' This is the only table constructor that creates columns, and it names the table
        ''' iTimeSheet, which is the name the DataSet looks up in InitVars.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iTimeSheet"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Builds an empty shell from a schema-only table; the DataSet adds it and then merges
        ''' columns and data into it. CaseSensitive, Locale and Namespace are copied only when they
        ''' differ from the source's DataSet, so equal values stay inherited. table.DataSet is
        ''' dereferenced, so the source must belong to a DataSet.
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
        ''' Columns come back through the base constructor, so only the cached fields are rebound by
        ''' name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property TimeSheetIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetID
            End Get
        End Property

        Public ReadOnly Property TimeSheetDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetDate
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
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

        Public ReadOnly Property TimeSheetStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetStartDate
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property TimeSheetSerialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetSerial
            End Get
        End Property

        Public ReadOnly Property TimeSheetActionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetActionID
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted, since Rows keeps them until changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 fails in Rows before the cast to the typed row.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTimeSheet
            Get
                Return CType(Me.Rows(index), clsDriTimeSheet)
            End Get
        End Property

        Public Event iTimeSheetRowChanging As iTimeSheetRowChangeEventHandler

        Public Event iTimeSheetRowChanged As iTimeSheetRowChangeEventHandler

        Public Event iTimeSheetRowDeleting As iTimeSheetRowChangeEventHandler

        Public Event iTimeSheetRowDeleted As iTimeSheetRowChangeEventHandler

        ''' <summary>
        ''' Rebinds the column fields against the clone's own Columns after the base copy, so the
        ''' typed accessors on the clone refer to the clone's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTimeSheet = CType(MyBase.Clone, clsDtiTimeSheet)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTimeSheet
        End Function

        ''' <summary>
        ''' Lookups are by exact column name; a missing name leaves that field Nothing, and row
        ''' accessors that use it then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTimeSheetID = MyBase.Columns("TimeSheetID")
            Me.m_dcTimeSheetDate = MyBase.Columns("TimeSheetDate")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcTaskID = MyBase.Columns("TaskID")
            Me.m_dcTimeSheetStartDate = MyBase.Columns("TimeSheetStartDate")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcTimeSheetSerial = MyBase.Columns("TimeSheetSerial")
            Me.m_dcTimeSheetActionID = MyBase.Columns("TimeSheetActionID")
        End Sub

        ''' <summary>
        ''' TimeSheetID is the only column that rejects DBNull; all the others accept nulls even
        ''' though their row properties return non-nullable types. Any rename here must be mirrored
        ''' in InitVars.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTimeSheetID = New Global.System.Data.DataColumn("TimeSheetID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeSheetID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeSheetID)

            Me.m_dcTimeSheetDate = New Global.System.Data.DataColumn("TimeSheetDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetDate)

            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)

            Me.m_dcTaskID = New Global.System.Data.DataColumn("TaskID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskID)

            Me.m_dcTimeSheetStartDate = New Global.System.Data.DataColumn("TimeSheetStartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetStartDate)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcTimeSheetSerial = New Global.System.Data.DataColumn("TimeSheetSerial", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetSerial)

            Me.m_dcTimeSheetActionID = New Global.System.Data.DataColumn("TimeSheetActionID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetActionID)
        End Sub

        ''' <summary>
        ''' Makes every row in this table a clsDriTimeSheet, which the casts in the indexer and the
        ''' event overrides depend on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTimeSheet(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTimeSheet)
        End Function

        ''' <summary>
        ''' The base notification goes out first, then the typed event wraps the same row and
        ''' action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iTimeSheetRowChanged(Me, New clsDtiTimeSheetRowChangeEventArgs(CType(e.Row, clsDriTimeSheet), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTimeSheetRowChanging(Me, New clsDtiTimeSheetRowChangeEventArgs(CType(e.Row, clsDriTimeSheet), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTimeSheetRowDeleted(Me, New clsDtiTimeSheetRowChangeEventArgs(CType(e.Row, clsDriTimeSheet), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the row is marked Deleted, after the base RowDeleting notification.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTimeSheetRowDeleting(Me, New clsDtiTimeSheetRowChangeEventArgs(CType(e.Row, clsDriTimeSheet), e.Action))
        End Sub

        Public Delegate Sub iTimeSheetRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTimeSheetRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTimeSheet
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning table, set once at construction; it supplies every column used by the properties
        ''' below.
        ''' </summary>
        Private m_dtiTimeSheet As clsDtiTimeSheet

        ''' <summary>
        ''' Rows are made only through the table's NewRowFromBuilder, so the cast of Me.Table to the
        ''' typed table holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTimeSheet = CType(Me.Table, clsDtiTimeSheet)
        End Sub

        ''' <summary>
        ''' The setter can never store DBNull, which matches this column being the only one that
        ''' disallows nulls.
        ''' </summary>
        Public Property TimeSheetID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TimeSheetIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTimeSheet.TimeSheetIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter converts the stored object to Date; a DBNull value fails that conversion with
        ''' an InvalidCastException. The same applies to the other Guid, Decimal and Date
        ''' properties.
        ''' </summary>
        Public Property TimeSheetDate() As Date
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TimeSheetDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiTimeSheet.TimeSheetDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal accessor; a null stored in this nullable column fails the conversion, so read it
        ''' only after a value has been set or loaded.
        ''' </summary>
        Public Property ContactID() As Decimal
            Get
                Return CType(Me(Me.m_dtiTimeSheet.ContactIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTimeSheet.ContactIDColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtiTimeSheet.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTimeSheet.JobIDColumn) = value
            End Set
        End Property

        Public Property TaskID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TaskIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTimeSheet.TaskIDColumn) = value
            End Set
        End Property

        Public Property TimeSheetStartDate() As Date
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TimeSheetStartDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiTimeSheet.TimeSheetStartDateColumn) = value
            End Set
        End Property

        Public Property ItemID() As Decimal
            Get
                Return CType(Me(Me.m_dtiTimeSheet.ItemIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTimeSheet.ItemIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Free-text column that allows nulls; the setter stores the string as given.
        ''' </summary>
        Public Property TimeSheetSerial() As String
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TimeSheetSerialColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTimeSheet.TimeSheetSerialColumn) = value
            End Set
        End Property

        Public Property TimeSheetActionID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTimeSheet.TimeSheetActionIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTimeSheet.TimeSheetActionIDColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTimeSheetRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set once by the constructor; the Row and Action properties expose these values
        ''' read-only.
        ''' </summary>
        Private eventRow As clsDriTimeSheet
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Captures the row and the DataRowAction from the base event, so handlers get the typed
        ''' row without casting.
        ''' </summary>
        Public Sub New(ByVal row As clsDriTimeSheet, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTimeSheet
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
Friend Class clsDsiTimeSheet
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Cached reference to the table named iTimeSheet in Tables; InitVars refreshes it, and it is
    ''' Nothing if no such table exists.
    ''' </summary>
    Private dtiTimeSheet As clsDbiTimeSheet.clsDtiTimeSheet

    ''' <summary>
    ''' Defaults to IncludeSchema, which makes deserialization and XML reading rebuild the typed
    ''' table from the embedded schema.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' Normal construction: InitClass creates the typed table. The schema handlers are attached
    ''' only after InitClass, so adding that table does not trigger them during setup.
    ''' </summary>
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

    ''' <summary>
    ''' Deserialization constructor; the False argument makes the base skip its own schema handling,
    ''' and this method rebuilds the schema itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        ' In the binary path the tables are already restored, and the table's own serialization
        ' constructor rebinds its columns, so InitVars(False) refreshes only the table field.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema travels as an XML string under the XmlSchema key; data is read separately by
        ' GetSerializationData below.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is read into a plain DataSet first, so the table can be
        ' recreated as the typed class instead of a plain DataTable.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iTimeSheet")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTimeSheet.clsDtiTimeSheet(ds.Tables("iTimeSheet")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add brings the columns into the empty typed table,
            ' which is why InitVars must come after it.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Otherwise the schema is read straight into this DataSet and no typed table is
            ' substituted.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the row data once the schema is in place; it relies on the columns built above.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Returns the cached field, which reflects the last InitVars, not a fresh lookup in Tables.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iTimeSheet() As clsDbiTimeSheet.clsDtiTimeSheet
        Get
            Return Me.dtiTimeSheet
        End Get
    End Property

    ''' <summary>
    ''' Stored in a private field with IncludeSchema as the default, and copied to clones in Clone.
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
    ''' Hidden from the designer's serialization; it returns the base collection unchanged.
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
    ''' Called by the base when it initializes a derived DataSet; it rebuilds the schema the same
    ''' way as the default constructor.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The base clone creates the typed table; InitVars then rebinds the clone's fields to its own
    ''' table, and the serialization mode is copied because the clone does not get it otherwise.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiTimeSheet = CType(MyBase.Clone, clsDsiTimeSheet)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' Returning False keeps the designer from writing the Tables collection into generated code;
    ''' the typed table is built in InitClass.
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
    ''' Reads XML into this DataSet, choosing how from the schema serialization mode in the stream.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears all tables and relations first, so the typed table added below does not
            ' clash with an existing table of the same name.
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ' The reader is consumed into a plain DataSet, so its schema and rows can be merged
            ' into the typed table.
            ds.ReadXml(reader)
            If (Not (ds.Tables("iTimeSheet")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTimeSheet.clsDtiTimeSheet(ds.Tables("iTimeSheet")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge brings in the columns and rows; InitVars then rebinds the table field and its
            ' column fields.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Shorthand for a full rebind of both the table field and the table's column fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiTimeSheet = CType(MyBase.Tables("iTimeSheet"), clsDbiTimeSheet.clsDtiTimeSheet)
        If (initTable = True) Then
            If (Not (Me.dtiTimeSheet) Is Nothing) Then
                Me.dtiTimeSheet.InitVars()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the DataSet name, namespace and constraints, then creates and adds the one typed table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iTimeSheet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iTimeSheet.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiTimeSheet = New clsDbiTimeSheet.clsDtiTimeSheet
        MyBase.Tables.Add(Me.dtiTimeSheet)
    End Sub

    ''' <summary>
    ''' Returning False keeps the designer from serializing the iTimeSheet property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiTimeSheet() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Runs for table and relation collection changes; only Remove triggers InitVars, so a removed
    ''' table does not stay cached in the field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Describes the DataSet to XML schema consumers as a sequence of any elements in its
    ''' namespace. It adds this DataSet's schema to xs unless an equal schema already appears to be
    ''' there.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiTimeSheet = New clsDsiTimeSheet
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Byte comparison is attempted only when xs already holds schemas for the same target
        ' namespace.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                ' s1 holds this DataSet's schema once; s2 is emptied and refilled for each
                ' candidate in the set.
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different lengths are skipped without reading their bytes.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        ' Each ReadByte advances its own stream, so the two stay aligned. For
                        ' example, two 2,000-byte schemas that differ at byte 10 stop with s1 at
                        ' position 11, and the next candidate is tried.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        ' Reaching the end of s1 counts as a match, and the type is returned
                        ' without adding the schema again.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                ' The Finally block closes both memory streams whether a match returned early or
                ' the loop finished.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no candidate matched or the namespace was absent; the schema is then added,
        ' so a later call finds it.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iTimeSheetRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiTimeSheet.clsDtiTimeSheetRowChangeEventArgs)

End Class
