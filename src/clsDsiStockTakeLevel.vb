' A typed DataSet holds one table named iStockTakeLevel and keeps the dtiStockTakeLevel field
' pointing at it. Construction, deserialization, XML reading and cloning each rebind that field
' through InitVars, and a handler on the Tables and Relations collections rebinds it again after
' any removal. When serialized or XML input includes its schema, the input is first loaded into a
' plain DataSet, its table is wrapped in the typed table class, and its settings and data are
' merged in. GetTypedDataSetSchema adds the schema to a schema set unless a byte-identical copy is
' already there.
Option Strict Off
Option Explicit On

Friend Class clsDsiStockTakeLevel


    Inherits System.Data.DataSet

    ''' <summary>
    ''' Cached typed table; InitVars reassigns it from Tables by name, so it becomes Nothing when no
    ''' table of that name is present.
    ''' </summary>
    Private dtiStockTakeLevel As clsDbiStockTakeLevel.clsDtiStockTakeLevel

    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema



    Public Delegate Sub iStockTakeLevelRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiStockTakeLevel.clsDtiStockTakeLevelRowChangeEventArgs)

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()

        MyBase.New()
        ' BeginInit and EndInit bracket InitClass so the dataset properties and the new table are
        ' set up as one initialization.
        Me.BeginInit()
        Me.InitClass()
        ' The handler is attached only after InitClass has added the table; SchemaChanged acts
        ' only on removals in any case.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        ' False stops the base constructor from building the schema itself; the branches below do
        ' it according to the serialization format.
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            ' In the binary format the base constructor has already restored the tables, so only
            ' the field is rebound, without calling the table's own InitVars.
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The "XmlSchema" entry holds the schema as text, which either branch below parses.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            ' If the schema has no table of that name, nothing is added and InitVars leaves the
            ' field as Nothing.
            If (Not (ds.Tables("iStockTakeLevel")) Is Nothing) Then
                Me.Tables.Add(New clsDbiStockTakeLevel.clsDtiStockTakeLevel(ds.Tables("iStockTakeLevel")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add copies in any tables or columns from the loaded set that are
            ' not already defined here.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema has been rebuilt by one of the branches above.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iStockTakeLevel() As clsDbiStockTakeLevel.clsDtiStockTakeLevel
        Get
            Return Me.dtiStockTakeLevel
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            _schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base Clone copies the schema without data; InitVars then points the clone's field at
        ' the clone's own table instead of leaving it stale.
        Dim cln As clsDsiStockTakeLevel = CType(MyBase.Clone, clsDsiStockTakeLevel)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Reports that Tables need not be serialized on their own; the typed table is rebuilt by
        ' InitClass.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Reset clears the current tables so that only the tables from the incoming XML remain.
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iStockTakeLevel")) Is Nothing) Then
                Me.Tables.Add(New clsDbiStockTakeLevel.clsDtiStockTakeLevel(ds.Tables("iStockTakeLevel")))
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
            ' Without an embedded schema the XML is read into the existing typed table.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' The stream is rewound because WriteXmlSchema leaves it at the end, and XmlSchema.Read
        ' would otherwise see no data.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars(ByVal initTable As Boolean)
        Me.dtiStockTakeLevel = CType(Me.Tables("iStockTakeLevel"), clsDbiStockTakeLevel.clsDtiStockTakeLevel)
        ' The binary deserialization path passes False so the restored table keeps its state and
        ' only this field is rebound.
        If (initTable = True) Then
            If (Not (Me.dtiStockTakeLevel) Is Nothing) Then
                Me.dtiStockTakeLevel.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iStockTakeLevel"
        Me.Prefix = ""
        ' The namespace becomes the target namespace of the schema that GetSchemaSerializable
        ' produces.
        Me.Namespace = "http://tempuri.org/iStockTakeLevel.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiStockTakeLevel = New clsDbiStockTakeLevel.clsDtiStockTakeLevel()
        Me.Tables.Add(Me.dtiStockTakeLevel)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiStockTakeLevel() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' After a table is removed the field is rebound, becoming Nothing if iStockTakeLevel
        ' itself was removed; additions are ignored.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' An instance is built only to obtain its namespace and schema.
        Dim ds As clsDsiStockTakeLevel = New clsDsiStockTakeLevel()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        ' The returned complex type accepts any element in the dataset's namespace, leaving the
        ' real definition to the schema added to xs.
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' If the namespace is already in the set, existing schemas are compared byte for byte to
        ' avoid adding a duplicate.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    ' s2 is reused for each candidate, so it is emptied before the next schema is
                    ' written into it.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different lengths cannot be identical, so the byte comparison is
                    ' skipped for them.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' The loop stops at the first differing byte or at the end of s1; for two
                        ' 500-byte streams differing at the tenth byte it stops with Position 10,
                        ' not 500, so no match is reported.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            ' Returning inside Try still runs Finally, so both streams are closed
                            ' on the matching path too.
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
        ' Reached when the namespace was absent or no existing schema matched, so the dataset
        ' schema is added once.
        xs.Add(dsSchema)
        Return type
    End Function
End Class
