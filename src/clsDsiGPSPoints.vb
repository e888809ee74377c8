' Typed DataSet that holds the GPS points table from clsDbiGPSPoints under the name iGPSPoints and
' keeps a field pointing at it. After the set of tables is built or replaced, InitVars finds that
' table in Tables by name, points the field at it and, by default, rebinds the table's cached
' columns. A handler on the Tables and Relations collections runs InitVars again whenever an item
' is removed. SchemaSerializationMode decides whether deserialization and XML reading rebuild the
' table from an embedded schema. GetSchemaSerializable and GetTypedDataSetSchema expose this set's
' XSD for XML serialization.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml

Friend Class clsDsiGPSPoints
    Inherits System.Data.DataSet
    
    ''' <summary>
    ''' Cached typed table; InitVars sets it to Nothing whenever Tables has no table named
    ''' iGPSPoints.
    ''' </summary>
    Private dtiGPSPoints As clsDbiGPSPoints.clsDtiGPSPoints
    
    ''' <summary>
    ''' The IncludeSchema default means serialized forms carry the XSD, so deserialization rebuilds
    ''' the table from it.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit wrap InitClass, and the handlers are attached after InitClass, so
        ' they only see later changes to Tables and Relations.
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Passing false stops the base constructor from building the schema, which leaves that
        ' work to this constructor.
        MyBase.New(info, context, false)
        ' In binary form only the field is rebound, with InitVars(false) leaving the table's
        ' column fields as they are, and the handlers are attached before the early return.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' In XML form the schema string stored under XmlSchema drives the rebuild.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)),String)
        ' With IncludeSchema the schema is read into a plain DataSet. Its iGPSPoints table, if
        ' present, is wrapped in the typed table so rows get the typed classes. The plain set's
        ' settings are copied, and Merge with MissingSchemaAction.Add brings in any other tables
        ' or columns the schema defines.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iGPSPoints")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiGPSPoints.clsDtiGPSPoints(ds.Tables("iGPSPoints")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' With ExcludeSchema the schema is applied to this instance directly.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Rows are loaded only after the schema is in place, because GetSerializationData fills
        ' the tables that already exist.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <System.ComponentModel.Browsable(false),  _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property iGPSPoints() As clsDbiGPSPoints.clsDtiGPSPoints
        Get
            Return Me.dtiGPSPoints
        End Get
    End Property
    
    <System.ComponentModel.BrowsableAttribute(true),  _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base Clone copies the schema into a new instance, so the field is rebound to the
        ' clone's table and the serialization mode is copied explicitly.
        Dim cln As clsDsiGPSPoints = CType(MyBase.Clone,clsDsiGPSPoints)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iGPSPoints")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiGPSPoints.clsDtiGPSPoints(ds.Tables("iGPSPoints")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' The schema is written to memory and rewound to position 0; without the rewind the reader
        ' would start at the end and find nothing. It is then parsed back as an XmlSchema object.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' CType of a missing table yields Nothing, so the field is cleared instead of failing when
        ' the table has been removed.
        Me.dtiGPSPoints = CType(MyBase.Tables("iGPSPoints"),clsDbiGPSPoints.clsDtiGPSPoints)
        If (initTable = true) Then
            If (Not (Me.dtiGPSPoints) Is Nothing) Then
                Me.dtiGPSPoints.InitVars
            End If
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitClass()
        Me.DataSetName = "iGPSPoints"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iGPSPoints.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiGPSPoints = New clsDbiGPSPoints.clsDtiGPSPoints()
        MyBase.Tables.Add(Me.dtiGPSPoints)
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Function ShouldSerializeiGPSPoints() As Boolean
        Return false
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled here: InitVars then clears the field if the iGPSPoints table
        ' was the one removed.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <System.Diagnostics.DebuggerStepThrough()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiGPSPoints = New clsDsiGPSPoints()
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
                ' Each stored schema under that namespace is written to s2 and compared with s1,
                ' and a different length moves straight to the next schema.
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        ' With equal lengths both streams are rewound and bytes are read in pairs
                        ' while they agree. If s1 has been read to its end, the schema counts as
                        ' already present and type is returned without adding anything.
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' Closes both memory streams on every path, including the early Return.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when no stored schema passed the comparison, so this set's schema is registered
        ' here.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Delegate declared at the DataSet level with the same signature as the table's own handler
    ''' delegate.
    ''' </summary>
    Public Delegate Sub iGPSPointsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiGPSPoints.clsDtiGPSPointsRowChangeEventArgs)
    
End Class
