' Defines a typed in-memory table of kit-to-item links, its typed row, its row-change event
' arguments, and a DataSet that holds one such table under the name "iKitItems". The table has
' four required columns: a Long kit item ID, an Integer kit ID, a Long item ID and an Integer
' quantity. The table keeps its DataColumn objects in fields, and each row reads and writes its
' values through them, so the table's InitVars must run after any clone or deserialization before
' row properties are used. Base DataTable row events are raised again as typed events that carry
' the row cast to clsDriKitItems. The DataSet rebuilds the typed table from an embedded XML schema
' when deserialized or read from XML, and refreshes its table reference whenever a table or
' relation is removed.
Partial Friend NotInheritable Class clsDbiKitItems


#Region "TypedTableBase"

#Region "Table"
    Partial Friend Class clsDtiKitItems
        Inherits Global.System.Data.TypedTableBase(Of clsDriKitItems)

        ''' <summary>
        ''' The four column fields are filled either by InitClass, which creates and adds the
        ''' columns, or by InitVars, which looks up existing columns by name. The Column properties
        ''' and every row accessor return or use whatever these fields hold, so they stay Nothing
        ''' until one of those two methods has run.
        ''' </summary>
        Private m_dcKitItemID As Global.System.Data.DataColumn
        Private m_dcKitID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcKitItemQuantity As Global.System.Data.DataColumn

        ''' <summary>
        ''' Copies table-level settings from a table loaded from a schema, for the DataSet's
        ''' deserialization and XML-reading paths. Columns are not copied here; they arrive
        ''' afterwards through the DataSet's Merge. The source table must belong to a DataSet,
        ''' because its DataSet properties are read without a check.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are set only when they differ from the
            ' source's DataSet, so in the usual case they keep following the owning DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string names rather than by reference.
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
        ''' The base constructor restores columns and rows from the serialized form, and then
        ''' InitVars binds the column fields to those restored columns by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property KitItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return m_dcKitItemID
            End Get
        End Property

        Public ReadOnly Property KitIDColumn() As Global.System.Data.DataColumn
            Get
                Return m_dcKitID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return m_dcItemID
            End Get
        End Property

        Public ReadOnly Property KitItemQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return m_dcKitItemQuantity
            End Get
        End Property

        ''' <summary>
        ''' Counts everything in the Rows collection, which includes rows marked Deleted until their
        ''' changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts without a type check; an index outside the collection throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriKitItems
            Get
                Return CType(Me.Rows(index), clsDriKitItems)
            End Get
        End Property
#Region "iKitItemsRowChanging and related members"
        Public Event iKitItemsRowChanging As iKitItemsRowChangeEventHandler

        Public Event iKitItemsRowChanged As iKitItemsRowChangeEventHandler

        Public Event iKitItemsRowDeleting As iKitItemsRowChangeEventHandler

        Public Event iKitItemsRowDeleted As iKitItemsRowChangeEventHandler
