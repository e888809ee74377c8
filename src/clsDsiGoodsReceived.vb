' Wraps the goods-received table in a DataSet that can be created fresh, deserialized from binary
' or XML, cloned, and described to an XmlSchemaSet. Every construction path points the
' dtiGoodsReceived field at the table named iGoodsReceived, either by creating it in InitClass or
' by looking it up in InitVars. Each path then subscribes SchemaChanged, so removing a table
' refreshes that field. Schema reads that embed the schema first load it into a scratch DataSet,
' copy its name, prefix, namespace, locale, case sensitivity and constraint setting, and then
' merge its tables in.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml


Friend Class clsDsiGoodsReceived
	Inherits DataSet

	''' <summary>
	''' Typed handle on the table held in Tables. InitClass and InitVars keep it in step, and the
	''' iGoodsReceived property returns it.
	''' </summary>
	Private dtiGoodsReceived As clsDbiGoodsReceived.clsDtiGoodsReceived
	
	''' <summary>
	''' Starts as IncludeSchema, so serialization carries the schema with the data unless the mode
	''' is changed.
	''' </summary>
	Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
	<System.Diagnostics.DebuggerStepThrough()>  _
	Public Sub New()
		MyBase.New
		' InitClass runs inside BeginInit/EndInit. The collection handlers are attached only
		' afterwards, so adding the table there does not reach SchemaChanged.
		BeginInit
		InitClass
		Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
		AddHandler Tables.CollectionChanged, schemaChangedHandler
		AddHandler Relations.CollectionChanged, schemaChangedHandler
		EndInit
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Sub New(ByVal info As  _
			SerializationInfo, ByVal context As StreamingContext)
		' In binary form the tables are already present once the base constructor returns, which
		' is why that branch only re-reads the field, passing false to skip the table-level step.
		MyBase.New(info, context, false)
		If (IsBinarySerialized(info, context) = true) Then
			InitVars(false)
			Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
			AddHandler Tables.CollectionChanged, schemaChangedHandler1
			AddHandler Relations.CollectionChanged, schemaChangedHandler1
			Return
		End If
		' On the XML path the schema travels as a string under the key XmlSchema.
		Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)),String)
		If (DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
			' A scratch DataSet parses the schema. If it has the iGoodsReceived table, a typed
			' copy is built from it, so the table in Tables is of the typed class before Merge
			' brings in the rest. MissingSchemaAction.Add lets any other tables join as well.
			Dim ds As DataSet = New DataSet
			ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
			If (Not (ds.Tables("iGoodsReceived")) Is Nothing) Then
				Tables.Add(New clsDbiGoodsReceived.clsDtiGoodsReceived(ds.Tables("iGoodsReceived")))
			End If
			Me.DataSetName = ds.DataSetName
			Me.Prefix = ds.Prefix
			Me.Namespace = ds.Namespace
			Me.Locale = ds.Locale
			Me.CaseSensitive = ds.CaseSensitive
			Me.EnforceConstraints = ds.EnforceConstraints
			Merge(ds, false, System.Data.MissingSchemaAction.Add)
			InitVars
		Else
			' Otherwise the schema is read straight into this DataSet.
			ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
		End If
		' Data is loaded only after the schema exists, because the values need columns to land in.
		GetSerializationData(info, context)
		Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
		AddHandler Tables.CollectionChanged, schemaChangedHandler
		AddHandler Relations.CollectionChanged, schemaChangedHandler
	End Sub
	
	<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content),  _
	System.ComponentModel.Browsable(false)>  _
	Public ReadOnly Property iGoodsReceived() As clsDbiGoodsReceived.clsDtiGoodsReceived
		Get
			Return Me.dtiGoodsReceived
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
	Public Shadows ReadOnly Property Tables() As DataTableCollection
		Get
			Return MyBase.Tables
		End Get
	End Property
	
	<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public Shadows ReadOnly Property Relations() As DataRelationCollection
		Get
			Return MyBase.Relations
		End Get
	End Property
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Sub InitializeDerivedDataSet()
		BeginInit
		InitClass
		EndInit
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Public Overrides Function Clone() As System.Data.DataSet
		' The base Clone copies the structure into a new instance of this class. InitVars rebinds
		' the copy's field to the copy's own table. The serialization mode is carried across
		' explicitly because it lives in a private field.
		Dim cln As clsDsiGoodsReceived = CType(MyBase.Clone,clsDsiGoodsReceived)
		cln.InitVars
		cln.SchemaSerializationMode = Me.SchemaSerializationMode
		Return cln
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function ShouldSerializeTables() As Boolean
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
		' Reset clears the existing tables and relations first, so the incoming schema does not
		' collide with the table that InitClass created.
		If (DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
			Me.Reset
			Dim ds As DataSet = New DataSet
			ds.ReadXml(reader)
			If (Not (ds.Tables("iGoodsReceived")) Is Nothing) Then
				Tables.Add(New clsDbiGoodsReceived.clsDtiGoodsReceived(ds.Tables("iGoodsReceived")))
			End If
			Me.DataSetName = ds.DataSetName
			Me.Prefix = ds.Prefix
			Me.Namespace = ds.Namespace
			Me.Locale = ds.Locale
			Me.CaseSensitive = ds.CaseSensitive
			Me.EnforceConstraints = ds.EnforceConstraints
			Merge(ds, false, System.Data.MissingSchemaAction.Add)
			InitVars
		Else
			' Without an embedded schema, the XML is read into the existing structure and the
			' field is then refreshed.
			ReadXml(reader)
			InitVars
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
		' The writer leaves the stream at its end, so the position must be rewound to 0 before
		' reading; otherwise the reader would find nothing.
		Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream
		WriteXmlSchema(New XmlTextWriter(stream, Nothing))
		stream.Position = 0
		Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Friend Overloads Sub InitVars()
		InitVars(true)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Friend Overloads Sub InitVars(ByVal initTable As Boolean)
		' The table is looked up by name on every call, so the field becomes Nothing if the table
		' has been removed. If a table of that name exists but is not the typed class, the cast
		' throws.
		Me.dtiGoodsReceived = CType(Tables("iGoodsReceived"),clsDbiGoodsReceived.clsDtiGoodsReceived)
		' Passing False skips the table-level InitVars. Only the binary deserialization
		' constructor passes it.
		If (initTable = true) Then
			If (Not (Me.dtiGoodsReceived) Is Nothing) Then
				Me.dtiGoodsReceived.InitVars
			End If
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub InitClass()
		' These settings are applied before the table is added. The namespace set here is also
		' what GetTypedDataSetSchema uses for its wildcard particle.
		Me.DataSetName = "iGoodsReceived"
		Me.Prefix = ""
		Me.Namespace = "http://tempuri.org/iGoodsReceived.xsd"
		Me.EnforceConstraints = true
		Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		Me.dtiGoodsReceived = New clsDbiGoodsReceived.clsDtiGoodsReceived
		Tables.Add(Me.dtiGoodsReceived)
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Function ShouldSerializeiGoodsReceived() As Boolean
		Return false
	End Function
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
		' Only removals matter. InitVars then finds no table and clears the field, so the property
		' stops returning a table that is no longer in the set.
		If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
			InitVars
		End If
	End Sub
	
	<System.Diagnostics.DebuggerStepThrough()>  _
	Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
		' A fresh instance supplies the namespace and schema. The returned complex type is a
		' sequence holding a single wildcard element in that namespace, and the full schema goes
		' into xs unless a matching one is already there.
		Dim ds As clsDsiGoodsReceived = New clsDsiGoodsReceived
		Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType
		Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence
		Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny
		any.Namespace = ds.Namespace
		sequence.Items.Add(any)
		type.Particle = sequence
		Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
		If xs.Contains(dsSchema.TargetNamespace) Then
			' Schemas already registered for the target namespace are written out and compared
			' byte for byte with this one. Lengths are compared first, so only candidates of the
			' same size are scanned.
			Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream
			Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream
			Try 
				Dim schema As System.Xml.Schema.XmlSchema = Nothing
				dsSchema.Write(s1)
				Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
				Do While schemas.MoveNext
					schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
					s2.SetLength(0)
					schema.Write(s2)
					If (s1.Length = s2.Length) Then
						s1.Position = 0
						s2.Position = 0
						
						Do While ((s1.Position <> s1.Length)  _
									AndAlso (s1.ReadByte = s2.ReadByte))
							
							
						Loop
						If (s1.Position = s1.Length) Then
							' A match means the schema is already in the set, so the type is
							' returned without adding the schema again.
							Return type
						End If
					End If
					
				Loop
			Finally
				' Both streams are closed whether the loop returns early on a match or runs out of
				' candidates.
				If (Not (s1) Is Nothing) Then
					s1.Close
				End If
				If (Not (s2) Is Nothing) Then
					s2.Close
				End If
			End Try
		End If
		' Reached when no matching schema was found, including when the namespace is not yet in
		' the set at all.
		xs.Add(dsSchema)
		Return type
	End Function
	
	''' <summary>
	''' Has the same signature as the table's handler delegate but is a distinct type. The table's
	''' typed events are declared with the nested delegate.
	''' </summary>
	Public Delegate Sub iGoodsReceivedRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiGoodsReceived.clsDtiGoodsReceivedRowChangeEventArgs)
	
End Class
