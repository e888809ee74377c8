' A DataSet subclass that always holds one typed table named "iPreBuiltTransfer" and keeps a field
' pointing at it. The constructors, Clone and ReadXmlSerializable each build or load the tables,
' then call InitVars so the field points at whatever table now has that name. SchemaChanged calls
' InitVars again whenever a table or relation is removed. Deserialization reads either a binary
' payload or an XML schema followed by data. GetTypedDataSetSchema adds this DataSet's XML schema
' to a schema set once, skipping it when a byte-identical schema is already there.
Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiPreBuiltTransfer
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Cached reference to the table named "iPreBuiltTransfer" in Tables; InitVars rebinds it, and
    ''' it is Nothing when no table has that name.
    ''' </summary>
    Private dtiPreBuiltTransfer As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Sub New()
        MyBase.New
        ' InitClass runs between BeginInit and EndInit, so the table and settings are applied as
        ' one initialization.
        Me.BeginInit
        Me.InitClass
        ' One handler serves both collections; SchemaChanged reacts only to removals, which
        ' rebinds the cached table field.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' Passing false means the base constructor does not build the schema, so the steps below
        ' do it.
        MyBase.New(info, context, false)
        ' For binary data only the field is bound, with false so the table's own InitVars is
        ' skipped, and the handlers are attached before returning early.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' On the XML path the schema text is stored in the serialization info under the key
        ' "XmlSchema".
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))
        ' With IncludeSchema the schema is read into a scratch DataSet, the typed table is built
        ' from its table, settings are copied, and Merge with MissingSchemaAction.Add brings in
        ' any remaining schema items.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' If the schema has no such table, none is added and InitVars later leaves the field
            ' Nothing.
            If (Not (ds.Tables("iPreBuiltTransfer")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer(ds.Tables("iPreBuiltTransfer")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Under ExcludeSchema the schema text is read straight into this instance.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place, so the tables exist to receive it.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property iPreBuiltTransfer() As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        Get
            ' Can be Nothing after deserialization or removal of the table; see InitVars.
            Return Me.dtiPreBuiltTransfer
        End Get
    End Property
    
    <Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Shadowed only to hide the collection from designer serialization; it returns the
            ' base collection unchanged.
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Rebuilds the fixed table and settings through InitClass, the same steps as the
        ' parameterless constructor minus the handlers.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' InitVars binds the clone's field to the table in the clone's own Tables, and the
        ' serialization mode is copied by hand.
        Dim cln As clsDsiPreBuiltTransfer = CType(MyBase.Clone,clsDsiPreBuiltTransfer)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' False keeps the designer from writing out tables and relations, since InitClass defines
        ' them.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Same two paths as the deserialization constructor, but the reader supplies data as well;
        ' Reset empties this instance first so the added table does not clash by name.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iPreBuiltTransfer")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer(ds.Tables("iPreBuiltTransfer")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without an embedded schema, the XML is read into the existing tables and the field
            ' is then rebound.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' The stream is rewound after writing; otherwise XmlSchema.Read would start at the end and
        ' find nothing.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The lookup by name gives Nothing when no table has that name, and initTable False skips
        ' the table's own InitVars.
        Me.dtiPreBuiltTransfer = CType(MyBase.Tables("iPreBuiltTransfer"),clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer)
        If (initTable = true) Then
            If (Not (Me.dtiPreBuiltTransfer) Is Nothing) Then
                Me.dtiPreBuiltTransfer.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitClass()
        ' This Namespace value is also used as the wildcard namespace in GetTypedDataSetSchema.
        Me.DataSetName = "iPreBuiltTransfer"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iPreBuiltTransfer.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' The table created here is the one added, so the field and the collection share one
        ' object from the start.
        Me.dtiPreBuiltTransfer = New clsDbiPreBuiltTransfer.clsDtiPreBuiltTransfer
        MyBase.Tables.Add(Me.dtiPreBuiltTransfer)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Function ShouldSerializeiPreBuiltTransfer() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Additions are ignored; for example, after Tables.Remove of the table, InitVars sets the
        ' field to Nothing.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' A new instance supplies the schema exactly as InitClass builds it.
        Dim ds As clsDsiPreBuiltTransfer = New clsDsiPreBuiltTransfer
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        ' The returned type is a sequence holding one xs:any in this DataSet's namespace; the
        ' concrete schema goes into xs separately.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When xs already has schemas for this target namespace, each is written out and compared
        ' byte for byte with this one.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' s2 is truncated before each candidate, so one stream is reused for every
                    ' comparison.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Only schemas of equal length are compared; e.g. 812 bytes against 815 is
                    ' rejected without reading.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Stops at the first differing byte or at the end of s1; reaching the end
                        ' means every byte matched.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            ' An identical schema is already present, so it returns without adding
                            ' a copy; the Finally block still closes both streams.
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when no schema shares the namespace or none is byte-identical.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Signature for handlers of row change events raised with the table's row change arguments.
    ''' </summary>
    Public Delegate Sub iPreBuiltTransferRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiPreBuiltTransfer.clsDtiPreBuiltTransferRowChangeEventArgs)
End Class