#End Region

        Public Overloads Sub AddiKitItemsRow(ByVal row As clsDriKitItems)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' ItemArray assigns values by position, so the arguments must match the column order set
        ''' by InitClass: KitItemID, KitID, ItemID, KitItemQuantity. For example,
        ''' AddiKitItemsRow(10, 2, 500, 3) gives a row with KitItemID 10, KitID 2, ItemID 500 and
        ''' quantity 3. Rows.Add raises the changing and changed events and throws if the row breaks
        ''' a constraint.
        ''' </summary>
        Public Overloads Function AddiKitItemsRow(ByVal KitItemID As Long, ByVal KitID As Integer, ByVal ItemID As Long, ByVal KitItemQuantity As Integer) As clsDriKitItems
            Dim rowiKitItemsRow As clsDriKitItems = CType(Me.NewRow, clsDriKitItems)
            Dim columnValuesArray() As Object = New Object() {KitItemID, KitID, ItemID, KitItemQuantity}
            rowiKitItemsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowiKitItemsRow)
            Return rowiKitItemsRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into a new instance from CreateInstance, but that
        ''' instance's column fields are unset, so InitVars binds them to the cloned columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiKitItems = CType(MyBase.Clone, clsDtiKitItems)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base DataTable uses this when cloning or copying, so the copy is of this typed class
        ''' and not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiKitItems()
        End Function

        ''' <summary>
        ''' A name that is not found leaves its field Nothing instead of throwing, and any row
        ''' accessor that uses that field then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcKitItemID = MyBase.Columns("KitItemID")
            Me.m_dcKitID = MyBase.Columns("KitID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcKitItemQuantity = MyBase.Columns("KitItemQuantity")
        End Sub

        ''' <summary>
        ''' Builds the schema from nothing. Every column has AllowDBNull set to False, so adding a
        ''' row that leaves any of the four values as DBNull throws.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcKitItemID = New Global.System.Data.DataColumn("KitItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcKitItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcKitItemID)
            Me.m_dcKitID = New Global.System.Data.DataColumn("KitID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcKitID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcKitID)
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcKitItemQuantity = New Global.System.Data.DataColumn("KitItemQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcKitItemQuantity.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcKitItemQuantity)
        End Sub

        Public Function NewiKitItemsRow() As clsDriKitItems
            Return CType(Me.NewRow, clsDriKitItems)
        End Function

        ''' <summary>
        ''' NewRow calls this, so every row the table creates is a clsDriKitItems. That is what
        ''' makes the casts in Item, AddiKitItemsRow, NewiKitItemsRow and the event overrides valid.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriKitItems(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriKitItems)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, so untyped RowChanged subscribers see the change before
            ' typed ones. The typed event is raised only when its hidden backing delegate has at
            ' least one handler.
            MyBase.OnRowChanged(e)
            If (Not (Me.iKitItemsRowChangedEvent) Is Nothing) Then
                RaiseEvent iKitItemsRowChanged(Me, New clsDtiKitItemsRowChangeEventArgs(CType(e.Row, clsDriKitItems), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Same pattern as OnRowChanged; a handler of either the base or the typed changing event
        ''' can throw to cancel the change before it is applied.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iKitItemsRowChangingEvent) Is Nothing) Then
                RaiseEvent iKitItemsRowChanging(Me, New clsDtiKitItemsRowChangeEventArgs(CType(e.Row, clsDriKitItems), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iKitItemsRowDeletedEvent) Is Nothing) Then
                RaiseEvent iKitItemsRowDeleted(Me, New clsDtiKitItemsRowChangeEventArgs(CType(e.Row, clsDriKitItems), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iKitItemsRowDeletingEvent) Is Nothing) Then
                RaiseEvent iKitItemsRowDeleting(Me, New clsDtiKitItemsRowChangeEventArgs(CType(e.Row, clsDriKitItems), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove acts as Delete followed by AcceptChanges, so no pending delete stays behind
        ''' for a later update to send.
        ''' </summary>
        Public Sub RemoveiKitItemsRow(ByVal row As clsDriKitItems)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iKitItemsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiKitItemsRowChangeEventArgs)
    End Class

#End Region

#Region "Row"
    Friend Class clsDriKitItems
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Holds the owning table, captured once at construction, so each accessor reaches the
        ''' column fields without casting Table on every call.
        ''' </summary>
        Private m_dtiKitItems As clsDtiKitItems

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiKitItems = CType(Me.Table, clsDtiKitItems)
        End Sub

        Public Property KitItemID() As Long
            Get
                ' Reads through the column object, not a name lookup. A detached row from
                ' NewiKitItemsRow holds DBNull until each value is set, and reading it then throws
                ' InvalidCastException.
                Return CType(Me(Me.m_dtiKitItems.KitItemIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                MyBase.Item(Me.m_dtiKitItems.KitItemIDColumn) = value
            End Set
        End Property

        Public Property KitID() As Integer
            Get
                Return CType(Me(Me.m_dtiKitItems.KitIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                MyBase.Item(Me.m_dtiKitItems.KitIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiKitItems.ItemIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                MyBase.Item(Me.m_dtiKitItems.ItemIDColumn) = value
            End Set
        End Property

        Public Property KitItemQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiKitItems.KitItemQuantityColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                MyBase.Item(Me.m_dtiKitItems.KitItemQuantityColumn) = value
            End Set
        End Property
    End Class

#End Region

#Region "RowChangeEvent"
    ''' <summary>
    ''' Carries the typed row and its DataRowAction, such as Add, Change or Delete, to typed
    ''' handlers; both values are fixed at construction.
    ''' </summary>
    Friend Class clsDtiKitItemsRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriKitItems

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriKitItems, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriKitItems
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

#End Region
#End Region

End Class

''' <summary>
''' Typed DataSet whose only table is clsDtiKitItems, kept in dtiKitItems and exposed through
''' iKitItems.
''' </summary>
Friend Class clsDsiKitItems
    Inherits Global.System.Data.DataSet

    Private dtiKitItems As clsDbiKitItems.clsDtiKitItems

    ''' <summary>
    ''' Defaults to IncludeSchema, which selects the branch in the deserialization constructor and
    ''' ReadXmlSerializable that rebuilds the typed table from the embedded schema.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' InitClass runs inside BeginInit/EndInit. The schema handlers are attached only after the
        ' table has been added, and SchemaChanged reacts only to removals anyway.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' Passing False stops the base from building the schema itself, so this constructor
        ' decides how. On the binary path the base has already restored the typed table with its
        ' columns bound, so only the table reference is looked up and the table's InitVars is
        ' skipped.
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' On the XML path the schema comes from the "XmlSchema" entry. Setting XmlResolver to
        ' Nothing stops the reader from resolving external references named in it.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        Dim schemaReader As Global.System.Xml.XmlTextReader = New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema))
        schemaReader.XmlResolver = Nothing
        ' With IncludeSchema, the schema is read into a plain DataSet, its iKitItems table is
        ' wrapped by the typed table's copying constructor, the DataSet settings are copied, and
        ' Merge adds the columns. InitVars then binds the column fields. Otherwise the schema is
        ' read straight into this DataSet.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(schemaReader)
            If (Not (ds.Tables("iKitItems")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiKitItems.clsDtiKitItems(ds.Tables("iKitItems")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add adds the source columns to the typed table,
            ' matched by table name, because that table was created with settings only and no
            ' columns.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(schemaReader)
        End If
        ' Row data is loaded only after the schema exists, so the values have columns to land in.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iKitItems() As clsDbiKitItems.clsDtiKitItems
        Get
            Return Me.dtiKitItems
        End Get
    End Property

    ''' <summary>
    ''' Overridden to keep the mode in a local field, which Clone copies across to the new instance.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Rebuilds the default schema inside BeginInit/EndInit, as the public constructor does.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiKitItems = CType(MyBase.Clone, clsDsiKitItems)
        ' The clone's table and column references must be bound to its own objects, or they would
        ' stay unset.
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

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
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset drops the current tables and relations before the schema and data are read
            ' from the reader. The rows then reach the new typed table through Merge.
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iKitItems")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiKitItems.clsDtiKitItems(ds.Tables("iKitItems")))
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
            ' then rebinds the references.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        ' The schema is written to memory, and the stream is rewound to position 0 so the reader
        ' starts at the first byte.
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' The parameterless form always rebinds the table's column fields as well.
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Looks the table up by name. If no such table exists, the field and the iKitItems
        ' property become Nothing.
        Me.dtiKitItems = CType(MyBase.Tables("iKitItems"), clsDbiKitItems.clsDtiKitItems)
        If (initTable = True) Then
            If (Not (Me.dtiKitItems) Is Nothing) Then
                Me.dtiKitItems.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The DataSet name and namespace become part of the written XML schema.
        ' GetTypedDataSetSchema uses the namespace as the one accepted by its wildcard element.
        Me.DataSetName = "iKitItems"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iKitItems.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiKitItems = New clsDbiKitItems.clsDtiKitItems()
        MyBase.Tables.Add(Me.dtiKitItems)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiKitItems() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' After a table or relation is removed, InitVars refreshes the cached reference so
        ' iKitItems does not point at a removed table; adds are ignored.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiKitItems = New clsDsiKitItems()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' The second stream is emptied before each candidate is written, so leftover
                    ' bytes from the previous schema cannot take part in the comparison.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first, and bytes only when they match. The inner loop
                    ' stops at the first differing byte, so s1 reaching its end means every byte
                    ' matched.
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
                ' Both streams are closed even when the method returns from inside the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when xs has no schema for the namespace or no existing one matched byte for
        ' byte.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iKitItemsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiKitItems.clsDtiKitItemsRowChangeEventArgs)
End Class
