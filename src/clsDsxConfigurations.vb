' Defines a typed ADO.NET DataSet holding one table of string key, value and PC entries. The typed
' table, typed row and row-event argument class are nested in clsDbxConfigurations.
' clsDsxConfigurations creates and registers the table, caches it in a field, and re-reads that
' field by table name after cloning, deserializing, reading XML or removing a table. The typed
' table keeps three DataColumn fields, and the row properties read their columns through that
' table. InitVars must therefore run after any operation that replaces the column objects. Row
' change and delete notifications from the base DataTable are re-raised as typed events carrying
' the typed row.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Schema

Partial Friend NotInheritable Class clsDbxConfigurations

	Partial Friend Class clsDtxConfigurations
		Inherits TypedTableBase(Of clsDrxConfigurations)

		''' <summary>
		''' Cached references to the three columns, set by InitClass when the columns are built and
		''' by InitVars, by name, after cloning.
		''' </summary>
		Private m_dcConfigurationKey As DataColumn
		Private m_dcConfigurationValue As DataColumn
		Private m_dcConfigurationPC As DataColumn

		''' <summary>
		''' Typed counterparts of the base row events, raised from the On... overrides below after
		''' the base handlers have run.
		''' </summary>
		Public Event xConfigurationsRowChanging As xConfigurationsRowChangeEventHandler
		Public Event xConfigurationsRowChanged As xConfigurationsRowChangeEventHandler
		Public Event xConfigurationsRowDeleting As xConfigurationsRowChangeEventHandler
		Public Event xConfigurationsRowDeleted As xConfigurationsRowChangeEventHandler

		Public Delegate Sub xConfigurationsRowChangeEventHandler(sender As Object, e As clsDtxConfigurationsRowChangeEventArgs)

		Public Sub AddxConfigurationsRow(ByVal row As clsDrxConfigurations)
			Rows.Add(row)
		End Sub

		''' <summary>
		''' Builds a detached row via NewRow and fills it by position, so the arguments must follow
		''' the column order Key, Value, PC set in InitClass; the row is already in Rows when it is
		''' returned.
		''' </summary>
		Public Function AddxConfigurationsRow(ConfigurationKey As String, ConfigurationValue As String, ConfigurationPC As String) As clsDrxConfigurations
			Dim rowxConfigurationsRow As clsDrxConfigurations = DirectCast(NewRow(), clsDrxConfigurations)
            Dim columnValuesArray As Object() = New Object() {ConfigurationKey, ConfigurationValue, ConfigurationPC}

            rowxConfigurationsRow.ItemArray = columnValuesArray
            Rows.Add(rowxConfigurationsRow)
			Return rowxConfigurationsRow
		End Function

		''' <summary>
		''' MyBase.Clone creates the copy through CreateInstance and copies the columns, but the
		''' copy's column fields are still unset, so InitVars rebinds them by name.
		''' </summary>
		Public Overrides Function Clone() As DataTable
			Dim cln As clsDtxConfigurations = DirectCast(MyBase.Clone(), clsDtxConfigurations)
			cln.InitVars()
			Return cln
		End Function

		''' <summary>
		''' Lets base cloning and copying produce this typed table instead of a plain DataTable.
		''' </summary>
		Protected Overrides Function CreateInstance() As DataTable
			Return New clsDtxConfigurations()
		End Function

		''' <summary>
		''' Looks the columns up by name; a missing column leaves its field Nothing instead of
		''' throwing.
		''' </summary>
		Friend Sub InitVars()
			m_dcConfigurationKey = Columns("ConfigurationKey")
			m_dcConfigurationValue = Columns("ConfigurationValue")
			m_dcConfigurationPC = Columns("ConfigurationPC")
		End Sub

		''' <summary>
		''' Creates the three string columns, each rejecting DBNull once the row is in the table, in
		''' the order Key, Value, PC that AddxConfigurationsRow relies on.
		''' </summary>
		Private Sub InitClass()
			m_dcConfigurationKey = New DataColumn("ConfigurationKey", GetType(String), Nothing, MappingType.Element)
			m_dcConfigurationKey.AllowDBNull = False
			Columns.Add(m_dcConfigurationKey)
			m_dcConfigurationValue = New DataColumn("ConfigurationValue", GetType(String), Nothing, MappingType.Element)
			m_dcConfigurationValue.AllowDBNull = False
			Columns.Add(m_dcConfigurationValue)
			m_dcConfigurationPC = New DataColumn("ConfigurationPC", GetType(String), Nothing, MappingType.Element)
			m_dcConfigurationPC.AllowDBNull = False
			Columns.Add(m_dcConfigurationPC)
		End Sub

		Public Function NewxConfigurationsRow() As clsDrxConfigurations
			Return DirectCast(NewRow(), clsDrxConfigurations)
		End Function

		''' <summary>
		''' Called by NewRow, so every row of this table is a clsDrxConfigurations, which is what
		''' lets the DirectCast calls in NewxConfigurationsRow and the event overrides succeed.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
			Return New clsDrxConfigurations(builder)
		End Function

		Protected Overrides Function GetRowType() As System.Type
			Return GetType(clsDrxConfigurations)
		End Function

		Protected Overrides Sub OnRowChanged(e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			' The base handler runs first, and the typed event args are only built when the typed
			' event has subscribers.
			If Not (xConfigurationsRowChangedEvent Is Nothing) Then RaiseEvent xConfigurationsRowChanged(Me, New clsDtxConfigurationsRowChangeEventArgs(DirectCast(e.Row, clsDrxConfigurations), e.Action))
		End Sub

		Protected Overrides Sub OnRowChanging(e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If Not (xConfigurationsRowChangingEvent Is Nothing) Then RaiseEvent xConfigurationsRowChanging(Me, New clsDtxConfigurationsRowChangeEventArgs(DirectCast(e.Row, clsDrxConfigurations), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleted(e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If Not (xConfigurationsRowDeletedEvent Is Nothing) Then RaiseEvent xConfigurationsRowDeleted(Me, New clsDtxConfigurationsRowChangeEventArgs(DirectCast(e.Row, clsDrxConfigurations), e.Action))
		End Sub

		Protected Overrides Sub OnRowDeleting(e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If Not (xConfigurationsRowDeletingEvent Is Nothing) Then RaiseEvent xConfigurationsRowDeleting(Me, New clsDtxConfigurationsRowChangeEventArgs(DirectCast(e.Row, clsDrxConfigurations), e.Action))
		End Sub

		''' <summary>
		''' Rows.Remove detaches the row at once rather than only marking it Deleted.
		''' </summary>
		Public Sub RemovexConfigurationsRow(ByVal row As clsDrxConfigurations)
			Rows.Remove(row)
		End Sub

	End Class

	Friend Class clsDrxConfigurations
		Inherits DataRow

		''' <summary>
		''' Owning typed table, captured once at construction so the properties can reach its column
		''' fields.
		''' </summary>
		Private m_dtxConfigurations As clsDtxConfigurations

		Friend Sub New(ByVal rb As DataRowBuilder)
			MyBase.New(rb)

			m_dtxConfigurations = DirectCast(Table, clsDtxConfigurations)
		End Sub

		Public Property ConfigurationKey() As String
			Get
				' CStr raises InvalidCastException if the cell holds DBNull, for example a row
				' from NewxConfigurationsRow whose key has not been set yet.
				Return CStr(Me(m_dtxConfigurations.ConfigurationKeyColumn))
			End Get
			Set(value As String)
				Me(m_dtxConfigurations.ConfigurationKeyColumn) = value
			End Set
		End Property

		Public Property ConfigurationValue() As String
			Get
				Return CStr(Me(m_dtxConfigurations.ConfigurationValueColumn))
			End Get
			Set(value As String)
				Me(m_dtxConfigurations.ConfigurationValueColumn) = value
			End Set
		End Property

		Public Property ConfigurationPC() As String
			Get
				Return CStr(Me(m_dtxConfigurations.ConfigurationPCColumn))
			End Get
			Set(value As String)
				Me(m_dtxConfigurations.ConfigurationPCColumn) = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Immutable pair of the affected typed row and its DataRowAction, passed to the typed row
	''' events.
	''' </summary>
	Friend Class clsDtxConfigurationsRowChangeEventArgs
		Inherits EventArgs

		Private eventRow As clsDrxConfigurations
		Private eventAction As DataRowAction

		Public Sub New(ByVal row As clsDrxConfigurations, ByVal action As DataRowAction)
			MyBase.New()
			eventRow = row
			eventAction = action
		End Sub

		Public ReadOnly Property Row() As clsDrxConfigurations
			Get
				Return eventRow
			End Get
		End Property

		Public ReadOnly Property Action() As DataRowAction
			Get
				Return eventAction
			End Get
		End Property

	End Class

