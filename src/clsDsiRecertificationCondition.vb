' Typed DataSet holding one typed recertification-condition table, with a private field pointing
' at it. InitClass sets the field directly, while the deserialization, XML-read and Clone paths
' find the table in Tables and bind the field through InitVars. A handler on the Tables and
' Relations collections rebinds the field whenever something is removed. When a serialized schema
' is included, a plain DataSet is built from it first, and its table is wrapped in the typed table
' class before the rest is merged in. GetSchemaSerializable and GetTypedDataSetSchema expose the
' schema for XML serialization.
Imports System.Xml

Friend Class clsDsiRecertificationCondition
    Inherits DataSet


    ''' <summary>
    ''' Cached typed table. It is Nothing whenever Tables holds no table under the looked-up name,
    ''' for example right after Reset.
    ''' </summary>
    Private dtiRecertificationCondition As clsDbiRecertificationCondition.clsDtiRecertificationCondition

    ''' <summary>
    ''' Kept in a private field rather than in the schema, which is why Clone copies it explicitly.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' One handler serves both collections and acts only on removals, keeping the cached field
        ' in step with Tables.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' False stops the base constructor from building the schema itself, leaving this
        ' constructor to choose between the binary and XML paths.
        MyBase.New(info, context, False)
        ' The binary branch never reads the XML schema. It only rebinds the field, with
        ' InitVars(False) skipping the table's own InitVars, and returns after attaching the
        ' handler.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            Dim schemaReader As XmlTextReader = New XmlTextReader(New System.IO.StringReader(strSchema))
            ' Clearing XmlResolver keeps the reader from fetching external resources that the
            ' schema text refers to.
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)
            ' Wrapping the plain table in the typed class before Merge makes the typed table the
            ' merge target. Merge matches tables by name, so InitVars later finds the typed
            ' instance and its cast holds.
            If Not (ds.Tables("iRecertificationCondition") Is Nothing) Then
                Me.Tables.Add(New clsDbiRecertificationCondition.clsDtiRecertificationCondition(ds.Tables("iRecertificationCondition")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            ' Settings are copied before Merge, so the merge runs under the source's case and
            ' constraint rules.
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Dim schemaReader As XmlTextReader = New XmlTextReader(New System.IO.StringReader(strSchema))
            schemaReader.XmlResolver = Nothing
            Me.ReadXmlSchema(schemaReader)
        End If
        ' Rows are loaded only after the schema is in place, on both branches.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = New System.ComponentModel.CollectionChangeEventHandler(AddressOf Me.SchemaChanged)
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iRecertificationCondition() As clsDbiRecertificationCondition.clsDtiRecertificationCondition
        Get
            Return Me.dtiRecertificationCondition
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal Value As SchemaSerializationMode)
            Me._schemaSerializationMode = Value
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
        ' Same BeginInit, InitClass, EndInit sequence as the default constructor, but without
        ' attaching the schema-change handler.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base Clone produces an instance of this type, so the cast holds. InitVars then binds
        ' the clone's field to the table in the clone's own Tables.
        Dim cln As clsDsiRecertificationCondition = CType(MyBase.Clone, clsDsiRecertificationCondition)
        cln.InitVars()
        ' The mode lives outside the schema, so without this the clone would keep its default of
        ' IncludeSchema.
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset empties Tables first. The removal fires SchemaChanged, which sets the field to
            ' Nothing until InitVars runs below.
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ' Unlike the constructor, this path reads the whole document, schema and data, into
            ' the plain DataSet before merging.
            ds.ReadXml(reader)
            If Not (ds.Tables("iRecertificationCondition") Is Nothing) Then
                Me.Tables.Add(New clsDbiRecertificationCondition.clsDtiRecertificationCondition(ds.Tables("iRecertificationCondition")))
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
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' The schema is written into memory and the stream is rewound to 0 before reading it back.
        ' Without the rewind the reader would start at the end.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Tables returns Nothing for a missing name and CType passes Nothing through, so the field
        ' becomes Nothing. A table under that name that is not the typed class makes the cast
        ' throw InvalidCastException.
        Me.dtiRecertificationCondition = CType(Me.Tables("iRecertificationCondition"), clsDbiRecertificationCondition.clsDtiRecertificationCondition)
        If (initTable = True) Then
            If Not (Me.dtiRecertificationCondition Is Nothing) Then
                Me.dtiRecertificationCondition.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iRecertificationCondition"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iRecertificationCondition.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' The field is assigned here directly rather than looked up through InitVars.
        Me.dtiRecertificationCondition = New clsDbiRecertificationCondition.clsDtiRecertificationCondition()
        Me.Tables.Add(Me.dtiRecertificationCondition)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiRecertificationCondition() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled; an added table is not picked up until some other path calls
        ' InitVars.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        ' A throwaway instance is built only to supply the namespace and the schema.
        Dim ds As clsDsiRecertificationCondition = New clsDsiRecertificationCondition()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        ' The returned type describes the dataset as a sequence that may hold any element from the
        ' dataset's namespace.
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' The dataset schema is added to the set unless a schema with the same target namespace is
        ' already present and serializes to exactly the same bytes.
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
                    ' Lengths are compared first, and only equal lengths go on to a byte-by-byte
                    ' check that stops at the first unequal pair. With two 120-byte schemas
                    ' differing at the 40th byte, s1 ends at position 40, short of 120, so the
                    ' next schema is tried. Reaching 120 means every byte matched, and the
                    ' existing schema is kept.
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
        ' Reached when no identical schema was found, including when the namespace is present but
        ' with different content.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' A dataset-level delegate with the same signature as the one nested in the table; the table's
    ''' events are declared with the nested one.
    ''' </summary>
    Public Delegate Sub iRecertificationConditionRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiRecertificationCondition.clsDtiRecertificationConditionRowChangeEventArgs)

End Class
