' Builds a typed DataSet around a single company table and keeps a cached field that points at
' that table inside Tables. The constructors, XML reading and cloning all finish by calling
' InitVars, which rebinds the cached field to whatever table named xCompanies is present. Handlers
' on the Tables and Relations collections call InitVars again after any removal, so the field
' never points at a table that has been taken out of the set. The shared schema method lets XML
' serializers describe this set, adding its schema to a schema set only when no byte-identical
' copy is already there.
Option Explicit On
Option Strict On

Friend Class clsDsxCompanies
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the typed table inside Tables; InitVars resets it, and it becomes
    ''' Nothing when no table by that name is present.
    ''' </summary>
    Private dtxCompanies As clsDbxCompanies.clsDtxCompanies

    ''' <summary>
    ''' Defaults to IncludeSchema, so serialization embeds the schema unless a caller changes this
    ''' property.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <DebuggerStepThrough()> _
    Public Sub New()

        MyBase.New()
        ' BeginInit and EndInit wrap InitClass so the table and settings are set up as one
        ' initialization; the handlers are attached afterwards, so adding the initial table does
        ' not call SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()

    End Sub

    <DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)

        ' Passing False stops the base constructor from rebuilding the schema itself, leaving that
        ' work to the branches below.
        MyBase.New(info, context, False)
        ' In binary format the base has already restored the tables, so InitVars(False) only binds
        ' the cached field and does not refresh the table's column fields.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return

        End If
        ' The schema arrives as an XML string stored under the "XmlSchema" key.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With IncludeSchema, the schema is first read into a plain DataSet and the company table
        ' is rebuilt from it as the typed class. Set-level properties are then copied and any
        ' other tables are merged in. Otherwise the schema is read straight into this instance.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            ' When the schema has no table by this name, none is added and InitVars leaves the
            ' cached field Nothing.
            If (Not (ds.Tables("xCompanies")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxCompanies.clsDtxCompanies(ds.Tables("xCompanies")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge runs after the typed table is added, so the same-named table merges into the
            ' typed one instead of arriving as a plain DataTable, and MissingSchemaAction.Add
            ' brings in any extra tables.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is restored only after the schema exists, so it has tables and columns to fill.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler

    End Sub

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xCompanies() As clsDbxCompanies.clsDtxCompanies
        Get
            Return Me.dtxCompanies
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible), System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()

        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()

    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base clone copies the structure; InitVars then points the clone's field at its own
        ' table rather than at this set's table.
        Dim cln As clsDsxCompanies = CType(MyBase.Clone, clsDsxCompanies)

        cln.InitVars()
        ' Copied explicitly because the mode lives in a field of this class.
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln

    End Function

    ''' <summary>
    ''' Returning False keeps designer serialization from persisting the Tables collection, which is
    ''' marked Hidden above; the same holds for Relations below.
    ''' </summary>
    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False

    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False

    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        ' Uses the same rebuild-and-merge pattern as the deserialization constructor, except that
        ' Reset first clears this instance and ReadXml loads data as well as schema.
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("xCompanies")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxCompanies.clsDtxCompanies(ds.Tables("xCompanies")))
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
            ' Without an embedded schema, the XML is read straight into this instance; InitVars
            ' then rebinds the field to whatever table the read produced.
            Me.ReadXml(reader)
            Me.InitVars()
        End If

    End Sub

    <DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' Writes the schema into memory, rewinds to position 0 and parses it back as an XmlSchema
        ' object; without the rewind, the read would start at the end of the stream and find
        ' nothing.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)

    End Function

    <DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' True also refreshes the table's cached column fields.
        Me.InitVars(True)
    End Sub

    <DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' CType gives Nothing when no table by this name exists; a table of that name that is not
        ' the typed class would throw InvalidCastException.
        Me.dtxCompanies = CType(MyBase.Tables("xCompanies"), clsDbxCompanies.clsDtxCompanies)
        If (initTable = True) Then
            If (Not (Me.dtxCompanies) Is Nothing) Then
                Me.dtxCompanies.InitVars()
            End If
        End If

    End Sub

    <DebuggerStepThrough()> _
    Private Sub InitClass()

        Me.DataSetName = "xCompanies"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xCompanies.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtxCompanies = New clsDbxCompanies.clsDtxCompanies()
        Me.Tables.Add(Me.dtxCompanies)

    End Sub

    <DebuggerStepThrough()> _
    Private Function ShouldSerializexCompanies() As Boolean
        Return False

    End Function

    <DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)

        ' Only removals matter, because a removed table would otherwise stay referenced by the
        ' cached field; InitVars rebinds it, or sets it to Nothing if the table is gone.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If

    End Sub

    <DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' Builds a complex type whose only particle is an xs:any element restricted to this set's
        ' namespace.
        Dim cmp As clsDsxCompanies = New clsDsxCompanies()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim any As System.Xml.Schema.XmlSchemaAny = Nothing
        sequence = New System.Xml.Schema.XmlSchemaSequence()
        any = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = cmp.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = cmp.GetSchemaSerializable
        ' If the schema set already holds schemas for this namespace, each one is serialized and
        ' compared byte by byte with this set's schema, and an exact match returns without adding
        ' a duplicate.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim sch As System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schema As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schema.MoveNext
                    sch = CType(schema.Current, System.Xml.Schema.XmlSchema)
                    ' Truncating s2 clears the previous schema's bytes, so the length check
                    ' compares only the current candidate.
                    s2.SetLength(0)
                    sch.Write(s2)
                    ' Example: with s1 at 500 bytes and a 480-byte candidate, the candidate is
                    ' skipped; at 500 bytes, both streams advance together until a byte differs or
                    ' s1 ends.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While s1.Position <> s1.Length _
                                    AndAlso s1.ReadByte = s2.ReadByte

                        Loop
                        ' Reaching the end of s1 means every byte matched.
                        If s1.Position = s1.Length Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The Finally block closes both streams on every path, including the early Return
                ' inside the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when the namespace is absent or no candidate matched byte for byte.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub xCompaniesRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbxCompanies.clsDtxCompaniesRowChangeEventArgs)
End Class