End Class

Friend Class clsDsxConfigurations
	Inherits DataSet

    Private dtxConfigurations As clsDbxConfigurations.clsDtxConfigurations

	''' <summary>
	''' Defaults to IncludeSchema; Clone copies the current value onto the clone.
	''' </summary>
	Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

	<System.Diagnostics.DebuggerStepThrough()> _
	Public Sub New()
		MyBase.New()
		' BeginInit and EndInit bracket InitClass. The SchemaChanged handler is attached only
		' afterwards, so adding the table in InitClass does not trigger it.
		BeginInit()
		InitClass()
		Dim schemaChangedHandler As New CollectionChangeEventHandler(AddressOf SchemaChanged)
		AddHandler Tables.CollectionChanged, schemaChangedHandler
		AddHandler Relations.CollectionChanged, schemaChangedHandler
		EndInit()
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
		MyBase.New(info, context, False)
		' In binary form only the table field is rebound, because InitVars(False) leaves the
		' table's column fields untouched, and the handler is attached before the early return.
		If (IsBinarySerialized(info, context) = True) Then
			InitVars(False)
			Dim schemaChangedHandler1 As New CollectionChangeEventHandler(AddressOf SchemaChanged)
			AddHandler Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' XML path: the schema arrives as a string. With IncludeSchema it is loaded into a scratch
        ' DataSet, and the scratch table is wrapped in the typed table before Merge, so Merge
        ' reuses the typed table instead of adding a plain one.
        Dim strSchema As String = CStr(info.GetValue("XmlSchema", GetType(String)))
        If (DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As New DataSet()
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            ' Clearing XmlResolver keeps the reader from fetching external resources referenced by
            ' the schema text.
            schemaReader.XmlResolver = Nothing
            ds.ReadXmlSchema(schemaReader)
            If (Not (ds.Tables("xConfigurations")) Is Nothing) Then
                Tables.Add(New clsDbxConfigurations.clsDtxConfigurations(ds.Tables("xConfigurations")))
            End If
            DataSetName = ds.DataSetName
            Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Locale = ds.Locale
            CaseSensitive = ds.CaseSensitive
            EnforceConstraints = ds.EnforceConstraints
            Merge(ds, False, System.Data.MissingSchemaAction.Add)
            InitVars()
        Else
            Dim schemaReader As New XmlTextReader(New System.IO.StringReader(strSchema))
            schemaReader.XmlResolver = Nothing
            ReadXmlSchema(schemaReader)
        End If
        ' Data is loaded only after the schema exists. The handler is attached last, so none of
        ' the table additions above reach SchemaChanged.
        GetSerializationData(info, context)
        Dim schemaChangedHandler As New CollectionChangeEventHandler(AddressOf SchemaChanged)
        AddHandler Tables.CollectionChanged, schemaChangedHandler
        AddHandler Relations.CollectionChanged, schemaChangedHandler
    End Sub

	<System.ComponentModel.Browsable(False), _
	System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
	Public ReadOnly Property xConfigurations() As clsDbxConfigurations.clsDtxConfigurations
		Get
			Return dtxConfigurations
		End Get
	End Property

	<System.ComponentModel.BrowsableAttribute(True), _
	System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
	Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
		Get
			Return Me._schemaSerializationMode
		End Get
		Set(value As System.Data.SchemaSerializationMode)
			Me._schemaSerializationMode = value
		End Set
	End Property

	<DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public Shadows ReadOnly Property Tables() As DataTableCollection
		Get
			Return MyBase.Tables
		End Get
	End Property

	<DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
	Public Shadows ReadOnly Property Relations() As DataRelationCollection
		Get
			Return MyBase.Relations
		End Get
	End Property

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub InitializeDerivedDataSet()
		' Rebuilds the schema the same way as the public constructor, but without attaching
		' SchemaChanged.
		BeginInit()
		InitClass()
		EndInit()
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Public Overrides Function Clone() As DataSet
		Dim cln As clsDsxConfigurations = DirectCast(MyBase.Clone, clsDsxConfigurations)
		' The cloned DataSet's table field is unset until InitVars rebinds it to the clone's own
		' table.
		cln.InitVars()
		cln.SchemaSerializationMode = Me.SchemaSerializationMode
		Return cln
	End Function

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function ShouldSerializeTables() As Boolean
		' Returning False keeps designers from serializing Tables and Relations, which InitClass
		' recreates.
		Return False
	End Function

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function ShouldSerializeRelations() As Boolean
		Return False
	End Function

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
		If (DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
			' Reset empties the DataSet so that the incoming schema replaces the one built by
			' InitClass; the remaining steps mirror the XML path of the serialization constructor.
			Reset()
			Dim ds As New DataSet()
			ds.ReadXml(reader)
			If (Not (ds.Tables("xConfigurations")) Is Nothing) Then
				Tables.Add(New clsDbxConfigurations.clsDtxConfigurations(ds.Tables("xConfigurations")))
			End If
			DataSetName = ds.DataSetName
			Prefix = ds.Prefix
			Me.Namespace = ds.Namespace
			Locale = ds.Locale
			CaseSensitive = ds.CaseSensitive
			EnforceConstraints = ds.EnforceConstraints
			Merge(ds, False, System.Data.MissingSchemaAction.Add)
			InitVars()
		Else
			' In the other mode the XML is read straight into the existing schema, and the cached
			' fields are then refreshed.
			ReadXml(reader)
			InitVars()
		End If
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Protected Overrides Function GetSchemaSerializable() As XmlSchema
		Dim stream As New System.IO.MemoryStream()
		WriteXmlSchema(New XmlTextWriter(stream, Nothing))
		' Rewinding is needed because WriteXmlSchema leaves the stream at its end, where
		' XmlSchema.Read would find nothing.
		stream.Position = 0
		Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
	End Function

	<System.Diagnostics.DebuggerStepThrough()> _
	Friend Sub InitVars()
		InitVars(True)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Friend Sub InitVars(ByVal initTable As Boolean)
		' DirectCast on Nothing yields Nothing, so a missing table leaves the field Nothing, while
		' a same-named table that is not typed raises InvalidCastException; initTable False skips
		' rebinding the column fields.
		dtxConfigurations = DirectCast(Tables("xConfigurations"), clsDbxConfigurations.clsDtxConfigurations)
		If (initTable = True) Then
			If (Not (dtxConfigurations) Is Nothing) Then
				dtxConfigurations.InitVars()
			End If
		End If
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitClass()
		' These names become the dataset element and target namespace of the written schema, which
		' GetTypedDataSetSchema uses to find matching schemas in a set.
		DataSetName = "xConfigurations"
		Prefix = ""
		Me.Namespace = "http://tempuri.org/xConfigurations.xsd"
		EnforceConstraints = True
		SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
		dtxConfigurations = New clsDbxConfigurations.clsDtxConfigurations()
        Tables.Add(dtxConfigurations)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Function ShouldSerializexConfigurations() As Boolean
		Return False
	End Function

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub SchemaChanged(ByVal sender As Object, ByVal e As CollectionChangeEventArgs)
		' Only removals matter: re-running InitVars sets the table field to Nothing once the
		' xConfigurations table is gone, and Add or Refresh actions are ignored.
		If (e.Action = CollectionChangeAction.Remove) Then
			InitVars()
		End If
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
		Dim ds As New clsDsxConfigurations()
		Dim type As New XmlSchemaComplexType()
		Dim sequence As New XmlSchemaSequence()
        Dim any As New XmlSchemaAny With {
            .Namespace = ds.Namespace
        }
        sequence.Items.Add(any)
		type.Particle = sequence
		Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        ' Schemas are compared by their serialized bytes. s1 holds this schema, s2 is refilled for
        ' each existing schema with the same target namespace, and only equal lengths reach the
        ' byte loop.
        If (xs.Contains(dsSchema.TargetNamespace) = True) Then
            Dim s1 As New System.IO.MemoryStream()
            Dim s2 As New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext()
                    schema = CType(schemas.Current, XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Reads both streams in step until a byte pair differs or s1 runs out; for
                        ' example, two 500-byte schemas equal throughout leave s1.Position at 500.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' Reaching the end of s1 counts as a match, so the type is returned
                        ' without adding a duplicate schema.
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
        ' Reached when the namespace is absent or no stored schema matched, so this schema is
        ' added.
        xs.Add(dsSchema)
        Return type
    End Function

	''' <summary>
	''' Handler signature taking the typed row-change event args defined in clsDbxConfigurations.
	''' </summary>
	Public Delegate Sub xConfigurationsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbxConfigurations.clsDtxConfigurationsRowChangeEventArgs)
End Class
