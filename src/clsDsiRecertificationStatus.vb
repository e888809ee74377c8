' Holds the typed table in a DataSet, keeps a typed reference to it, and refreshes that reference
' when a table is removed. The public constructor builds the schema through InitClass inside
' BeginInit/EndInit. The serialization constructor and ReadXmlSerializable rebuild from XML
' instead, either by copying the named table out of a temporary DataSet and merging, or by reading
' straight into this set. InitVars looks the table up by the name "iRecertificationStatus", which
' ties InitClass, deserialization and the property together. GetTypedDataSetSchema supplies the
' XML schema type and adds this set's schema to a schema set only if an identical one is not
' already there.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema


Friend Class clsDsiRecertificationStatus
    Inherits DataSet

#Region " Class Member Declarations "
    ''' <summary>
    ''' Set by InitClass and refreshed by InitVars. It is Nothing if the set holds no table with
    ''' that name.
    ''' </summary>
    Private dtiRecertificationStatus As clsDbiRecertificationStatus.clsDtiRecertificationStatus
    ''' <summary>
    ''' The overridden SchemaSerializationMode property below reads and writes only this field.
    ''' Clone copies it to the new set.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
#End Region


#Region " Class Constructor/Destructor "
    <System.Diagnostics.DebuggerStepThrough()> Public Sub New()
        ' BeginInit/EndInit bracket the schema build. The handlers are attached only after
        ' InitClass, so adding the table does not trigger SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedDelegate As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedDelegate
        AddHandler Me.Relations.CollectionChanged, schemaChangedDelegate
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context, False)

        ' On a binary stream, only the cached table reference is read again from the tables
        ' already present. InitVars(False) skips the table's own InitVars.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedDelegate1 As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedDelegate1
            AddHandler Me.Relations.CollectionChanged, schemaChangedDelegate1
            Return
        End If

        ' The schema arrives as a string stored under the key "XmlSchema".
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As New DataSet()
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            ' A null resolver and prohibited DTDs keep the schema text from pulling in external
            ' resources or DTD entities.
            schemaReader.XmlResolver = Nothing
            schemaReader.DtdProcessing = DtdProcessing.Prohibit
            ds.ReadXmlSchema(schemaReader)
            ' Only a table with exactly this name is wrapped in the typed class. Other schema
            ' items arrive through the Merge below, which uses MissingSchemaAction.Add.
            If (Not (ds.Tables("iRecertificationStatus")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRecertificationStatus.clsDtiRecertificationStatus(ds.Tables("iRecertificationStatus")))
            End If
            ' Set-level settings are copied before the merge, so the merged data follows the same
            ' locale, case rules and constraint checking.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            schemaReader.XmlResolver = Nothing
            schemaReader.DtdProcessing = DtdProcessing.Prohibit
            Me.ReadXmlSchema(schemaReader)
        End If
        ' Row data is loaded after the schema exists, so the columns are there to receive it.
        Me.GetSerializationData(info, context)

        ' The handlers are attached last, so the table additions above do not call SchemaChanged.
        Dim schemaChangedDelegate As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedDelegate
        AddHandler Me.Relations.CollectionChanged, schemaChangedDelegate
    End Sub
#End Region

#Region " Class Properties "
    ''' <summary>
    ''' Hidden from the property grid; Content visibility lets a designer serialize the table's
    ''' contents instead of the reference.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iRecertificationStatus() As clsDbiRecertificationStatus.clsDtiRecertificationStatus
        Get
            Return Me.dtiRecertificationStatus
        End Get
    End Property
#End Region

#Region " Handle the SchemaSerializationMode property "
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
   Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed only to hide Tables and Relations from designer serialization; both return the base
    ''' collections unchanged.
    ''' </summary>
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

#End Region

#Region " Class Methods "
    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Rebuilds the typed schema the same way as the public constructor, but attaches no
        ' SchemaChanged handlers.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base Clone creates an instance of this class with the same schema, so the cast
        ' holds. The clone's cached table field still has to be read again by InitVars.
        Dim cln As clsDsiRecertificationStatus = CType(MyBase.Clone, clsDsiRecertificationStatus)
        cln.InitVars()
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
        ' Takes the same two routes as the serialization constructor. With an embedded schema, the
        ' set is reset and refilled from a temporary DataSet; otherwise the XML is read straight
        ' into this set.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears all tables and relations, so the typed table is created afresh below.
            Me.Reset()
            Dim ds As New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iRecertificationStatus")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRecertificationStatus.clsDtiRecertificationStatus(ds.Tables("iRecertificationStatus")))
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
        Dim stream As New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Without rewinding, the reader would start at the end of the bytes just written.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The cast gives Nothing when no table has this name, which leaves the field Nothing.
        Me.dtiRecertificationStatus = CType(MyBase.Tables("iRecertificationStatus"), clsDbiRecertificationStatus.clsDtiRecertificationStatus)
        If (initTable = True) Then
            If (Not (Me.dtiRecertificationStatus) Is Nothing) Then
                Me.dtiRecertificationStatus.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' DataSetName becomes the root element name, and Namespace the XML namespace, when the set
        ' is written as XML.
        Me.DataSetName = "iRecertificationStatus"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iRecertificationStatus.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

        Me.dtiRecertificationStatus = New clsDbiRecertificationStatus.clsDtiRecertificationStatus()
        MyBase.Tables.Add(Me.dtiRecertificationStatus)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiRecertificationStatus() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled. A removed table would leave the field pointing at a detached
        ' table, so InitVars reads it again and gets Nothing if the table is gone.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim ds As New clsDsiRecertificationStatus()
        Dim type As New XmlSchemaComplexType()
        Dim sequence As New XmlSchemaSequence()
        Dim any As New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' Schemas already in xs for this namespace are compared byte for byte with this set's
        ' schema, and an identical one returns without adding. For example, a second call with the
        ' same xs finds the schema that the first call added.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As New System.IO.MemoryStream()
            Dim s2 As New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first, so schemas of a different size are skipped
                    ' without reading them.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Both streams advance while their bytes match, so reaching the end of s1
                        ' means every byte was equal.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The Finally block closes both streams, even when a match returns early.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when xs has no schema for the namespace or none that matches, so this set's
        ' schema is added.
        xs.Add(dsSchema)
        Return type
    End Function
#End Region

#Region " Delegate Declarations "
    ''' <summary>
    ''' Has the same signature as the table's handler delegate, declared at set level.
    ''' </summary>
    Public Delegate Sub iRecertificationStatusRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiRecertificationStatus.clsDtiRecertificationStatusRowChangeEventArgs)
#End Region
End Class
