' A typed DataSet that holds one table of key, value and date rows, with a nested table class and
' row class that give strongly typed access to them. The constructors and InitClass build that
' table and register SchemaChanged, so that removing tables or relations refreshes the cached
' table reference. Loading from binary data, from SerializationInfo carrying an XML schema, or
' from XML brings the incoming table into this dataset, then calls InitVars to rebind the cached
' table and its column fields. The table wraps each base row event in a typed event, and each row
' reads and writes its three fields through the table's column objects.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Friend Class clsDsxLicenseServer
    Inherits DataSet

    ''' <summary>
    ''' Cached reference to the table named "xLicenseServer". InitClass and InitVars reassign it,
    ''' and it becomes Nothing when no table of that name remains in Tables.
    ''' </summary>
    Private dtxLicenseServer As clsDbxLicenseServer.clsDtxLicenseServer

    ''' <summary>
    ''' Backs the SchemaSerializationMode override. It starts as IncludeSchema, and Clone copies it
    ''' to the new instance.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket the creation of the table. The handlers are attached
        ' before EndInit, so any later removal of a table or relation rebinds the cache.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        ' Passing False keeps the base from building the schema itself, because this constructor
        ' reads the schema below.
        MyBase.New(info, context, False)
        ' Binary data already restores the tables in the base, so only the cached table field
        ' needs rebinding. InitVars(False) skips reinitializing the table's column fields.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema arrives as an XML string under the "XmlSchema" entry.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With IncludeSchema, the schema is loaded into a plain DataSet, its "xLicenseServer"
        ' table is added as the typed class, the dataset-level settings are copied, and a merge
        ' adds any other tables through MissingSchemaAction.Add. Otherwise the schema is read
        ' straight into this dataset.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New Xml.XmlTextReader(New IO.StringReader(strSchema)))
            If (Not (ds.Tables("xLicenseServer")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxLicenseServer.clsDtxLicenseServer(ds.Tables("xLicenseServer")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Xml.XmlTextReader(New IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place, so the values land in existing
        ' columns.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property xLicenseServer() As clsDbxLicenseServer.clsDtxLicenseServer
        Get
            ' Returns Nothing after the table has been removed, because SchemaChanged then rebinds
            ' this field through InitVars.
            Return Me.dtxLicenseServer
        End Get
    End Property

    <Browsable(True)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed with Hidden visibility so designers do not serialize the collection.
    ''' ShouldSerializeTables also returns False.
    ''' </summary>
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
        ' Rebuilds the default table through InitClass inside BeginInit and EndInit, the same
        ' sequence as the public constructor but without registering handlers.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <DebuggerStepThrough()> _
    Public Overrides Function Clone() As DataSet
        ' InitVars rebinds the clone's cached table and column fields to the clone's own table.
        Dim cln As clsDsxLicenseServer = CType(MyBase.Clone, clsDsxLicenseServer)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Xml.XmlReader)
        ' Reset clears the existing tables first, so the incoming table replaces the default one
        ' instead of clashing with its name.
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("xLicenseServer")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxLicenseServer.clsDtxLicenseServer(ds.Tables("xLicenseServer")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an embedded schema, the XML is read into the current schema, and InitVars
            ' then rebinds the fields.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Xml.Schema.XmlSchema
        ' The schema is written to memory and the stream is rewound to position 0 before parsing.
        ' Otherwise the reader would start at the end of the stream.
        Dim stream As IO.MemoryStream = New IO.MemoryStream()
        Me.WriteXmlSchema(New Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Xml.Schema.XmlSchema.Read(New Xml.XmlTextReader(stream), Nothing)
    End Function

    <DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.InitVars(True)
    End Sub

    <DebuggerStepThrough()> _
    Friend Sub InitVars(ByVal initTable As Boolean)
        ' The table is looked up by name. CType yields Nothing when no such table exists, and
        ' throws InvalidCastException when a table of that name is not the typed class.
        Me.dtxLicenseServer = CType(MyBase.Tables("xLicenseServer"), clsDbxLicenseServer.clsDtxLicenseServer)
        ' Callers pass False when only the table reference needs refreshing and the column fields
        ' stay as they are.
        If (initTable = True) Then
            If (Not (Me.dtxLicenseServer) Is Nothing) Then
                Me.dtxLicenseServer.InitVars()
            End If
        End If
    End Sub

    <DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The dataset name set here, together with the table name, must match the names that
        ' ReadXmlSerializable and the deserialization constructor look up.
        Me.DataSetName = "xLicenseServer"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xLicenseServer.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtxLicenseServer = New clsDbxLicenseServer.clsDtxLicenseServer()
        MyBase.Tables.Add(Me.dtxLicenseServer)
    End Sub

    <DebuggerStepThrough()> _
    Private Function ShouldSerializexLicenseServer() As Boolean
        Return False
    End Function

    <DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals trigger a rebind. Additions leave the cached field unchanged.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Xml.Schema.XmlSchemaSet) As Xml.Schema.XmlSchemaComplexType
        ' A fresh instance supplies the namespace and the schema. The returned type is a sequence
        ' holding one xs:any element in that namespace.
        Dim ds As clsDsxLicenseServer = New clsDsxLicenseServer()
        Dim type As Xml.Schema.XmlSchemaComplexType = New Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Xml.Schema.XmlSchemaSequence = New Xml.Schema.XmlSchemaSequence()
        Dim any As Xml.Schema.XmlSchemaAny = New Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When the set already has schemas for this namespace, each is serialized and compared
        ' byte for byte with this dataset's schema. An identical match returns the type without
        ' adding a duplicate.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As IO.MemoryStream = New IO.MemoryStream()
            Dim s2 As IO.MemoryStream = New IO.MemoryStream()
            Try
                Dim schema As Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Xml.Schema.XmlSchemaObjectCollection = xs.Schemas(dsSchema.TargetNamespace)
                Dim schemasEnum As IEnumerator = schemas.GetEnumerator
                Do While schemasEnum.MoveNext
                    schema = CType(schemasEnum.Current, Xml.Schema.XmlSchema)
                    ' s2 is reused for every candidate. SetLength(0) drops the previous
                    ' candidate's bytes before the next one is written.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' The lengths must be equal before the byte scan. The scan stops after the
                    ' first differing byte. For example, with two 120-byte schemas that first
                    ' differ at index 49, the loop ends at Position 50, which is not 120, so the
                    ' next candidate is tried.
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
        ' Reached when no identical schema was found, including the case where the namespace was
        ' absent from the set.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub xLicenseServerRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbxLicenseServer.clsDtxLicenseServerRowChangeEventArgs)

End Class

Partial Friend NotInheritable Class clsDbxLicenseServer

    Partial Friend Class clsDtxLicenseServer
        Inherits TypedTableBase(Of clsDrxLicenseServer)

        ''' <summary>
        ''' InitClass sets these fields when it creates the columns, and InitVars sets them when it
        ''' rebinds to existing columns by name.
        ''' </summary>
        Private m_dcLicenseServerKey As DataColumn
        Private m_dcLicenseServerValue As DataColumn
        Private m_dcLicenseServerDate As DataColumn

        Public Event xLicenseServerRowChanged As xLicenseServerRowChangeEventHandler
        Public Event xLicenseServerRowDeleting As xLicenseServerRowChangeEventHandler
        Public Event xLicenseServerRowDeleted As xLicenseServerRowChangeEventHandler

        Public Overloads Sub AddxLicenseServerRow(ByVal row As clsDrxLicenseServer)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddxLicenseServerRow(ByVal LicenseServerKey As String, ByVal LicenseServerValue As String, ByVal LicenseServerDate As Date) As clsDrxLicenseServer
            ' NewRow yields a clsDrxLicenseServer because NewRowFromBuilder is overridden. The
            ' ItemArray order must follow the column order from InitClass: key, value, date.
            Dim rowclsDrxLicenseServer As clsDrxLicenseServer = CType(Me.NewRow, clsDrxLicenseServer)
            Dim columnValuesArray() As Object = New Object() {LicenseServerKey, LicenseServerValue, LicenseServerDate}
            rowclsDrxLicenseServer.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrxLicenseServer)
            Return rowclsDrxLicenseServer
        End Function

        Public Overrides Function Clone() As DataTable
            ' The base clone creates a new instance through CreateInstance, so InitVars must point
            ' its column fields at the clone's own columns.
            Dim cln As clsDtxLicenseServer = CType(MyBase.Clone, clsDtxLicenseServer)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtxLicenseServer()
        End Function

        Friend Sub InitVars()
            Me.m_dcLicenseServerKey = MyBase.Columns("LicenseServerKey")
            Me.m_dcLicenseServerValue = MyBase.Columns("LicenseServerValue")
            Me.m_dcLicenseServerDate = MyBase.Columns("LicenseServerDate")
        End Sub

        Private Sub InitClass()
            Me.m_dcLicenseServerKey = New DataColumn("LicenseServerKey", GetType(System.String), Nothing, System.Data.MappingType.Element)
            ' None of the three columns accepts DBNull, so a row needs all three values before
            ' Rows.Add succeeds.
            Me.m_dcLicenseServerKey.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLicenseServerKey)
            Me.m_dcLicenseServerValue = New DataColumn("LicenseServerValue", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcLicenseServerValue.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLicenseServerValue)
            Me.m_dcLicenseServerDate = New DataColumn("LicenseServerDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcLicenseServerDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLicenseServerDate)
        End Sub

        Public Function NewxLicenseServerRow() As clsDrxLicenseServer
            Return CType(Me.NewRow, clsDrxLicenseServer)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrxLicenseServer(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrxLicenseServer)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' Base handlers run first, then the typed event fires with the row cast to
            ' clsDrxLicenseServer.
            MyBase.OnRowChanged(e)
            RaiseEvent xLicenseServerRowChanged(Me, New clsDtxLicenseServerRowChangeEventArgs(CType(e.Row, clsDrxLicenseServer), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xLicenseServerRowChanging(Me, New clsDtxLicenseServerRowChangeEventArgs(CType(e.Row, clsDrxLicenseServer), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xLicenseServerRowDeleted(Me, New clsDtxLicenseServerRowChangeEventArgs(CType(e.Row, clsDrxLicenseServer), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xLicenseServerRowDeleting(Me, New clsDtxLicenseServerRowChangeEventArgs(CType(e.Row, clsDrxLicenseServer), e.Action))
        End Sub

        Public Sub RemovexLicenseServerRow(ByVal row As clsDrxLicenseServer)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub xLicenseServerRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxLicenseServerRowChangeEventArgs)

    End Class

    Friend Class clsDrxLicenseServer
        Inherits DataRow

        Private m_dtxLicenseServer As clsDtxLicenseServer

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table so the property accessors can reach its column objects
            ' without a lookup by name.
            Me.m_dtxLicenseServer = CType(Me.Table, clsDtxLicenseServer)
        End Sub

        Public Property LicenseServerKey() As String
            Get
                ' Reads through the table's column object, and the value is converted to String by
                ' CType.
                Return CType(Me(Me.m_dtxLicenseServer.LicenseServerKeyColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxLicenseServer.LicenseServerKeyColumn) = value
            End Set
        End Property

        Public Property LicenseServerValue() As String
            Get
                Return CType(Me(Me.m_dtxLicenseServer.LicenseServerValueColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxLicenseServer.LicenseServerValueColumn) = value
            End Set
        End Property

        Public Property LicenseServerDate() As Date
            Get
                Return CType(Me(Me.m_dtxLicenseServer.LicenseServerDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtxLicenseServer.LicenseServerDateColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the typed row and the DataRowAction that the table's typed events pass to their
    ''' handlers.
    ''' </summary>
    Friend Class clsDtxLicenseServerRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrxLicenseServer
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrxLicenseServer, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxLicenseServer
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
