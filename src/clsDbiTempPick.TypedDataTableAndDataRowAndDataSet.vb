' Defines a typed table for temporary pick records with four columns, its typed row class and a
' row-change event-args class, plus a DataSet that hosts one table named iTempPick. The table
' builds its columns in InitClass and caches them in fields. Typed rows read and write cells
' through those cached columns, so after cloning or deserialization InitVars must look the columns
' up again by name before rows are used. The DataSet creates the table and points its table field
' at it again whenever a table or relation is removed. When serialized binary or XML data arrives,
' it rebuilds the typed table from the embedded schema before merging rows in.
Partial Friend NotInheritable Class clsDbiTempPick

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTempPick
        Inherits Global.System.Data.TypedTableBase(Of clsDriTempPick)

        ''' <summary>
        ''' Filled by InitClass or InitVars; the row properties and the Column accessors use them,
        ''' so they must refer to the columns actually present in Columns.
        ''' </summary>
        Private m_dcTempPickID As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcTempPickQty As Global.System.Data.DataColumn
        Private m_dcTempBackOrderQty As Global.System.Data.DataColumn

        ''' <summary>
        ''' The name iTempPick is the key the DataSet uses in InitVars and when picking this table
        ''' out of a schema.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iTempPick"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an untyped table read from a schema, but no columns;
        ''' columns and rows arrive when the DataSet merges that table in. Case sensitivity, locale
        ''' and namespace are set only when they differ from the source DataSet's, so otherwise they
        ''' keep following the owning DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names, not by reference.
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
        ''' Base deserialization restores the columns, so InitVars only points the cached fields at
        ''' them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property TempPickIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempPickID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property TempPickQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempPickQty
            End Get
        End Property

        Public ReadOnly Property TempBackOrderQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempBackOrderQty
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked deleted that are not yet accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the base row to the typed row; an index outside the Rows range throws from the
        ''' collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTempPick
            Get
                Return CType(Me.Rows(index), clsDriTempPick)
            End Get
        End Property

        ''' <summary>
        ''' Raised by the On... overrides below after the base handlers run, each wrapping the row
        ''' and action in clsDtiTempPickRowChangeEventArgs.
        ''' </summary>
        Public Event iTempPickRowChanging As iTempPickRowChangeEventHandler

        Public Event iTempPickRowChanged As iTempPickRowChangeEventHandler

        Public Event iTempPickRowDeleting As iTempPickRowChangeEventHandler

        Public Event iTempPickRowDeleted As iTempPickRowChangeEventHandler

        ''' <summary>
        ''' The base clone builds the copy through CreateInstance; InitVars then points the copy's
        ''' cached fields at the columns it actually holds, found by name.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTempPick = CType(MyBase.Clone, clsDtiTempPick)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base Clone, so the copy is a clsDtiTempPick and the cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTempPick
        End Function

        ''' <summary>
        ''' The by-name lookup yields Nothing for a missing column, and any typed property using
        ''' that field would then throw.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTempPickID = MyBase.Columns("TempPickID")
            Me.m_dcInventoryItemTrackingID = MyBase.Columns("InventoryItemTrackingID")
            Me.m_dcTempPickQty = MyBase.Columns("TempPickQty")
            Me.m_dcTempBackOrderQty = MyBase.Columns("TempBackOrderQty")
        End Sub

        ''' <summary>
        ''' Only TempPickID rejects nulls; the other three columns accept DBNull, and no key or
        ''' unique constraint is set on any column.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTempPickID = New Global.System.Data.DataColumn("TempPickID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTempPickID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTempPickID)

            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)

            Me.m_dcTempPickQty = New Global.System.Data.DataColumn("TempPickQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTempPickQty)

            Me.m_dcTempBackOrderQty = New Global.System.Data.DataColumn("TempBackOrderQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTempBackOrderQty)
        End Sub

        ''' <summary>
        ''' Called by the base table whenever a row is created, so every row here is a
        ''' clsDriTempPick and the casts in Item and the event overrides hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTempPick(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTempPick)
        End Function

        ''' <summary>
        ''' Each override calls the base first, so subscribers to the base RowChanged event see the
        ''' change before subscribers to the typed event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iTempPickRowChanged(Me, New clsDtiTempPickRowChangeEventArgs(CType(e.Row, clsDriTempPick), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTempPickRowChanging(Me, New clsDtiTempPickRowChangeEventArgs(CType(e.Row, clsDriTempPick), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTempPickRowDeleted(Me, New clsDtiTempPickRowChangeEventArgs(CType(e.Row, clsDriTempPick), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTempPickRowDeleting(Me, New clsDtiTempPickRowChangeEventArgs(CType(e.Row, clsDriTempPick), e.Action))
        End Sub

        Public Delegate Sub iTempPickRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTempPickRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTempPick
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning typed table, captured at construction; the properties use it to get their column
        ''' objects.
        ''' </summary>
        Private m_dtiTempPick As clsDtiTempPick

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTempPick = CType(Me.Table, clsDtiTempPick)
        End Sub

        ''' <summary>
        ''' Indexes by DataColumn object rather than by name; setting a value on a row in the table
        ''' goes through the base row and so raises RowChanging and RowChanged, and with them the
        ''' typed events.
        ''' </summary>
        Public Property TempPickID() As Long
            Get
                Return CType(Me(Me.m_dtiTempPick.TempPickIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiTempPick.TempPickIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter casts the cell directly, so a DBNull value in this nullable column throws
        ''' InvalidCastException; the same holds for both quantity properties below.
        ''' </summary>
        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiTempPick.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiTempPick.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property TempPickQty() As Integer
            Get
                Return CType(Me(Me.m_dtiTempPick.TempPickQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTempPick.TempPickQtyColumn) = value
            End Set
        End Property

        Public Property TempBackOrderQty() As Integer
            Get
                Return CType(Me(Me.m_dtiTempPick.TempBackOrderQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTempPick.TempBackOrderQtyColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTempPickRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Fixed at construction and exposed read-only.
        ''' </summary>
        Private eventRow As clsDriTempPick
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriTempPick, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTempPick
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
Friend Class clsDsiTempPick
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Refers to the table named iTempPick in Tables; InitVars refreshes it after cloning,
    ''' deserialization and table removal.
    ''' </summary>
    Private dtiTempPick As clsDbiTempPick.clsDtiTempPick

    ''' <summary>
    ''' Backs the overridden SchemaSerializationMode; IncludeSchema by default, and InitClass sets
    ''' the same value.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' Builds the schema, then hooks SchemaChanged to both Tables and Relations so the cached table
    ''' field is refreshed when something is removed.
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

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' False stops the base from building the schema itself, so this constructor chooses how to
        ' rebuild it.
        MyBase.New(info, context, False)
        ' In binary form the base has already restored the typed table, so only the field is
        ' bound; initTable False leaves the table's column fields as its own deserialization
        ' constructor set them.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' Otherwise the payload carries the schema as an XML string under the key XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is read into a scratch DataSet, and its iTempPick table,
        ' if present, is re-created as the typed table before the merge, so merged rows become
        ' clsDriTempPick rows; MissingSchemaAction.Add brings in any other tables unchanged.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iTempPick")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTempPick.clsDtiTempPick(ds.Tables("iTempPick")))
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
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Returns the cached field, which becomes Nothing once the iTempPick table is removed, because
    ''' SchemaChanged then looks up a name that no longer exists.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iTempPick() As clsDbiTempPick.clsDtiTempPick
        Get
            Return Me.dtiTempPick
        End Get
    End Property

    ''' <summary>
    ''' Kept in a field, which is why Clone copies it to the new instance explicitly.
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
    ''' Hidden from designer serialization; both shadowed properties return the base collections
    ''' unchanged.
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
    ''' Rebuilds the schema between BeginInit and EndInit with the same steps as the public
    ''' constructor, for when the base class initializes a derived set.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base clone yields a new clsDsiTempPick with the same schema; InitVars binds its
        ' table field and the table's column fields.
        Dim cln As clsDsiTempPick = CType(MyBase.Clone, clsDsiTempPick)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' Returning False here and for Relations keeps the designer from writing those collections
    ''' out.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' With IncludeSchema, Reset clears this instance and the XML, schema and data, is read
        ' into a scratch DataSet whose iTempPick table is re-created as the typed table before
        ' merging, as in the deserialization constructor.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iTempPick")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTempPick.clsDtiTempPick(ds.Tables("iTempPick")))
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
            ' Otherwise the XML is read straight into this instance and the fields are bound
            ' afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' Writes the schema into memory, rewinds to position 0 so the reader starts at the first
        ' byte rather than at the end, and parses it back into an XmlSchema object.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' Binds the table field and also the table's column fields.
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' A cast of the table found by name: if iTempPick is absent the field becomes Nothing, and
        ' if it is a plain DataTable the cast throws.
        Me.dtiTempPick = CType(MyBase.Tables("iTempPick"), clsDbiTempPick.clsDtiTempPick)
        If (initTable = True) Then
            If (Not (Me.dtiTempPick) Is Nothing) Then
                Me.dtiTempPick.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Sets the set's name, namespace, constraint enforcement and serialization mode before
        ' adding the one typed table.
        Me.DataSetName = "iTempPick"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iTempPick.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiTempPick = New clsDbiTempPick.clsDtiTempPick
        MyBase.Tables.Add(Me.dtiTempPick)
    End Sub

    ''' <summary>
    ''' Tells the designer not to serialize the iTempPick property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiTempPick() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals refresh the fields; additions leave the cached table field as it is.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' Builds a complex type whose sequence holds one any-element for this set's namespace, and
        ' adds the set's schema to xs unless xs already has a byte-for-byte identical schema under
        ' that target namespace.
        Dim ds As clsDsiTempPick = New clsDsiTempPick
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            ' Serialized schemas are compared by length first, then byte by byte. The inner loop
            ' stops at the first differing byte or at the end of s1. For example, two 500-byte
            ' schemas that differ at byte 120 stop with Position 121, so the next schema is tried;
            ' reaching Position 500 means a match, and the type is returned without adding a
            ' duplicate.
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' Truncating s2 before each write keeps bytes from a longer earlier schema out
                    ' of the comparison.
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
                ' Runs on every exit, including the early Return on a match.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no identical schema was found, including when xs holds none for the
        ' namespace.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Same signature as the table's nested handler delegate, which is the one the table's events
    ''' use.
    ''' </summary>
    Public Delegate Sub iTempPickRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiTempPick.clsDtiTempPickRowChangeEventArgs)

End Class
