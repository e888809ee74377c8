''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Public Class dsReportPurchaseOrder
    Inherits Global.System.Data.DataSet

    Private m_dtvwReportPurchaseOrder As vwReportPurchaseOrderDataTable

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
            If (Not (ds.Tables("vwReportPurchaseOrder")) Is Nothing) Then
                MyBase.Tables.Add(New vwReportPurchaseOrderDataTable(ds.Tables("vwReportPurchaseOrder")))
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
    Public ReadOnly Property vwReportPurchaseOrder() As vwReportPurchaseOrderDataTable
        Get
            Return Me.m_dtvwReportPurchaseOrder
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
        Dim cln As dsReportPurchaseOrder = CType(MyBase.Clone, dsReportPurchaseOrder)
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
            If (Not (ds.Tables("vwReportPurchaseOrder")) Is Nothing) Then
                MyBase.Tables.Add(New vwReportPurchaseOrderDataTable(ds.Tables("vwReportPurchaseOrder")))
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
        Me.m_dtvwReportPurchaseOrder = CType(MyBase.Tables("vwReportPurchaseOrder"), vwReportPurchaseOrderDataTable)
        If (initTable = True) Then
            If (Not (Me.m_dtvwReportPurchaseOrder) Is Nothing) Then
                Me.m_dtvwReportPurchaseOrder.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "dsReportPurchaseOrder"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsReportPurchaseOrder.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.m_dtvwReportPurchaseOrder = New vwReportPurchaseOrderDataTable
        MyBase.Tables.Add(Me.m_dtvwReportPurchaseOrder)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializevwReportPurchaseOrder() As Boolean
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
        Dim ds As dsReportPurchaseOrder = New dsReportPurchaseOrder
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
    Public Class vwReportPurchaseOrderDataTable
        Inherits Global.System.Data.TypedTableBase(Of vwReportPurchaseOrderRow)

        Private m_dcPurchaseOrderItemID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemQty As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemReceivedQty As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderNo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderDateRequired As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderNote As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderDatePlaced As Global.System.Data.DataColumn
        Private m_dciSupplierCompanyID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderRequisitioner As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderConfirmingTo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderShipTo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderShipvia As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderSupplierName As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderSupplierEmail As Global.System.Data.DataColumn
        Private m_dcItemNo As Global.System.Data.DataColumn
        Private m_dcItemDescription As Global.System.Data.DataColumn
        Private m_dcItemSupplierPartNo As Global.System.Data.DataColumn
        Private m_dcItemCategoryNo As Global.System.Data.DataColumn
        Private m_dcCompanyName As Global.System.Data.DataColumn
        Private m_dcAddressLine1 As Global.System.Data.DataColumn
        Private m_dcAddressLine2 As Global.System.Data.DataColumn
        Private m_dcSuburbName As Global.System.Data.DataColumn
        Private m_dcPostcodeNumber As Global.System.Data.DataColumn
        Private m_dcStateName As Global.System.Data.DataColumn
        Private m_dcItemCost As Global.System.Data.DataColumn
        Private m_dcItemPriceEffectiveDate As Global.System.Data.DataColumn
        Private m_dcItemPriceEffective As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderCost As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderItemComment As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "vwReportPurchaseOrder"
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

        Public ReadOnly Property PurchaseOrderItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemQty
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemReceivedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemReceivedQty
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderNo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderDateRequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderDateRequired
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderNote
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderDatePlacedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderDatePlaced
            End Get
        End Property

        Public ReadOnly Property iSupplierCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciSupplierCompanyID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderRequisitionerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderRequisitioner
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderConfirmingToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderConfirmingTo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderShipToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderShipTo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderShipviaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderShipvia
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderSupplierNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderSupplierName
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderSupplierEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderSupplierEmail
            End Get
        End Property

        Public ReadOnly Property ItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemNo
            End Get
        End Property

        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemDescription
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

        Public ReadOnly Property CompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyName
            End Get
        End Property

        Public ReadOnly Property AddressLine1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressLine1
            End Get
        End Property

        Public ReadOnly Property AddressLine2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressLine2
            End Get
        End Property

        Public ReadOnly Property SuburbNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSuburbName
            End Get
        End Property

        Public ReadOnly Property PostcodeNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPostcodeNumber
            End Get
        End Property

        Public ReadOnly Property StateNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStateName
            End Get
        End Property

        Public ReadOnly Property ItemCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCost
            End Get
        End Property

        Public ReadOnly Property ItemPriceEffectiveDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemPriceEffectiveDate
            End Get
        End Property

        Public ReadOnly Property ItemPriceEffectiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemPriceEffective
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderCost
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemCommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemComment
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As vwReportPurchaseOrderRow
            Get
                Return CType(Me.Rows(index), vwReportPurchaseOrderRow)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vwReportPurchaseOrderDataTable = CType(MyBase.Clone, vwReportPurchaseOrderDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vwReportPurchaseOrderDataTable
        End Function

        Friend Sub InitVars()
            Me.m_dcPurchaseOrderItemID = MyBase.Columns("PurchaseOrderItemID")
            Me.m_dcPurchaseOrderID = MyBase.Columns("PurchaseOrderID")
            Me.m_dcPurchaseOrderItemQty = MyBase.Columns("PurchaseOrderItemQty")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcPurchaseOrderItemReceivedQty = MyBase.Columns("PurchaseOrderItemReceivedQty")
            Me.m_dcPurchaseOrderNo = MyBase.Columns("PurchaseOrderNo")
            Me.m_dcPurchaseOrderDateRequired = MyBase.Columns("PurchaseOrderDateRequired")
            Me.m_dcPurchaseOrderNote = MyBase.Columns("PurchaseOrderNote")
            Me.m_dcPurchaseOrderDatePlaced = MyBase.Columns("PurchaseOrderDatePlaced")
            Me.m_dciSupplierCompanyID = MyBase.Columns("iSupplierCompanyID")
            Me.m_dcPurchaseOrderRequisitioner = MyBase.Columns("PurchaseOrderRequisitioner")
            Me.m_dcPurchaseOrderConfirmingTo = MyBase.Columns("PurchaseOrderConfirmingTo")
            Me.m_dcPurchaseOrderShipTo = MyBase.Columns("PurchaseOrderShipTo")
            Me.m_dcPurchaseOrderShipvia = MyBase.Columns("PurchaseOrderShipvia")
            Me.m_dcPurchaseOrderSupplierName = MyBase.Columns("PurchaseOrderSupplierName")
            Me.m_dcPurchaseOrderSupplierEmail = MyBase.Columns("PurchaseOrderSupplierEmail")
            Me.m_dcItemNo = MyBase.Columns("ItemNo")
            Me.m_dcItemDescription = MyBase.Columns("ItemDescription")
            Me.m_dcItemSupplierPartNo = MyBase.Columns("ItemSupplierPartNo")
            Me.m_dcItemCategoryNo = MyBase.Columns("ItemCategoryNo")
            Me.m_dcCompanyName = MyBase.Columns("CompanyName")
            Me.m_dcAddressLine1 = MyBase.Columns("AddressLine1")
            Me.m_dcAddressLine2 = MyBase.Columns("AddressLine2")
            Me.m_dcSuburbName = MyBase.Columns("SuburbName")
            Me.m_dcPostcodeNumber = MyBase.Columns("PostcodeNumber")
            Me.m_dcStateName = MyBase.Columns("StateName")
            Me.m_dcItemCost = MyBase.Columns("ItemCost")
            Me.m_dcItemPriceEffectiveDate = MyBase.Columns("ItemPriceEffectiveDate")
            Me.m_dcItemPriceEffective = MyBase.Columns("ItemPriceEffective")
            Me.m_dcPurchaseOrderCost = MyBase.Columns("PurchaseOrderCost")
            Me.m_dcPurchaseOrderItemComment = MyBase.Columns("PurchaseOrderItemComment")
        End Sub

        Private Sub InitClass()
            Me.m_dcPurchaseOrderItemID = New Global.System.Data.DataColumn("PurchaseOrderItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemID)

            Me.m_dcPurchaseOrderID = New Global.System.Data.DataColumn("PurchaseOrderID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderID)

            Me.m_dcPurchaseOrderItemQty = New Global.System.Data.DataColumn("PurchaseOrderItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemQty)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcPurchaseOrderItemReceivedQty = New Global.System.Data.DataColumn("PurchaseOrderItemReceivedQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemReceivedQty)

            Me.m_dcPurchaseOrderNo = New Global.System.Data.DataColumn("PurchaseOrderNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderNo)

            Me.m_dcPurchaseOrderDateRequired = New Global.System.Data.DataColumn("PurchaseOrderDateRequired", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderDateRequired)

            Me.m_dcPurchaseOrderNote = New Global.System.Data.DataColumn("PurchaseOrderNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderNote)

            Me.m_dcPurchaseOrderDatePlaced = New Global.System.Data.DataColumn("PurchaseOrderDatePlaced", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderDatePlaced)

            Me.m_dciSupplierCompanyID = New Global.System.Data.DataColumn("iSupplierCompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dciSupplierCompanyID)

            Me.m_dcPurchaseOrderRequisitioner = New Global.System.Data.DataColumn("PurchaseOrderRequisitioner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderRequisitioner)

            Me.m_dcPurchaseOrderConfirmingTo = New Global.System.Data.DataColumn("PurchaseOrderConfirmingTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderConfirmingTo)

            Me.m_dcPurchaseOrderShipTo = New Global.System.Data.DataColumn("PurchaseOrderShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderShipTo)

            Me.m_dcPurchaseOrderShipvia = New Global.System.Data.DataColumn("PurchaseOrderShipvia", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderShipvia)

            Me.m_dcPurchaseOrderSupplierName = New Global.System.Data.DataColumn("PurchaseOrderSupplierName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderSupplierName)

            Me.m_dcPurchaseOrderSupplierEmail = New Global.System.Data.DataColumn("PurchaseOrderSupplierEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderSupplierEmail)

            Me.m_dcItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemNo)

            Me.m_dcItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemDescription)

            Me.m_dcItemSupplierPartNo = New Global.System.Data.DataColumn("ItemSupplierPartNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSupplierPartNo)

            Me.m_dcItemCategoryNo = New Global.System.Data.DataColumn("ItemCategoryNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCategoryNo)

            Me.m_dcCompanyName = New Global.System.Data.DataColumn("CompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCompanyName)

            Me.m_dcAddressLine1 = New Global.System.Data.DataColumn("AddressLine1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressLine1)

            Me.m_dcAddressLine2 = New Global.System.Data.DataColumn("AddressLine2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressLine2)

            Me.m_dcSuburbName = New Global.System.Data.DataColumn("SuburbName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSuburbName)

            Me.m_dcPostcodeNumber = New Global.System.Data.DataColumn("PostcodeNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPostcodeNumber)

            Me.m_dcStateName = New Global.System.Data.DataColumn("StateName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcStateName)

            Me.m_dcItemCost = New Global.System.Data.DataColumn("ItemCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCost)

            Me.m_dcItemPriceEffectiveDate = New Global.System.Data.DataColumn("ItemPriceEffectiveDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemPriceEffectiveDate)

            Me.m_dcItemPriceEffective = New Global.System.Data.DataColumn("ItemPriceEffective", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemPriceEffective)

            Me.m_dcPurchaseOrderCost = New Global.System.Data.DataColumn("PurchaseOrderCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderCost)

            Me.m_dcPurchaseOrderItemComment = New Global.System.Data.DataColumn("PurchaseOrderItemComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderItemComment)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwReportPurchaseOrderRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vwReportPurchaseOrderRow)
        End Function

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class vwReportPurchaseOrderRow
        Inherits Global.System.Data.DataRow

        Private m_dtvwReportPurchaseOrder As vwReportPurchaseOrderDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtvwReportPurchaseOrder = CType(Me.Table, vwReportPurchaseOrderDataTable)
        End Sub

        Public Property PurchaseOrderItemID() As Long
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemIDColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderID() As Long
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderIDColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemQtyColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwReportPurchaseOrder.ItemIDColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemReceivedQty() As Integer
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemReceivedQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemReceivedQtyColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderNo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderNoColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderDateRequired() As Date
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderDateRequiredColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderDateRequiredColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderNote() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderNoteColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderDatePlaced() As Date
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderDatePlacedColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderDatePlacedColumn) = value
            End Set
        End Property

        Public Property iSupplierCompanyID() As Long
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.iSupplierCompanyIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtvwReportPurchaseOrder.iSupplierCompanyIDColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderRequisitioner() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderRequisitionerColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderRequisitionerColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderConfirmingTo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderConfirmingToColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderConfirmingToColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderShipTo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderShipToColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderShipToColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderShipvia() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderShipviaColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderShipviaColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderSupplierName() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderSupplierNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderSupplierNameColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderSupplierEmail() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderSupplierEmailColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderSupplierEmailColumn) = value
            End Set
        End Property

        Public Property ItemNo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.ItemNoColumn) = value
            End Set
        End Property

        Public Property ItemDescription() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.ItemDescriptionColumn) = value
            End Set
        End Property

        Public Property ItemSupplierPartNo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemSupplierPartNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.ItemSupplierPartNoColumn) = value
            End Set
        End Property

        Public Property ItemCategoryNo() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemCategoryNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.ItemCategoryNoColumn) = value
            End Set
        End Property

        Public Property CompanyName() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.CompanyNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.CompanyNameColumn) = value
            End Set
        End Property

        Public Property AddressLine1() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.AddressLine1Column), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.AddressLine1Column) = value
            End Set
        End Property

        Public Property AddressLine2() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.AddressLine2Column), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.AddressLine2Column) = value
            End Set
        End Property

        Public Property SuburbName() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.SuburbNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.SuburbNameColumn) = value
            End Set
        End Property

        Public Property PostcodeNumber() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PostcodeNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PostcodeNumberColumn) = value
            End Set
        End Property

        Public Property StateName() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.StateNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.StateNameColumn) = value
            End Set
        End Property

        Public Property ItemCost() As Decimal
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemCostColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtvwReportPurchaseOrder.ItemCostColumn) = value
            End Set
        End Property

        Public Property ItemPriceEffectiveDate() As Date
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemPriceEffectiveDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtvwReportPurchaseOrder.ItemPriceEffectiveDateColumn) = value
            End Set
        End Property

        Public Property ItemPriceEffective() As Boolean
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.ItemPriceEffectiveColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtvwReportPurchaseOrder.ItemPriceEffectiveColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderCost() As Decimal
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderCostColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderCostColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderItemComment() As String
            Get
                Return CType(Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemCommentColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtvwReportPurchaseOrder.PurchaseOrderItemCommentColumn) = value
            End Set
        End Property

    End Class

End Class
