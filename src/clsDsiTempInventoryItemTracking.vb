''' <summary>
''' A typed DataSet that holds one typed table, registered under the name
''' "iTempInventoryItemTracking" and exposed through a typed property. A new instance builds that
''' table in InitClass. Deserialization and XML reading rebuild it from an embedded schema or read
''' straight into the set, and InitVars then points the cached field at whatever table now carries
''' that name. A handler on the Tables and Relations collections reruns InitVars on every removal,
''' so the field never keeps a table that has left the set. GetTypedDataSetSchema adds the set's
''' schema to an XmlSchemaSet only when no byte-identical schema for the same namespace is already
''' there.
''' </summary>
Friend Class clsDsiTempInventoryItemTracking
    Inherits Global.System.Data.DataSet

    Public Delegate Sub iTempInventoryItemTrackingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTrackingRowChangeEventArgs)

    ''' <summary>
    ''' Cached typed reference to the table in Tables; InitVars refreshes it, and it becomes Nothing
    ''' when no table of that name exists.
    ''' </summary>
    Private dtiTempInventoryItemTracking As clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking

    ''' <summary>
    ''' Backing field for SchemaSerializationMode, starting at IncludeSchema; InitClass sets the
    ''' same value again.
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
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        ' In the binary format the base has already restored the tables, so only the cached field
        ' is rebound, without the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML format carries the schema text under the "XmlSchema" entry.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is read into a scratch set, its table is wrapped in the
        ' typed class, and the set-level properties are copied across before merging.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iTempInventoryItemTracking")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking(ds.Tables("iTempInventoryItemTracking")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add brings in any tables or columns from the scratch
            ' set that are not yet present; False means incoming values are not held back in
            ' favour of existing changes.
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
    ''' Can return Nothing once the table has been removed from Tables.
    ''' </summary>
    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> Public ReadOnly Property iTempInventoryItemTracking() As clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking
        Get
            Return Me.dtiTempInventoryItemTracking
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed only to hide the collection from designer serialization; it returns the base
    ''' collection unchanged.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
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
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The clone's field must point at the clone's own table, not at this set's, so InitVars
        ' rebinds it; the serialization mode is copied by hand.
        Dim cln As clsDsiTempInventoryItemTracking = CType(MyBase.Clone, clsDsiTempInventoryItemTracking)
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
            ' Reset clears the set first; without it, adding a second table with the same name
            ' would fail in Tables.Add.
            Me.Reset()
            Dim ds As New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iTempInventoryItemTracking")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking(ds.Tables("iTempInventoryItemTracking")))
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
            ' Without an embedded schema the XML is read into the existing typed table, and
            ' InitVars then rebinds the field.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As New Global.System.IO.MemoryStream()
        ' The schema is written to memory and the stream is rewound to 0, because otherwise
        ' XmlSchema.Read would start at the end and find nothing.
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars(ByVal initTable As Boolean)
        Me.dtiTempInventoryItemTracking = CType(MyBase.Tables("iTempInventoryItemTracking"), clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking)
        If (initTable = True) Then
            If (Not (Me.dtiTempInventoryItemTracking) Is Nothing) Then
                Me.dtiTempInventoryItemTracking.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iTempInventoryItemTracking"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iTempInventoryItemTracking.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiTempInventoryItemTracking = New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()
        MyBase.Tables.Add(Me.dtiTempInventoryItemTracking)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiTempInventoryItemTracking() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As New clsDsiTempInventoryItemTracking()
        Dim type As New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When the namespace is already registered, each schema under it is serialized and
        ' compared byte by byte against this set's schema.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As New Global.System.IO.MemoryStream()
            Dim s2 As New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' s2 is emptied and reused for each candidate schema, while s1 keeps this
                    ' set's schema throughout.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Both streams advance while their bytes match. For two 10-byte schemas
                        ' that differ at byte 4, the loop stops with Position 4 ≠ 10; if every
                        ' byte matches, Position reaches 10.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' An identical schema is already registered, so the type is returned
                        ' without adding a duplicate.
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
        ' Reached when the namespace is absent or no registered schema matches byte for byte.
        xs.Add(dsSchema)
        Return type
    End Function
End Class
