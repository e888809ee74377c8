Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiInventoryStockTake

    Partial Friend Class clsDtiInventoryStockTake
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryStockTake)

        Private m_dcInventoryStockTakeID As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakeDate As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakeUserName As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakeInventoryID As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakePreviousQty As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakeCurrentQty As Global.System.Data.DataColumn

        Private m_dcInventoryStockTakeDateStamp As Global.System.Data.DataColumn

        Public Event iInventoryStockTakeRowChanging As iInventoryStockTakeRowChangeEventHandler

        Public Event iInventoryStockTakeRowChanged As iInventoryStockTakeRowChangeEventHandler

        Public Event iInventoryStockTakeRowDeleting As iInventoryStockTakeRowChangeEventHandler

        Public Event iInventoryStockTakeRowDeleted As iInventoryStockTakeRowChangeEventHandler

        Public ReadOnly Property InventoryStockTakeDateStampColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeDateStamp
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDriInventoryStockTake
            Get
                Return CType(Me.Rows(index), clsDriInventoryStockTake)
            End Get
        End Property

        Public Overloads Sub AddiInventoryStockTakeRow(ByVal row As clsDriInventoryStockTake)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddiInventoryStockTakeRow(ByVal InventoryStockTakeID As Long, ByVal InventoryStockTakeDate As Date, ByVal InventoryStockTakeUserName As String, ByVal InventoryStockTakeInventoryID As Integer, ByVal InventoryStockTakePreviousQty As Integer, ByVal InventoryStockTakeCurrentQty As Integer, ByVal InventoryStockTakeDateStamp As Date) As clsDriInventoryStockTake
            Dim rowiInventoryStockTakeRow As clsDriInventoryStockTake = CType(Me.NewRow, clsDriInventoryStockTake)
            Dim columnValuesArray() As Object = New Object() {InventoryStockTakeID, InventoryStockTakeDate, InventoryStockTakeUserName, InventoryStockTakeInventoryID, InventoryStockTakePreviousQty, InventoryStockTakeCurrentQty, InventoryStockTakeDateStamp}
            rowiInventoryStockTakeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowiInventoryStockTakeRow)
            Return rowiInventoryStockTakeRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiInventoryStockTake = CType(MyBase.Clone, clsDtiInventoryStockTake)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiInventoryStockTake()
        End Function

        Friend Sub InitVars()
            Me.m_dcInventoryStockTakeID = MyBase.Columns("InventoryStockTakeID")
            Me.m_dcInventoryStockTakeDate = MyBase.Columns("InventoryStockTakeDate")
            Me.m_dcInventoryStockTakeUserName = MyBase.Columns("InventoryStockTakeUserName")
            Me.m_dcInventoryStockTakeInventoryID = MyBase.Columns("InventoryStockTakeInventoryID")
            Me.m_dcInventoryStockTakePreviousQty = MyBase.Columns("InventoryStockTakePreviousQty")
            Me.m_dcInventoryStockTakeCurrentQty = MyBase.Columns("InventoryStockTakeCurrentQty")
            Me.m_dcInventoryStockTakeDateStamp = MyBase.Columns("InventoryStockTakeDateStamp")
        End Sub

        Private Sub InitClass()
            Me.m_dcInventoryStockTakeID = New Global.System.Data.DataColumn("InventoryStockTakeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeID)
            Me.m_dcInventoryStockTakeDate = New Global.System.Data.DataColumn("InventoryStockTakeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeDate)
            Me.m_dcInventoryStockTakeUserName = New Global.System.Data.DataColumn("InventoryStockTakeUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeUserName.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeUserName)
            Me.m_dcInventoryStockTakeInventoryID = New Global.System.Data.DataColumn("InventoryStockTakeInventoryID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeInventoryID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeInventoryID)
            Me.m_dcInventoryStockTakePreviousQty = New Global.System.Data.DataColumn("InventoryStockTakePreviousQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakePreviousQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakePreviousQty)
            Me.m_dcInventoryStockTakeCurrentQty = New Global.System.Data.DataColumn("InventoryStockTakeCurrentQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeCurrentQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeCurrentQty)
            Me.m_dcInventoryStockTakeDateStamp = New Global.System.Data.DataColumn("InventoryStockTakeDateStamp", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryStockTakeDateStamp.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryStockTakeDateStamp)
        End Sub

        Public Function NewiInventoryStockTakeRow() As clsDriInventoryStockTake
            Return CType(Me.NewRow, clsDriInventoryStockTake)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryStockTake(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryStockTake)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iInventoryStockTakeRowChanged(Me, New clsDtiInventoryStockTakeRowChangeEventArgs(CType(e.Row, clsDriInventoryStockTake), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iInventoryStockTakeRowChanging(Me, New clsDtiInventoryStockTakeRowChangeEventArgs(CType(e.Row, clsDriInventoryStockTake), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iInventoryStockTakeRowDeleted(Me, New clsDtiInventoryStockTakeRowChangeEventArgs(CType(e.Row, clsDriInventoryStockTake), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iInventoryStockTakeRowDeleting(Me, New clsDtiInventoryStockTakeRowChangeEventArgs(CType(e.Row, clsDriInventoryStockTake), e.Action))
        End Sub

        Public Sub RemoveiInventoryStockTakeRow(ByVal row As clsDriInventoryStockTake)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iInventoryStockTakeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryStockTakeRowChangeEventArgs)
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryStockTake
        Inherits Global.System.Data.DataRow

        Private m_dtiInventoryStockTake As clsDtiInventoryStockTake

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryStockTake = CType(Me.Table, clsDtiInventoryStockTake)
        End Sub

        Public Property InventoryStockTakeID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeIDColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakeDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeDateColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakeUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeUserNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakeInventoryID() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeInventoryIDColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeInventoryIDColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakePreviousQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakePreviousQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakePreviousQtyColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakeCurrentQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeCurrentQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeCurrentQtyColumn) = value
            End Set
        End Property

        Public Property InventoryStockTakeDateStamp() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryStockTake.InventoryStockTakeDateStampColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryStockTake.InventoryStockTakeDateStampColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiInventoryStockTakeRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriInventoryStockTake

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriInventoryStockTake, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryStockTake
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class

Friend Class clsDsiInventoryStockTake
    Inherits Global.System.Data.DataSet

    Private dtiInventoryStockTake As clsDbiInventoryStockTake.clsDtiInventoryStockTake

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iInventoryStockTake")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryStockTake.clsDtiInventoryStockTake(ds.Tables("iInventoryStockTake")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryStockTake() As clsDbiInventoryStockTake.clsDtiInventoryStockTake
        Get
            Return Me.dtiInventoryStockTake
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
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
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiInventoryStockTake = CType(MyBase.Clone, clsDsiInventoryStockTake)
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
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iInventoryStockTake")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiInventoryStockTake.clsDtiInventoryStockTake(ds.Tables("iInventoryStockTake")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiInventoryStockTake = CType(MyBase.Tables("iInventoryStockTake"), clsDbiInventoryStockTake.clsDtiInventoryStockTake)
        If (initTable = True) Then
            If (Not (Me.dtiInventoryStockTake) Is Nothing) Then
                Me.dtiInventoryStockTake.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iInventoryStockTake"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iInventoryStockTake.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiInventoryStockTake = New clsDbiInventoryStockTake.clsDtiInventoryStockTake()
        MyBase.Tables.Add(Me.dtiInventoryStockTake)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiInventoryStockTake() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiInventoryStockTake = New clsDsiInventoryStockTake()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable()
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator()
                Do While schemas.MoveNext()
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte() = s2.ReadByte()))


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
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iInventoryStockTakeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiInventoryStockTake.clsDtiInventoryStockTakeRowChangeEventArgs)
End Class
