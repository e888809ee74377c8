' A strongly typed ADO.NET DataSet that holds one table of inventory-move records, with each row
' exposing seven non-null columns as typed properties. The nested table class builds its columns
' and creates rows of the typed row class through the row-builder override. It also re-raises the
' base row-change notifications as typed events that carry the row and its action. The DataSet
' class creates and registers that table when constructed, and it re-resolves its cached table
' reference through InitVars after cloning, after reading XML or deserializing, and whenever a
' table or relation is removed. The schema is embedded in serialized output by default, so a
' reader rebuilds the typed table from that schema before merging in the data.
Option Infer On

Imports System.Xml
Imports System.Xml.Schema
Imports System.ComponentModel


Partial Friend NotInheritable Class clsDbiInventoryMove

#Region "iInventoryMove Data Table"

    Partial Class clsDtiInventoryMove
        Inherits TypedTableBase(Of clsDriInventoryMove)

        Private m_dcInventoryMoveID As DataColumn
        Private m_dcInventoryMoveDate As DataColumn
        Private m_dcInventoryMoveUserName As DataColumn
        Private m_dcInventoryMoveInventoryID As DataColumn
        Private m_dcInventoryMoveQty As DataColumn
        Private m_dcinventoryMoveSiteName As DataColumn
        Private m_dcInventoryMoveLocationName As DataColumn

        ''' <summary>
        ''' Each column maps to an XML element, has no expression and disallows DBNull, so adding a
        ''' row that leaves any of the seven unset fails with the framework's
        ''' NoNullAllowedException. The order of Add calls here fixes the ItemArray order: ID, Date,
        ''' UserName, InventoryID, Qty, SiteName, LocationName.
        ''' </summary>
        Private Sub InitClass()
            ' The move ID is stored as Long, while the inventory reference on the InventoryID
            ' column is stored as Integer.
            m_dcInventoryMoveID = New DataColumn("InventoryMoveID", GetType(Long), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveID.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveID)
            m_dcInventoryMoveDate = New DataColumn("InventoryMoveDate", GetType(DateTime), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveDate.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveDate)
            m_dcInventoryMoveUserName = New DataColumn("InventoryMoveUserName", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveUserName.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveUserName)
            m_dcInventoryMoveInventoryID = New DataColumn("InventoryMoveInventoryID", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveInventoryID.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveInventoryID)
            m_dcInventoryMoveQty = New DataColumn("InventoryMoveQty", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveQty.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveQty)
            ' This column name begins with a lowercase letter, and XML element names are
            ' case-sensitive, so the casing must stay as written here to match serialized data;
            ' the row property keeps the same spelling.
            m_dcinventoryMoveSiteName = New DataColumn("inventoryMoveSiteName", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcinventoryMoveSiteName.AllowDBNull = False
            MyBase.Columns.Add(m_dcinventoryMoveSiteName)
            m_dcInventoryMoveLocationName = New DataColumn("InventoryMoveLocationName", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcInventoryMoveLocationName.AllowDBNull = False
            MyBase.Columns.Add(m_dcInventoryMoveLocationName)
        End Sub

        ''' <summary>
        ''' The base NewRow goes through NewRowFromBuilder below, so this cast succeeds; the
        ''' returned row is detached and must still be added to Rows.
        ''' </summary>
        Public Function NewiInventoryMoveRow() As clsDriInventoryMove
            Return CType(Me.NewRow, clsDriInventoryMove)
        End Function

        ''' <summary>
        ''' DataTable.NewRow calls this override, which makes every row in this table a
        ''' clsDriInventoryMove, so the casts of e.Row in the event overrides below hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDriInventoryMove(builder)
        End Function


        ''' <summary>
        ''' The framework uses this type whenever it builds arrays of rows for this table, for
        ''' example from Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriInventoryMove)
        End Function

        ''' <summary>
        ''' The base is called first, so the untyped RowChanged event fires before the typed one;
        ''' checking the event's backing field skips building event args when no handler is
        ''' attached.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.iInventoryMoveRowChangedEvent) Is Nothing) Then
                RaiseEvent iInventoryMoveRowChanged(Me, New clsDtiInventoryMoveRowChangeEventArgs(CType(e.Row, clsDriInventoryMove), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iInventoryMoveRowChangingEvent) Is Nothing) Then
                RaiseEvent iInventoryMoveRowChanging(Me, New clsDtiInventoryMoveRowChangeEventArgs(CType(e.Row, clsDriInventoryMove), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' By the time RowDeleted fires the row is in the Deleted state, so a handler reading its
        ''' current values through the typed properties gets DeletedRowInaccessibleException; use
        ''' RowDeleting to read them.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iInventoryMoveRowDeletedEvent) Is Nothing) Then
                RaiseEvent iInventoryMoveRowDeleted(Me, New clsDtiInventoryMoveRowChangeEventArgs(CType(e.Row, clsDriInventoryMove), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iInventoryMoveRowDeletingEvent) Is Nothing) Then
                RaiseEvent iInventoryMoveRowDeleting(Me, New clsDtiInventoryMoveRowChangeEventArgs(CType(e.Row, clsDriInventoryMove), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection outright rather than marking it Deleted,
        ''' so no pending delete remains for a later update.
        ''' </summary>
        Public Sub RemoveiInventoryMoveRow(ByVal row As clsDriInventoryMove)
            Me.Rows.Remove(row)
        End Sub

        Public Event iInventoryMoveRowChanging As iInventoryMoveRowChangeEventHandler

        Public Event iInventoryMoveRowChanged As iInventoryMoveRowChangeEventHandler

        Public Event iInventoryMoveRowDeleting As iInventoryMoveRowChangeEventHandler

        Public Event iInventoryMoveRowDeleted As iInventoryMoveRowChangeEventHandler

        Public Delegate Sub iInventoryMoveRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryMoveRowChangeEventArgs)


    End Class

    Friend Class clsDriInventoryMove
        Inherits DataRow

        ''' <summary>
        ''' This field caches the owning typed table, so each property can reach its column without
        ''' a lookup by name.
        ''' </summary>
        Private m_dtiInventoryMove As clsDtiInventoryMove

        ''' <summary>
        ''' Rows are built only by the framework through a DataRowBuilder; the base constructor sets
        ''' Table, which is cast once here and cached.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryMove = CType(Me.Table, clsDtiInventoryMove)
        End Sub

        Public Property InventoryMoveID() As Long
            Get
                ' The getter casts whatever is stored. A fresh row from NewiInventoryMoveRow holds
                ' DBNull until it is assigned, so reading this before setting it throws
                ' InvalidCastException.
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' Assigning through the indexer on a row already in the table raises RowChanging
                ' and RowChanged with the Change action, which reach the typed events above.
                Me(Me.m_dtiInventoryMove.InventoryMoveIDColumn) = value
            End Set
        End Property

        Public Property InventoryMoveDate() As DateTime
            Get
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveDateColumn), DateTime)
            End Get
            Set(ByVal value As DateTime)
                Me(Me.m_dtiInventoryMove.InventoryMoveDateColumn) = value
            End Set
        End Property

        Public Property InventoryMoveUserName() As String
            Get
                ' CType of DBNull to String throws rather than returning Nothing, so this getter
                ' never yields Nothing for an unassigned field.
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveUserNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryMove.InventoryMoveUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryMoveInventoryID() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveInventoryIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiInventoryMove.InventoryMoveInventoryIDColumn) = value
            End Set
        End Property

        Public Property InventoryMoveQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' The table puts no range rule on this value, so zero or negative quantities are
                ' stored as given.
                Me(Me.m_dtiInventoryMove.InventoryMoveQtyColumn) = value
            End Set
        End Property

        Public Property inventoryMoveSiteName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryMove.inventoryMoveSiteNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryMove.inventoryMoveSiteNameColumn) = value
            End Set
        End Property

        Public Property InventoryMoveLocationName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryMove.InventoryMoveLocationNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryMove.InventoryMoveLocationNameColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' These args capture the row and action passed in at construction; both are read-only
    ''' afterwards.
    ''' </summary>
    Friend Class clsDtiInventoryMoveRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriInventoryMove
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriInventoryMove, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryMove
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

#End Region

End Class

Friend Class clsDsiInventoryMove
    Inherits DataSet

    Private dtiInventoryMove As clsDbiInventoryMove.clsDtiInventoryMove

    ''' <summary>
    ''' IncludeSchema is the default, which puts the schema in serialized output so the
    ''' deserialization constructor takes its schema-rebuilding branch.
    ''' </summary>
    Private _schemaSerializationMode As Data.SchemaSerializationMode = Data.SchemaSerializationMode.IncludeSchema

    <Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        ' False tells the base constructor not to build the schema itself, leaving that to the
        ' branches below.
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            ' For binary serialization the base constructor has already restored the tables, so
            ' only the cached table field is re-resolved, without calling InitVars on the table.
            Me.InitVars(False)
            Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With an embedded schema, the schema is read into a scratch DataSet, its table is wrapped
        ' in the typed table class, the set-level settings are copied, and Merge with
        ' MissingSchemaAction.Add brings in anything else. Otherwise the schema is read straight
        ' into this instance.
        If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iInventoryMove")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryMove.clsDtiInventoryMove(ds.Tables("iInventoryMove")))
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
            Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema exists, so the incoming values land in the
        ' columns built above.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property iInventoryMove() As clsDbiInventoryMove.clsDtiInventoryMove
        Get
            ' This returns the cached field, which becomes Nothing if InitVars runs after the
            ' table has been removed.
            Return Me.dtiInventoryMove
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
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

    <Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As DataSet
        ' MyBase.Clone creates an instance of this type and copies the schema. InitVars then
        ' points the cached field at the clone's own table, and the serialization mode is copied
        ' explicitly.
        Dim cln As clsDsiInventoryMove = CType(MyBase.Clone, clsDsiInventoryMove)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False tells the framework that the table collection needs no serialization of
        ' its own; the same holds for relations below.
        Return False
    End Function

    <Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' Reset clears the current tables before the XML's schema and data are loaded. The rest
        ' follows the deserialization constructor, except that ReadXml reads schema and data
        ' together.
        If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As DataSet = New DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iInventoryMove")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryMove.clsDtiInventoryMove(ds.Tables("iInventoryMove")))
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

    <Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        ' The stream is rewound to 0 after writing; without that, the reader would start at the
        ' end and see no schema.
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The table is found by the name "iInventoryMove". If it is absent the field becomes
        ' Nothing, and if it is present but not of the typed class the cast throws
        ' InvalidCastException.
        Me.dtiInventoryMove = CType(MyBase.Tables("iInventoryMove"), clsDbiInventoryMove.clsDtiInventoryMove)
        If (initTable = True) Then
            If (Not (Me.dtiInventoryMove) Is Nothing) Then
                Me.dtiInventoryMove.InitVars()
            End If
        End If
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' DataSetName and Namespace set here flow into the XML and schema output, and
        ' GetTypedDataSetSchema uses this Namespace for its wildcard element.
        Me.DataSetName = "iInventoryMove"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iInventoryMove.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiInventoryMove = New clsDbiInventoryMove.clsDtiInventoryMove()
        MyBase.Tables.Add(Me.dtiInventoryMove)
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiInventoryMove() As Boolean
        Return False
    End Function

    <Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As CollectionChangeEventArgs)
        ' Only removals re-resolve the cached table; adding a table leaves the field as it was.
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim ds As clsDsiInventoryMove = New clsDsiInventoryMove()
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim any As XmlSchemaAny = New XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, XmlSchema)
                    ' s2 is truncated and reused for each candidate, while s1 keeps the one
                    ' serialized copy of this DataSet's schema.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Candidates whose length differs are skipped at once. For equal lengths, the
                    ' bytes are compared pairwise until the first mismatch; for example, with 500
                    ' bytes each and a difference at index 120, s1 stops at position 121, which is
                    ' not 500, so the loop moves to the next schema.
                    If s1.Length = s2.Length Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While s1.Position <> s1.Length _
                               AndAlso s1.ReadByte = s2.ReadByte

                        Loop
                        If s1.Position = s1.Length Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' Both streams are closed in Finally, so this also runs when the match above
                ' returns early.
                If Not (s1 Is Nothing) Then
                    s1.Close()
                End If
                If Not (s2 Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' The schema is added only when no identical copy was found, so repeated calls with the
        ' same set do not add duplicates.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' This delegate's signature matches the nested table's handler type: a sender plus the typed
    ''' row-change args.
    ''' </summary>
    Public Delegate Sub iInventoryMoveRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiInventoryMove.clsDtiInventoryMoveRowChangeEventArgs)

End Class
