''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class dsPurchaseOrderItem
    Inherits Global.System.Data.DataSet

    Private m_dtvwPurchaseOrderItem As vwPurchaseOrderItemDataTable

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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("vwPurchaseOrderItem")) Is Nothing) Then
                MyBase.Tables.Add(New vwPurchaseOrderItemDataTable(ds.Tables("vwPurchaseOrderItem")))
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

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property vwPurchaseOrderItem() As vwPurchaseOrderItemDataTable
        Get
            Return Me.m_dtvwPurchaseOrderItem
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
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
        Dim cln As dsPurchaseOrderItem = CType(MyBase.Clone, dsPurchaseOrderItem)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("vwPurchaseOrderItem")) Is Nothing) Then
                MyBase.Tables.Add(New vwPurchaseOrderItemDataTable(ds.Tables("vwPurchaseOrderItem")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.m_dtvwPurchaseOrderItem = CType(MyBase.Tables("vwPurchaseOrderItem"), vwPurchaseOrderItemDataTable)
        If (initTable = True) Then
            If (Not (Me.m_dtvwPurchaseOrderItem) Is Nothing) Then
                Me.m_dtvwPurchaseOrderItem.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "dsPurchaseOrderItem"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsPurchaseOrderItem.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.m_dtvwPurchaseOrderItem = New vwPurchaseOrderItemDataTable
        MyBase.Tables.Add(Me.m_dtvwPurchaseOrderItem)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializevwPurchaseOrderItem() As Boolean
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
        Dim ds As dsPurchaseOrderItem = New dsPurchaseOrderItem
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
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
        xs.Add(dsSchema)
        Return type
    End Function

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class vwPurchaseOrderItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of vwPurchaseOrderItemRow)

        Private m_dcPurchaseOrderItemID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcItemNo As Global.System.Data.DataColumn
        Private m_dcItemAltNo As Global.System.Data.DataColumn
        Private m_dcItemSupplierPartNo As Global.System.Data.DataColumn
        Private m_dcItemCategoryNo As Global.System.Data.DataColumn
        Private m_dcItemDescription As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemComment As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemQty As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemReceivedQty As Global.System.Data.DataColumn
        Private m_dcItemTrackedBySerialNumber As Global.System.Data.DataColumn
        Private m_dcItemTrackedByPallet As Global.System.Data.DataColumn
        Private m_dcItemTrackedByLot As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "vwPurchaseOrderItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property PurchaseOrderItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property ItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemNo
            End Get
        End Property

        Public ReadOnly Property ItemAltNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemAltNo
            End Get
        End Property

        Public ReadOnly Property ItemSupplierPartNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSupplierPartNo
            End Get
        End Property

        Public ReadOnly Property ItemCategoryNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCategoryNo
            End Get
        End Property

        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemDescription
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemCommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemComment
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemQty
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemReceivedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemReceivedQty
            End Get
        End Property

        Public ReadOnly Property ItemTrackedBySerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackedBySerialNumber
            End Get
        End Property

        Public ReadOnly Property ItemTrackedByPalletColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackedByPallet
            End Get
        End Property

        Public ReadOnly Property ItemTrackedByLotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackedByLot
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As vwPurchaseOrderItemRow
            Get
                Return CType(Me.Rows(index), vwPurchaseOrderItemRow)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vwPurchaseOrderItemDataTable = CType(MyBase.Clone, vwPurchaseOrderItemDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vwPurchaseOrderItemDataTable
        End Function

        Friend Sub InitVars()
            Me.m_dcPurchaseOrderItemID = MyBase.Columns("PurchaseOrderItemID")
            Me.m_dcPurchaseOrderID = MyBase.Columns("PurchaseOrderID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcItemNo = MyBase.Columns("ItemNo")
            Me.m_dcItemAltNo = MyBase.Columns("ItemAltNo")
            Me.m_dcItemSupplierPartNo = MyBase.Columns("ItemSupplierPartNo")
            Me.m_dcItemCategoryNo = MyBase.Columns("ItemCategoryNo")
            Me.m_dcItemDescription = MyBase.Columns("ItemDescription")
            Me.m_dcPurchaseOrderItemComment = MyBase.Columns("PurchaseOrderItemComment")
            Me.m_dcPurchaseOrderItemQty = MyBase.Columns("PurchaseOrderItemQty")
            Me.m_dcPurchaseOrderItemReceivedQty = MyBase.Columns("PurchaseOrderItemReceivedQty")
            Me.m_dcItemTrackedBySerialNumber = MyBase.Columns("ItemTrackedBySerialNumber")
            Me.m_dcItemTrackedByPallet = MyBase.Columns("ItemTrackedByPallet")
            Me.m_dcItemTrackedByLot = MyBase.Columns("ItemTrackedByLot")
        End Sub

        Private Sub InitClass()
            Me.m_dcPurchaseOrderItemID = New Global.System.Data.DataColumn("PurchaseOrderItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemID)

            Me.m_dcPurchaseOrderID = New Global.System.Data.DataColumn("PurchaseOrderID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemNo)

            Me.m_dcItemAltNo = New Global.System.Data.DataColumn("ItemAltNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemAltNo)

            Me.m_dcItemSupplierPartNo = New Global.System.Data.DataColumn("ItemSupplierPartNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSupplierPartNo)

            Me.m_dcItemCategoryNo = New Global.System.Data.DataColumn("ItemCategoryNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCategoryNo)

            Me.m_dcItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemDescription)

            Me.m_dcPurchaseOrderItemComment = New Global.System.Data.DataColumn("PurchaseOrderItemComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemComment)

            Me.m_dcPurchaseOrderItemQty = New Global.System.Data.DataColumn("PurchaseOrderItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemQty)

            Me.m_dcPurchaseOrderItemReceivedQty = New Global.System.Data.DataColumn("PurchaseOrderItemReceivedQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemReceivedQty)

            Me.m_dcItemTrackedBySerialNumber = New Global.System.Data.DataColumn("ItemTrackedBySerialNumber", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedBySerialNumber)

            Me.m_dcItemTrackedByPallet = New Global.System.Data.DataColumn("ItemTrackedByPallet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedByPallet)

            Me.m_dcItemTrackedByLot = New Global.System.Data.DataColumn("ItemTrackedByLot", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedByLot)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwPurchaseOrderItemRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vwPurchaseOrderItemRow)
        End Function

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class vwPurchaseOrderItemRow
        Inherits Global.System.Data.DataRow

        Private m_dtvwPurchaseOrderItem As vwPurchaseOrderItemDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtvwPurchaseOrderItem = CType(Me.Table, vwPurchaseOrderItemDataTable)
        End Sub

        Public Property PurchaseOrderItemID() As Long
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemIDColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderID() As Long
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwPurchaseOrderItem.ItemIDColumn) = value
            End Set
        End Property

        Public Property ItemNo() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.ItemNoColumn) = value
            End Set
        End Property

        Public Property ItemAltNo() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemAltNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.ItemAltNoColumn) = value
            End Set
        End Property

        Public Property ItemSupplierPartNo() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemSupplierPartNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.ItemSupplierPartNoColumn) = value
            End Set
        End Property

        Public Property ItemCategoryNo() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemCategoryNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.ItemCategoryNoColumn) = value
            End Set
        End Property

        Public Property ItemDescription() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.ItemDescriptionColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemComment() As String
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemCommentColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemCommentColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemQtyColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemReceivedQty() As Integer
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemReceivedQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtvwPurchaseOrderItem.PurchaseOrderItemReceivedQtyColumn) = value
            End Set
        End Property

        Public Property ItemTrackedBySerialNumber() As Boolean
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedBySerialNumberColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedBySerialNumberColumn) = value
            End Set
        End Property

        Public Property ItemTrackedByPallet() As Boolean
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedByPalletColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedByPalletColumn) = value
            End Set
        End Property

        Public Property ItemTrackedByLot() As Boolean
            Get
                Return CType(Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedByLotColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtvwPurchaseOrderItem.ItemTrackedByLotColumn) = value
            End Set
        End Property

    End Class

End Class
