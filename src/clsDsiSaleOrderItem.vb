' Holds the sale order item table in a DataSet that can be serialized with its schema. A new
' instance builds its schema through InitClass. Deserialization and XML reads rebuild the same
' shape from a stored schema and then merge the data in. InitVars re-points the cached typed table
' field after any step that may replace or remove the table: clone, deserialization, XML read or a
' table removal. GetTypedDataSetSchema publishes the schema into an XmlSchemaSet and skips the add
' when a byte-identical schema is already there.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema

Friend Class clsDsiSaleOrderItem
    Inherits DataSet
    ''' <summary>
    ''' Cached typed table named iSaleOrderItem, refreshed by InitVars. It is Nothing when no table
    ''' of that name exists.
    ''' </summary>
    Private dtiSaleOrderItem As clsDbiSaleOrderItem.clsDtiSaleOrderItem
    ''' <summary>
    ''' Defaults to IncludeSchema, so serialized output carries the schema alongside the data unless
    ''' the property is changed.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    <System.Diagnostics.DebuggerStepThrough()> Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket InitClass so the schema is built as one initialization
        ' step.
        Me.BeginInit()
        Me.InitClass()
        ' The handler is attached only after InitClass, so adding the initial table raises no
        ' schema-change callback.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)
        ' For binary serialization the base constructor has already restored the tables, so
        ' InitVars(False) only re-binds the field without reinitializing the table.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML path needs the schema text stored under the key XmlSchema before any data can be
        ' restored.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New StringReader(strSchema)))
            If (Not (ds.Tables("iSaleOrderItem")) Is Nothing) Then
                ' The typed table is added before the Merge so the merge matches it by name and
                ' fills it, instead of adding a plain DataTable with that name.
                MyBase.Tables.Add(New clsDbiSaleOrderItem.clsDtiSaleOrderItem(ds.Tables("iSaleOrderItem")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add lets any other tables or columns from the stored schema be
            ' created here rather than dropped.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an included schema, the stored schema text is read straight into this
            ' instance.
            Me.ReadXmlSchema(New XmlTextReader(New StringReader(strSchema)))
        End If
        ' Rows are restored only after the tables exist, since GetSerializationData fills the
        ' schema set up above.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> Public ReadOnly Property iSaleOrderItem() As clsDbiSaleOrderItem.clsDtiSaleOrderItem
        Get
            Return Me.dtiSaleOrderItem
        End Get
    End Property
    <System.ComponentModel.BrowsableAttribute(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from designer serialization, so generated designer code persists only the typed table
    ''' property content.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    ''' <summary>
    ''' The base DataSet calls this to rebuild a derived instance's schema, reusing the same
    ''' InitClass path as the public constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Public Overrides Function Clone() As System.Data.DataSet
        ' The base clone creates new table objects, so the clone must re-bind its field to its own
        ' table. The serialization mode is a separate field that the base clone does not carry, so
        ' it is copied explicitly.
        Dim cln As clsDsiSaleOrderItem = CType(MyBase.Clone(), clsDsiSaleOrderItem)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    ''' <summary>
    ''' Returning False keeps tables and relations out of designer serialization; they are rebuilt
    ''' by InitClass.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables so the typed table can be re-added from the
            ' incoming schema without a duplicate name.
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iSaleOrderItem")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiSaleOrderItem.clsDtiSaleOrderItem(ds.Tables("iSaleOrderItem")))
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
            ' Reads data into the current schema, then re-binds the field because the read may
            ' have changed the tables.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As MemoryStream = New MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The stream is rewound to 0 so XmlSchema.Read starts at the beginning of the schema just
        ' written.
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Friend Sub InitVars()
        Me.InitVars(True)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Friend Sub InitVars(ByVal initTable As Boolean)
        ' CType throws if a table with this name exists but is not the typed class. If there is no
        ' such table, the field becomes Nothing and the table init is skipped.
        Me.dtiSaleOrderItem = CType(MyBase.Tables("iSaleOrderItem"), clsDbiSaleOrderItem.clsDtiSaleOrderItem)
        If (initTable = True) Then
            If (Not (Me.dtiSaleOrderItem) Is Nothing) Then
                Me.dtiSaleOrderItem.InitVars()
            End If
        End If
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitClass()
        Me.DataSetName = "iSaleOrderItem"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iSaleOrderItem.xsd"
        Me.EnforceConstraints = True
        ' Default mode matching the field initializer, so serialization includes the schema.
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiSaleOrderItem = New clsDbiSaleOrderItem.clsDtiSaleOrderItem()
        MyBase.Tables.Add(Me.dtiSaleOrderItem)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Private Function ShouldSerializeiSaleOrderItem() As Boolean
        Return False
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled, since a removed table would leave the cached field pointing
        ' at a detached table.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub
    ''' <summary>
    ''' Returns a complex type holding an xs:any in this DataSet's namespace. The schema is added to
    ''' xs only when no schema already registered for that namespace matches it byte for byte.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim ds As clsDsiSaleOrderItem = New clsDsiSaleOrderItem()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As MemoryStream = New MemoryStream()
            Dim s2 As MemoryStream = New MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    ' SetLength(0) discards the previous candidate's bytes before the next schema
                    ' is written into s2.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Equal length is checked first; the byte loop then stops at the first
                    ' mismatch. For two 100-byte schemas differing at byte 40, the loop exits with
                    ' s1.Position at 40, short of 100, so the next candidate is tried.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' Reaching the end of s1 means every byte matched, so the existing schema
                        ' is kept and nothing is added.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' Runs on both the early return and the normal exit, so both streams are closed
                ' either way.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no identical schema was found, so this DataSet's schema is registered in
        ' the set.
        xs.Add(dsSchema)
        Return type
    End Function
    ''' <summary>
    ''' Handler signature for row-change events that carry the typed row and its DataRowAction.
    ''' </summary>
    Public Delegate Sub iSaleOrderItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiSaleOrderItem.clsDtiSaleOrderItemRowChangeEventArgs)
End Class
