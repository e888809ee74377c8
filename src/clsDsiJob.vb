' A typed DataSet that holds one table named "iJob" of type clsDbiJob.clsDtiJob and keeps the
' dtiJob field pointing at it. A new instance builds the schema itself through InitClass. A
' deserialized one rebuilds it from the binary form or from an XML schema string and then loads
' the rows. InitVars re-binds the field from the Tables collection after deserialization, cloning,
' XML reading and any table or relation removal, so the field does not keep pointing at a table
' the DataSet no longer holds. GetTypedDataSetSchema publishes the schema into an XmlSchemaSet for
' tooling.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

Friend Class clsDsiJob
    Inherits DataSet


    ''' <summary>
    ''' Cached typed reference to the "iJob" table; it is Nothing whenever Tables has no table of
    ''' that name.
    ''' </summary>
    Private dtiJob As clsDbiJob.clsDtiJob

    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema


    <DebuggerStepThrough()> _
    Public Sub New()
        ' BeginInit/EndInit bracket InitClass; the handlers attached afterwards act only on
        ' removals, so the initial Add of the table leaves the field alone.
        MyBase.New()
        BeginInit()
        InitClass()
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        EndInit()
    End Sub

    <DebuggerStepThrough()> _
    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context, False)
        ' In binary form the base constructor has already restored the tables, so InitVars(False)
        ' only re-binds the field without calling the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            InitVars(False)
            Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' In XML form the schema arrives as a string stored under the "XmlSchema" key.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' The schema is read into a scratch DataSet and its iJob table is wrapped in the typed
        ' class. The DataSet-level settings are copied, and Merge with MissingSchemaAction.Add
        ' brings in any other tables or columns.
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New StringReader(strSchema)))
            If (Not (ds.Tables("iJob")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiJob.clsDtiJob(ds.Tables("iJob")))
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
            Me.ReadXmlSchema(New XmlTextReader(New StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iJob() As clsDbiJob.clsDtiJob
        Get
            Return Me.dtiJob
        End Get
    End Property

    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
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
    Public Overrides Function Clone() As DataSet
        ' The base Clone copies the schema into a new instance. InitVars points the clone's field
        ' at the clone's own table, and the mode is copied by hand because it lives in a private
        ' field.
        Dim cln As clsDsiJob = CType(MyBase.Clone, clsDsiJob)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Tables are rebuilt by InitClass, so the designer does not serialize them.
        Return False
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(reader As XmlReader)
        ' With an inline schema, Reset first clears the current tables so the typed table from the
        ' scratch DataSet is not added twice. Otherwise the XML is read against the existing
        ' schema.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iJob")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiJob.clsDtiJob(ds.Tables("iJob")))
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

    <DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As MemoryStream = New MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The stream is rewound so the schema reader starts at the first byte that was written.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function


    <DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <DebuggerStepThrough()> _
    Friend Sub InitVars(initTable As Boolean)
        ' If no table is named "iJob", the field becomes Nothing. A table of that name that is not
        ' a clsDtiJob makes the CType throw.
        Me.dtiJob = CType(MyBase.Tables("iJob"), clsDbiJob.clsDtiJob)
        If (initTable = True) Then
            If (Not Me.dtiJob Is Nothing) Then
                Me.dtiJob.InitVars()
            End If
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iJob"
        Me.Prefix = ""
        ' This namespace becomes the schema's target namespace, which GetTypedDataSetSchema uses
        ' to look for existing schemas.
        Me.Namespace = "http://tempuri.org/iJob.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtiJob = New clsDbiJob.clsDtiJob()
        MyBase.Tables.Add(Me.dtiJob)
    End Sub

    <DebuggerStepThrough()> _
    Private Function ShouldSerializeiJob() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> _
    Private Sub SchemaChanged(sender As Object, e As CollectionChangeEventArgs)
        ' Only removals re-bind; for example, removing the iJob table sets dtiJob to Nothing.
        If (e.Action = CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(xs As XmlSchemaSet) As XmlSchemaComplexType
        ' The returned type is a sequence holding xs:any in this DataSet's namespace. The schema
        ' itself is added to xs unless a byte-identical one is already registered under the same
        ' namespace.
        Dim ds As clsDsiJob = New clsDsiJob()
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
                    ' s2 is truncated and reused for each candidate schema.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Equal length is a cheap first test. The loop then stops at the end of s1 or
                    ' at the first differing byte; for example, with 100 bytes each and a mismatch
                    ' at byte 40, Position is 41, not 100, so the next candidate is tried.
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
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no identical schema exists, including when other schemas share the
        ' namespace but differ.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Handler signature for row-change events of the iJob table, carrying the typed event
    ''' arguments.
    ''' </summary>
    Public Delegate Sub iJobRowChangeEventHandler(sender As Object, e As clsDbiJob.clsDtiJobRowChangeEventArgs)

End Class
