' A typed ADO.NET DataSet built around one table named "iInventoryNewJobItem", with typed row
' properties, typed row-change events and XML/binary serialization support. The dataset creates
' the table in InitClass, and keeps a field pointing at it. InitVars re-binds that field after
' deserialization, cloning, XML reading or removal of a table. Row properties reach their columns
' through the owning table instance that each row caches when it is built. The table overrides the
' four base row notifications so that every change or delete also raises a matching typed event.
Option Explicit On
Option Infer Off
Option Strict On

Partial Friend NotInheritable Class clsDbiInventoryNewJobItem
    Partial Friend Class clsDtiInventoryNewJobItem
        Inherits System.Data.TypedTableBase(Of clsDriInventoryNewJobItem)

        ''' <summary>
        ''' Each typed event is raised from its override below only after the base call, so handlers
        ''' of the untyped DataTable events run before handlers of these typed ones.
        ''' </summary>
        Public Event iInventoryNewJobItemRowChanging As iInventoryNewJobItemRowChangeEventHandler

        Public Event iInventoryNewJobItemRowChanged As iInventoryNewJobItemRowChangeEventHandler

        Public Event iInventoryNewJobItemRowDeleting As iInventoryNewJobItemRowChangeEventHandler

        Public Event iInventoryNewJobItemRowDeleted As iInventoryNewJobItemRowChangeEventHandler

        ''' <summary>
        ''' Raises the RowChanged event.
        ''' </summary>
        ''' <param name="e">A System.Data.DataRowChangeEventArgs that contains the event data</param>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' CType throws InvalidCastException if e.Row is not a clsDriInventoryNewJobItem;
            ' e.Action passes through unchanged, e.g. DataRowAction.Add for a newly added row.
            RaiseEvent iInventoryNewJobItemRowChanged(Me, New clsDtiInventoryNewJobItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewJobItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raises the RowChanging event.
        ''' </summary>
        ''' <param name="e">A System.Data.DataRowChangeEventArgs that contains the event data</param>
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            ' Because the base call comes first, an exception thrown by a handler of the untyped
            ' RowChanging event propagates out and the typed event is never raised.
            RaiseEvent iInventoryNewJobItemRowChanging(Me, New clsDtiInventoryNewJobItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewJobItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raises the RowDeleted event.
        ''' </summary>
        ''' <param name="e">A System.Data.DataRowChangeEventArgs that contains the event data</param>
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            ' By the time RowDeleted fires the row is in the Deleted state, so reading its typed
            ' properties through e.Row throws DeletedRowInaccessibleException.
            RaiseEvent iInventoryNewJobItemRowDeleted(Me, New clsDtiInventoryNewJobItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewJobItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raises the RowDeleting event.
        ''' </summary>
        ''' <param name="e">A System.Data.DataRowChangeEventArgs that contains the event data</param>
        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' RowDeleting fires before the row becomes Deleted, so handlers here can still read
            ' its current values.
            RaiseEvent iInventoryNewJobItemRowDeleting(Me, New clsDtiInventoryNewJobItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewJobItem), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes and then accepts the row, so it leaves the table entirely and no
        ''' pending deletion remains for a later update, unlike calling Delete on the row.
        ''' </summary>
        Public Sub RemoveiInventoryNewJobItemRow(ByVal row As clsDriInventoryNewJobItem)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iInventoryNewJobItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryNewJobItemRowChangeEventArgs)

    End Class

    Friend Class clsDriInventoryNewJobItem
        Inherits DataRow

        ''' <summary>
        ''' Set once in the constructor so every property reaches its column object through the
        ''' owning table without a lookup by name.
        ''' </summary>
        Private m_dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table comes from the DataRowBuilder; the cast throws if the row is built for a
            ' table that is not clsDtiInventoryNewJobItem.
            Me.m_dtiInventoryNewJobItem = CType(Me.Table, clsDtiInventoryNewJobItem)
        End Sub

        Public Property InventoryNewJobItemID() As Long
            Get
                ' Getters cast the stored value directly with no null check, so a column holding
                ' DBNull makes CType throw InvalidCastException.
                Return CType(Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' Setters go through the DataRow indexer, so each assignment raises the table's
                ' RowChanging and RowChanged events, and through them the typed ones. Inside
                ' BeginEdit, those events are held until EndEdit.
                Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemIDColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobItemDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemDateColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobItemUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemUserNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewJobItem.InventoryNewJobItemUserNameColumn) = value
            End Set
        End Property

        Public Property NewJobNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJobItem.NewJobNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewJobItem.NewJobNoColumn) = value
            End Set
        End Property

        Public Property NewJobItemNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJobItem.NewJobItemNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewJobItem.NewJobItemNoColumn) = value
            End Set
        End Property

        Public Property NewJobItemQty() As Integer
            Get
                ' CType converts whatever numeric value the column holds to Integer, so a stored
                ' value outside the Integer range throws OverflowException.
                Return CType(Me(Me.m_dtiInventoryNewJobItem.NewJobItemQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiInventoryNewJobItem.NewJobItemQtyColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Event data pairing the typed row with the DataRowAction. Both are fixed at construction and
    ''' exposed read-only.
    ''' </summary>
    Friend Class clsDtiInventoryNewJobItemRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriInventoryNewJobItem
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriInventoryNewJobItem, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryNewJobItem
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

Friend Class clsDsiInventoryNewJobItem
    Inherits DataSet

    ''' <summary>
    ''' The single typed table. It is Nothing whenever no table named "iInventoryNewJobItem" is
    ''' present in Tables.
    ''' </summary>
    Private dtiInventoryNewJobItem As clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem

    ''' <summary>
    ''' Defaults to IncludeSchema, so serialized output carries its schema unless a caller changes
    ''' this before serializing.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket InitClass so that adding the table is treated as part of
        ' initialization.
        Me.BeginInit()
        Me.InitClass()
        ' SchemaChanged is hooked only after InitClass has added the table, and it reacts only to
        ' removals, so construction never triggers a re-bind.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Passing False tells the base constructor not to build the schema itself. The code below
        ' does that, depending on how the data was serialized.
        MyBase.New(info, context, False)
        ' In the binary path the base has already restored tables and rows, so InitVars(False)
        ' only re-binds the field and skips the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML path stores the schema as a string under "XmlSchema" in the serialization info.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is read into a scratch DataSet first. This lets its table
        ' be rebuilt as the typed table before anything else is merged in.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iInventoryNewJobItem")) Is Nothing) Then
                ' When the scratch schema lacks this table, nothing is added, and after InitVars
                ' the field stays Nothing.
                Me.Tables.Add(New clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem(ds.Tables("iInventoryNewJobItem")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add brings in any further tables or columns from the
            ' scratch schema that the typed table did not already supply.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' With ExcludeSchema the schema is read straight into this dataset.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema exists, since the rows need their columns in
        ' place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iInventoryNewJobItem() As clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem
        Get
            ' Can return Nothing after the table has been removed, or when a deserialized schema
            ' did not contain it.
            Return Me.dtiInventoryNewJobItem
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True)> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            ' Backed by a private field, so the value survives only where this class copies it
            ' explicitly, as Clone does.
            Return Me._schemaSerializationMode
        End Get
        Set(value As SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Public Overrides Function Clone() As DataSet
        ' The clone owns its own table instance, so its field must be re-bound to that table, or
        ' it would stay Nothing.
        Dim cln As clsDsiInventoryNewJobItem = CType(MyBase.Clone, clsDsiInventoryNewJobItem)
        cln.InitVars()
        ' Copied by hand because the mode lives in this class's private field.
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False here and in ShouldSerializeRelations keeps the designer from writing out
        ' the tables and relations.
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables first, so the typed table added below does not
            ' collide with one of the same name.
            Me.Reset()
            Dim ds As System.Data.DataSet = New DataSet()
            ' ReadXml on the scratch DataSet reads both the inline schema and the data.
            ds.ReadXml(reader)
            If (Not (ds.Tables("iInventoryNewJobItem")) Is Nothing) Then
                Me.Tables.Add(New clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem(ds.Tables("iInventoryNewJobItem")))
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
            ' Without an inline schema, the data is read into the schema already present, and then
            ' the field is re-bound.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' The stream must be rewound after writing; otherwise XmlSchema.Read would start at the
        ' end and find nothing.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' A missing table leaves the field as Nothing. A table with this name that is not the
        ' typed class makes CType throw.
        Me.dtiInventoryNewJobItem = CType(MyBase.Tables("iInventoryNewJobItem"), clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem)
        If (initTable = True) Then
            If (Not (Me.dtiInventoryNewJobItem) Is Nothing) Then
                Me.dtiInventoryNewJobItem.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitClass()
        Me.DataSetName = "iInventoryNewJobItem"
        Me.Prefix = ""
        ' This namespace becomes the target namespace of the schema that GetSchemaSerializable
        ' produces and GetTypedDataSetSchema compares.
        Me.Namespace = "http://tempuri.org/iInventoryNewJobItem.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiInventoryNewJobItem = New clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItem()
        ' Added through MyBase.Tables; the shadowing Tables property returns the same collection.
        MyBase.Tables.Add(Me.dtiInventoryNewJobItem)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Function ShouldSerializeiInventoryNewJobItem() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals re-bind. Removing the table sets the field to Nothing, so the
        ' iInventoryNewJobItem property stops returning a detached table.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiInventoryNewJobItem = New clsDsiInventoryNewJobItem()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas already in xs under the same target namespace are compared with this one by
        ' their serialized bytes. Lengths are compared first, then byte by byte.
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
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' The loop stops at the first differing byte, leaving Position short of
                        ' Length. For example, two 900-byte schemas that differ at byte 10 stop
                        ' with Position 10.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            ' Reaching the end of s1 means the schemas are byte-identical, so the
                            ' type is returned without adding a duplicate schema.
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    ' The Finally block closes both streams on every exit, including the early
                    ' Return inside the loop.
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when xs had no schema for this namespace, or none matching byte for byte.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Same signature as the delegate nested in the table class, but declared as a separate type at
    ''' dataset level.
    ''' </summary>
    Public Delegate Sub iInventoryNewJobItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiInventoryNewJobItem.clsDtiInventoryNewJobItemRowChangeEventArgs)

End Class
