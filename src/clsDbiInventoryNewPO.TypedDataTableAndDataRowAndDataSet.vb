' Defines a typed DataSet holding one table of order records, with a non-null Long id, three dates
' and three strings per row. The inner table class builds its columns, keeps references to them,
' creates rows of its own row type and re-raises the base row events as typed events. Each row
' caches its owning table and reads and writes its values through the table's column references.
' The outer DataSet creates and registers the table under the name iInventoryNewPO and keeps a
' reference to it. After Clone, deserialization, XML reads or a table removal, it must call
' InitVars so that the cached table and column references point at the current objects again.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiInventoryNewPO

    Partial Friend Class clsDtiInventoryNewPO
        Inherits TypedTableBase(Of clsDriInventoryNewPO)

        ''' <summary>
        ''' Cached column references read by the row properties; InitClass fills them when it builds
        ''' the columns, and InitVars fills them again by name when the table's columns have been
        ''' replaced.
        ''' </summary>
        Private m_dcInventoryNewPOID As DataColumn
        Private m_dcInventoryNewPODate As DataColumn
        Private m_dcInventoryNewPOUserName As DataColumn
        Private m_dcInventoryNewPONo As DataColumn
        Private m_dcInventoryNewPODatePlaced As DataColumn
        Private m_dcInventoryNewPODateRequired As DataColumn
        Private m_dcInventoryNewPOShipTo As DataColumn

        ''' <summary>
        ''' The OnRow* overrides raise these events after the base handlers have run, passing the
        ''' row already cast to the typed row class.
        ''' </summary>
        Public Event iInventoryNewPORowChanging As iInventoryNewPORowChangeEventHandler
        Public Event iInventoryNewPORowChanged As iInventoryNewPORowChangeEventHandler
        Public Event iInventoryNewPORowDeleting As iInventoryNewPORowChangeEventHandler
        Public Event iInventoryNewPORowDeleted As iInventoryNewPORowChangeEventHandler

        Public Overloads Sub AddiInventoryNewPORow(ByVal row As clsDriInventoryNewPO)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values are assigned by position through ItemArray, so the argument order must match the
        ''' order in which InitClass adds the columns: ID, Date, UserName, No, DatePlaced,
        ''' DateRequired, ShipTo. For example, passing ShipTo in the second slot would put a string
        ''' into the Date column and fail on conversion.
        ''' </summary>
        Public Overloads Function AddiInventoryNewPORow(ByVal InventoryNewPOID As Long, ByVal InventoryNewPODate As Date, ByVal InventoryNewPOUserName As String, ByVal InventoryNewPONo As String, ByVal InventoryNewPODatePlaced As Date, ByVal InventoryNewPODateRequired As Date, ByVal InventoryNewPOShipTo As String) As clsDriInventoryNewPO
            Dim rowclsDriInventoryNewPO As clsDriInventoryNewPO = CType(Me.NewRow, clsDriInventoryNewPO)
            Dim columnValuesArray() As Object = New Object() {InventoryNewPOID, InventoryNewPODate, InventoryNewPOUserName, InventoryNewPONo, InventoryNewPODatePlaced, InventoryNewPODateRequired, InventoryNewPOShipTo}
            rowclsDriInventoryNewPO.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDriInventoryNewPO)
            Return rowclsDriInventoryNewPO
        End Function

        ''' <summary>
        ''' The base Clone builds a new instance through CreateInstance with new column objects, so
        ''' the clone's cached fields must be rebound by name before its rows can use them.
        ''' </summary>
        Public Overrides Function Clone() As System.Data.DataTable
            Dim cln As clsDtiInventoryNewPO = CType(MyBase.Clone, clsDtiInventoryNewPO)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning the typed class here is what lets the cast in Clone succeed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New clsDtiInventoryNewPO
        End Function

        ''' <summary>
        ''' Looks each column up by name; a name that is not present leaves its field as Nothing,
        ''' and later row property access on that column then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcInventoryNewPOID = MyBase.Columns("InventoryNewPOID")
            Me.m_dcInventoryNewPODate = MyBase.Columns("InventoryNewPODate")
            Me.m_dcInventoryNewPOUserName = MyBase.Columns("InventoryNewPOUserName")
            Me.m_dcInventoryNewPONo = MyBase.Columns("InventoryNewPONo")
            Me.m_dcInventoryNewPODatePlaced = MyBase.Columns("InventoryNewPODatePlaced")
            Me.m_dcInventoryNewPODateRequired = MyBase.Columns("InventoryNewPODateRequired")
            Me.m_dcInventoryNewPOShipTo = MyBase.Columns("InventoryNewPOShipTo")
        End Sub

        ''' <summary>
        ''' Each column is non-nullable and maps to an XML element. The order of the Add calls fixes
        ''' the ItemArray positions that AddiInventoryNewPORow relies on.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcInventoryNewPOID = New DataColumn("InventoryNewPOID", GetType(Long), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOID)
            Me.m_dcInventoryNewPODate = New DataColumn("InventoryNewPODate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPODate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPODate)
            Me.m_dcInventoryNewPOUserName = New DataColumn("InventoryNewPOUserName", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOUserName.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOUserName)
            Me.m_dcInventoryNewPONo = New DataColumn("InventoryNewPONo", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPONo.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPONo)
            Me.m_dcInventoryNewPODatePlaced = New DataColumn("InventoryNewPODatePlaced", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPODatePlaced.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPODatePlaced)
            Me.m_dcInventoryNewPODateRequired = New DataColumn("InventoryNewPODateRequired", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPODateRequired.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPODateRequired)
            Me.m_dcInventoryNewPOShipTo = New DataColumn("InventoryNewPOShipTo", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOShipTo.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOShipTo)

        End Sub

        ''' <summary>
        ''' The row is created detached and only joins the table when it is passed to
        ''' AddiInventoryNewPORow.
        ''' </summary>
        Public Function NewiInventoryNewPORow() As clsDriInventoryNewPO
            Return CType(Me.NewRow, clsDriInventoryNewPO)
        End Function

        ''' <summary>
        ''' The base NewRow creates rows through this override, so every row of this table is a
        ''' clsDriInventoryNewPO and the casts in NewiInventoryNewPORow and the event overrides
        ''' hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDriInventoryNewPO(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriInventoryNewPO)
        End Function

        ''' <summary>
        ''' The base handler runs first, so listeners to the untyped event are notified before the
        ''' typed one.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iInventoryNewPORowChanged(Me, New clsDtiInventoryNewPORowChangeEventArgs(CType(e.Row, clsDriInventoryNewPO), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iInventoryNewPORowChanging(Me, New clsDtiInventoryNewPORowChangeEventArgs(CType(e.Row, clsDriInventoryNewPO), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iInventoryNewPORowDeleted(Me, New clsDtiInventoryNewPORowChangeEventArgs(CType(e.Row, clsDriInventoryNewPO), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iInventoryNewPORowDeleting(Me, New clsDtiInventoryNewPORowChangeEventArgs(CType(e.Row, clsDriInventoryNewPO), e.Action))
        End Sub

        ''' <summary>
        ''' Takes the row out of the collection rather than only marking it deleted, so no deleted
        ''' row is left behind to be tracked.
        ''' </summary>
        Public Sub RemoveiInventoryNewPORow(ByVal row As clsDriInventoryNewPO)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler signature shared by all four typed row events.
        ''' </summary>
        Public Delegate Sub iInventoryNewPORowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryNewPORowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Typed row whose properties read and write through the column references cached on its owning
    ''' table.
    ''' </summary>
    Friend Class clsDriInventoryNewPO
        Inherits DataRow

        ''' <summary>
        ''' Set once in the constructor, so a row always refers to the table that built it.
        ''' </summary>
        Private m_dtiInventoryNewPO As clsDtiInventoryNewPO

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryNewPO = CType(Me.Table, clsDtiInventoryNewPO)
        End Sub

        ''' <summary>
        ''' Every getter casts the stored value. On a new row whose value has not been set yet, the
        ''' stored value is DBNull, and the cast to Long or Date throws InvalidCastException.
        ''' </summary>
        Public Property InventoryNewPOID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPOIDColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPOIDColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPODate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPODateColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPODateColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPOUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPOUserNameColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPOUserNameColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPONo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPONoColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPONoColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPODatePlaced() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPODatePlacedColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPODatePlacedColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPODateRequired() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPODateRequiredColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPODateRequiredColumn) = Value
            End Set
        End Property

        Public Property InventoryNewPOShipTo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPO.InventoryNewPOShipToColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiInventoryNewPO.InventoryNewPOShipToColumn) = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the changed row and the DataRowAction from the base event to the typed handlers.
    ''' </summary>
    Friend Class clsDtiInventoryNewPORowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriInventoryNewPO
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriInventoryNewPO, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryNewPO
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

Friend Class clsDsiInventoryNewPO
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Cached reference to the single table. InitVars refreshes it, and it becomes Nothing if no
    ''' table named iInventoryNewPO is present.
    ''' </summary>
    Private dtiInventoryNewPO As clsDbiInventoryNewPO.clsDtiInventoryNewPO
    ''' <summary>
    ''' Backing field for the SchemaSerializationMode override; it starts as IncludeSchema.
    ''' </summary>
    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
      Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket the table setup. The schema-change handlers are attached
        ' only after InitClass, so adding the initial table does not reach SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub


    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        ' Under binary serialization the base constructor has already restored the tables, so only
        ' the cached table reference is looked up; its columns are not rebound.
        If (IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' On the XML path the schema arrives as a string stored under the XmlSchema key.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), System.String)
        ' With IncludeSchema, the schema is read into a plain DataSet first so that the typed
        ' table can be built from it, and the DataSet-level settings are then copied across.
        If (DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iInventoryNewPO")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryNewPO.clsDtiInventoryNewPO(ds.Tables("iInventoryNewPO")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' The merge adds any other tables or columns in the schema that the typed table lacks,
            ' and InitVars then rebinds to whatever was merged.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema has been set up by either branch.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.Browsable(False), Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
      Public ReadOnly Property iInventoryNewPO() As clsDbiInventoryNewPO.clsDtiInventoryNewPO
        Get
            ' Returns Nothing if the table was removed, because SchemaChanged reruns InitVars on
            ' removal.
            Return Me.dtiInventoryNewPO
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True)> _
   <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As SchemaSerializationMode)
            ' Clone copies this value explicitly onto the new instance.
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        ' The base clone gives the copy its own table objects, so the cached reference is looked
        ' up again by name and the serialization mode is carried over.
        Dim cln As clsDsiInventoryNewPO = CType(MyBase.Clone, clsDsiInventoryNewPO)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iInventoryNewPO")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryNewPO.clsDtiInventoryNewPO(ds.Tables("iInventoryNewPO")))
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

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        ' Writes the schema into memory and then parses it back as an XmlSchema object.
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinds the stream so the reader starts at the first byte the writer produced rather
        ' than at the end.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
     Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiInventoryNewPO = CType(MyBase.Tables("iInventoryNewPO"), clsDbiInventoryNewPO.clsDtiInventoryNewPO)
        If (initTable = True) Then
            If (Not (Me.dtiInventoryNewPO) Is Nothing) Then
                Me.dtiInventoryNewPO.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iInventoryNewPO"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iInventoryNewPO.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
        Me.dtiInventoryNewPO = New clsDbiInventoryNewPO.clsDtiInventoryNewPO()
        MyBase.Tables.Add(Me.dtiInventoryNewPO)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiInventoryNewPO() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(sender As Object, e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiInventoryNewPO = New clsDsiInventoryNewPO()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas already in xs under the same target namespace are compared with this one as
        ' serialized bytes.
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
                    ' Schemas of different lengths are skipped without reading. For equal lengths,
                    ' the inner loop reads both streams in step and stops at the first differing
                    ' byte.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' The streams count as a match when the inner loop has consumed all of s1,
                        ' and the type is then returned without adding the schema again.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally

                ' The Finally block closes both memory streams on the early return as well as on
                ' normal exit.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no registered schema matched, or when xs held nothing for this namespace.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Same signature as the table's nested delegate, taking the typed event args with the changed
    ''' row and action.
    ''' </summary>
    Public Delegate Sub iInventoryNewPORowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiInventoryNewPO.clsDtiInventoryNewPORowChangeEventArgs)
End Class
