''' <summary>
''' Holds a single strongly typed price-view table, registered in Tables under the name
''' "xPriceView", and keeps the dtxPriceView field bound to it. Each path that can create or replace
''' the table either builds it directly (InitClass, from the default constructor and
''' InitializeDerivedDataSet) or looks it up again by name through InitVars (serialization
''' constructor, XML reading, Clone, table or relation removal). Binary and XML round trips rebuild
''' the typed table from the schema carried in the stream before any row data is loaded.
''' GetTypedDataSetSchema publishes the dataset's schema into a caller's schema set while avoiding
''' byte-identical duplicates.
''' </summary>
Friend Class clsDsxPriceView
    Inherits DataSet

    Private dtxPriceView As clsDbxPriceView.clsDtxPriceView
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
     Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' Handlers are attached only after the table exists; on any removal from Tables or
        ' Relations they rerun InitVars so dtxPriceView never keeps a table that has left the
        ' collection.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
     Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' False tells the base not to build the schema itself; this constructor does that below
        ' before the row data is read.
        MyBase.New(info, context, False)
        ' In binary form the tables are already present, so only the field is looked up by name
        ' and the table-level InitVars is skipped; returning here bypasses the XML schema path.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With an embedded schema, it is first read into a scratch DataSet so the "xPriceView"
        ' table can be wrapped in the typed table class instead of arriving as a plain DataTable;
        ' other modes read the schema straight into this instance.
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            ' If the schema has no table of that name, no typed table is added and InitVars later
            ' leaves dtxPriceView as Nothing.
            If (Not (ds.Tables("xPriceView")) Is Nothing) Then
                Me.Tables.Add(New clsDbxPriceView.clsDtxPriceView(ds.Tables("xPriceView")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add brings in any further tables or columns from the scratch
            ' schema that the typed table did not already supply.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is read only after the schema is in place, so values land in the typed columns.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content), _
     System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xPriceView() As clsDbxPriceView.clsDtxPriceView
        Get
            Return Me.dtxPriceView
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As SchemaSerializationMode)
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

    <System.Diagnostics.DebuggerStepThrough()> _
        Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
     Public Overrides Function Clone() As DataSet
        Dim cln As clsDsxPriceView = CType(MyBase.Clone, clsDsxPriceView)
        ' The copy's field and column references are rebound to the copy's own table by name; the
        ' serialization mode is copied explicitly because it lives in this class's own field.
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
     Protected Overrides Function ShouldSerializeTables() As Boolean
        ' False keeps the designer from persisting tables and relations, which InitClass recreates
        ' on construction.
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
     Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
     Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the current tables so the wrap-and-merge steps below, the same as in
            ' the serialization constructor, start from an empty dataset.
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("xPriceView")) Is Nothing) Then
                Me.Tables.Add(New clsDbxPriceView.clsDtxPriceView(ds.Tables("xPriceView")))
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
            ' Without an embedded schema the data goes into the existing typed table, and InitVars
            ' then refreshes the field and its column references.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
     Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' Writing leaves the stream at its end; rewinding is needed or XmlSchema.Read would find
        ' nothing to read.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars(ByVal initTable As Boolean)
        ' A missing table yields Nothing; a table of that name that is not the typed class would
        ' make this cast throw InvalidCastException.
        Me.dtxPriceView = CType(Me.Tables("xPriceView"), clsDbxPriceView.clsDtxPriceView)
        If (initTable = True) Then
            If (Not (Me.dtxPriceView) Is Nothing) Then
                ' Refreshes the table's column references, which the row accessors index with.
                Me.dtxPriceView.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xPriceView"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xPriceView.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        ' The field is set directly here, so no lookup by name is needed during construction.
        Me.dtxPriceView = New clsDbxPriceView.clsDtxPriceView()
        Me.Tables.Add(Me.dtxPriceView)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializexPriceView() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Additions are ignored; only a removal can leave dtxPriceView pointing at a detached
        ' table.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
     Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsxPriceView = New clsDsxPriceView()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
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
                    ' Equal length is a cheap filter; only same-length schemas are compared byte
                    ' by byte.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        ' Stops at the first differing byte or at the end of s1; reaching the end
                        ' means every byte matched.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            ' An identical schema is already registered, so the type is returned
                            ' without adding a duplicate.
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
        ' Reached when the namespace is absent or no identical schema was found, so a differing
        ' schema with the same namespace is added alongside the existing ones.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Signature for handlers of row changes on the price-view table, receiving the changed row and
    ''' its DataRowAction.
    ''' </summary>
    Public Delegate Sub xPriceViewRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbxPriceView.clsDtxPriceViewRowChangeEventArgs)

End Class
