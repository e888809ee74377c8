' Declares the typed DataTable and DataRow for iItem records inside clsDbiItem, plus clsDsiItem, a
' DataSet built around one such table. The table's constructor names it "iItem" and, through
' InitClass, adds 31 typed columns in a fixed order. Each DataColumn is kept in a field that a
' read-only property returns. Rows are created through NewRowFromBuilder as clsDriItem, whose
' constructor caches the owning table so that each property reads or writes its cell by column
' object. clsDsiItem creates the table on construction and exposes it as iItem. The column names
' match those that the lookup, picker and label queries of clsDbiItem select.
Partial Friend NotInheritable Class clsDbiItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriItem)

        ''' <summary>
        ''' These fields are assigned only in InitClass and are read by the column properties and by
        ''' clsDriItem's properties, so they are all set by the time the constructor returns.
        ''' </summary>
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcItemNo As Global.System.Data.DataColumn
        Private m_dcItemAltNo As Global.System.Data.DataColumn
        Private m_dcItemDescription As Global.System.Data.DataColumn
        Private m_dcItemCheckoutLength As Global.System.Data.DataColumn
        ''' <summary>
        ''' The tracking flags are Boolean columns. IsTrack treats an item as tracked when any of
        ''' its serial number, pallet, lot or date code flags is 1 in the database.
        ''' </summary>
        Private m_dcItemTrackedBySerialNumber As Global.System.Data.DataColumn
        Private m_dcItemTrackedByPallet As Global.System.Data.DataColumn
        Private m_dcItemTrackedByLot As Global.System.Data.DataColumn
        Private m_dcItemUserRequirementByPO As Global.System.Data.DataColumn
        Private m_dcItemUserRequirementBySupplier As Global.System.Data.DataColumn
        Private m_dcItemUserRequirementByCustomer As Global.System.Data.DataColumn
        Private m_dcItemUnitOfMeasure As Global.System.Data.DataColumn
        Private m_dcItemDimensionUnit As Global.System.Data.DataColumn
        ''' <summary>
        ''' Length, width, height and weight are Decimal values. Their units are kept separately as
        ''' text in ItemDimensionUnit and ItemWeightUnit.
        ''' </summary>
        Private m_dcItemLength As Global.System.Data.DataColumn
        Private m_dcItemWidth As Global.System.Data.DataColumn
        Private m_dcItemHeight As Global.System.Data.DataColumn
        Private m_dcItemWeightUnit As Global.System.Data.DataColumn
        Private m_dcItemWeight As Global.System.Data.DataColumn
        Private m_dcItemNotes As Global.System.Data.DataColumn
        Private m_dcItemSupplierPartNo As Global.System.Data.DataColumn
        ''' <summary>
        ''' These two fields and their properties keep the lower-case i of their column names,
        ''' iManufacturerCompanyID and iSupplierCompanyID.
        ''' </summary>
        Private m_dciManufacturerCompanyID As Global.System.Data.DataColumn
        Private m_dciSupplierCompanyID As Global.System.Data.DataColumn
        ''' <summary>
        ''' The picker query in GetDataSet treats a NULL ItemIsInactive as active through
        ''' ISNULL(ItemIsInactive, 0) = 0, and this Boolean column can hold that NULL as DBNull.
        ''' </summary>
        Private m_dcItemIsInactive As Global.System.Data.DataColumn
        Private m_dcItemTrackedByDateCode As Global.System.Data.DataColumn
        Private m_dcItemType As Global.System.Data.DataColumn
        Private m_dcTaxID As Global.System.Data.DataColumn
        Private m_dcCategoryID As Global.System.Data.DataColumn
        ''' <summary>
        ''' The company name columns are plain stored strings. No expression links them to the
        ''' company ID columns, because every column here is created with Nothing as its expression.
        ''' </summary>
        Private m_dcItemManufacturerCompanyName As Global.System.Data.DataColumn
        Private m_dcItemSupplierCompanyName As Global.System.Data.DataColumn
        Private m_dcItemCategoryNo As Global.System.Data.DataColumn
        ''' <summary>
        ''' ItemBarcodeNo is one of the three columns that the code lookups match a scanned code
        ''' against, together with ItemNo and ItemAltNo.
        ''' </summary>
        Private m_dcItemBarcodeNo As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            ' A DataSet finds this table by the name "iItem", and an adapter fill given that table
            ' name does too.
            Me.TableName = "iItem"
            ' Between BeginInit and EndInit the table is initializing, so the 31 columns that
            ' InitClass adds take effect together.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' These properties return column objects, not values. Index a row with them, e.g.
        ''' row(tbl.ItemNoColumn), to read a cell without naming it by string.
        ''' </summary>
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

        Public ReadOnly Property ItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemDescription
            End Get
        End Property

        Public ReadOnly Property ItemCheckoutLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckoutLength
            End Get
        End Property

        ''' <summary>
        ''' IsSerialTracking reads the same ItemTrackedBySerialNumber column from the database and
        ''' converts it with CBool.
        ''' </summary>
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

        Public ReadOnly Property ItemUserRequirementByPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemUserRequirementByPO
            End Get
        End Property

        Public ReadOnly Property ItemUserRequirementBySupplierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemUserRequirementBySupplier
            End Get
        End Property

        Public ReadOnly Property ItemUserRequirementByCustomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemUserRequirementByCustomer
            End Get
        End Property

        Public ReadOnly Property ItemUnitOfMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemUnitOfMeasure
            End Get
        End Property

        Public ReadOnly Property ItemDimensionUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemDimensionUnit
            End Get
        End Property

        Public ReadOnly Property ItemLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemLength
            End Get
        End Property

        Public ReadOnly Property ItemWidthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemWidth
            End Get
        End Property

        Public ReadOnly Property ItemHeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemHeight
            End Get
        End Property

        Public ReadOnly Property ItemWeightUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemWeightUnit
            End Get
        End Property

        Public ReadOnly Property ItemWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemWeight
            End Get
        End Property

        Public ReadOnly Property ItemNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemNotes
            End Get
        End Property

        Public ReadOnly Property ItemSupplierPartNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSupplierPartNo
            End Get
        End Property

        ''' <summary>
        ''' The property names keep the lower-case i as well, so code refers to them as
        ''' iManufacturerCompanyIDColumn and iSupplierCompanyIDColumn.
        ''' </summary>
        Public ReadOnly Property iManufacturerCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciManufacturerCompanyID
            End Get
        End Property

        Public ReadOnly Property iSupplierCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciSupplierCompanyID
            End Get
        End Property

        Public ReadOnly Property ItemIsInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemIsInactive
            End Get
        End Property

        Public ReadOnly Property ItemTrackedByDateCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackedByDateCode
            End Get
        End Property

        Public ReadOnly Property ItemTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemType
            End Get
        End Property

        Public ReadOnly Property TaxIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaxID
            End Get
        End Property

        Public ReadOnly Property CategoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCategoryID
            End Get
        End Property

        Public ReadOnly Property ItemManufacturerCompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemManufacturerCompanyName
            End Get
        End Property

        Public ReadOnly Property ItemSupplierCompanyNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSupplierCompanyName
            End Get
        End Property

        Public ReadOnly Property ItemCategoryNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCategoryNo
            End Get
        End Property

        Public ReadOnly Property ItemBarcodeNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemBarcodeNo
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' ItemID is Long, the same type that GetID returns and that the ItemID-based lookups
            ' take. Because DBNull is rejected here, a row cannot be added to the table until its
            ' ItemID is set.
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcItemNo = New Global.System.Data.DataColumn("ItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemNo)
            Me.m_dcItemAltNo = New Global.System.Data.DataColumn("ItemAltNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemAltNo)
            Me.m_dcItemDescription = New Global.System.Data.DataColumn("ItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemDescription)
            ' ItemCheckoutLength is a whole number held as Integer; clsDriItem reads it back with
            ' CType to Integer.
            Me.m_dcItemCheckoutLength = New Global.System.Data.DataColumn("ItemCheckoutLength", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckoutLength)
            ' Boolean columns take the bit values of the database flags; a NULL flag arrives as
            ' DBNull, not as False.
            Me.m_dcItemTrackedBySerialNumber = New Global.System.Data.DataColumn("ItemTrackedBySerialNumber", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedBySerialNumber)
            Me.m_dcItemTrackedByPallet = New Global.System.Data.DataColumn("ItemTrackedByPallet", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedByPallet)
            Me.m_dcItemTrackedByLot = New Global.System.Data.DataColumn("ItemTrackedByLot", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedByLot)
            Me.m_dcItemUserRequirementByPO = New Global.System.Data.DataColumn("ItemUserRequirementByPO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemUserRequirementByPO)
            Me.m_dcItemUserRequirementBySupplier = New Global.System.Data.DataColumn("ItemUserRequirementBySupplier", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemUserRequirementBySupplier)
            Me.m_dcItemUserRequirementByCustomer = New Global.System.Data.DataColumn("ItemUserRequirementByCustomer", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemUserRequirementByCustomer)
            Me.m_dcItemUnitOfMeasure = New Global.System.Data.DataColumn("ItemUnitOfMeasure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemUnitOfMeasure)
            Me.m_dcItemDimensionUnit = New Global.System.Data.DataColumn("ItemDimensionUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemDimensionUnit)
            ' The dimension columns are Decimal, so fractional measurements keep their exact
            ' decimal digits.
            Me.m_dcItemLength = New Global.System.Data.DataColumn("ItemLength", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemLength)
            Me.m_dcItemWidth = New Global.System.Data.DataColumn("ItemWidth", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemWidth)
            Me.m_dcItemHeight = New Global.System.Data.DataColumn("ItemHeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemHeight)
            Me.m_dcItemWeightUnit = New Global.System.Data.DataColumn("ItemWeightUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemWeightUnit)
            Me.m_dcItemWeight = New Global.System.Data.DataColumn("ItemWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemWeight)
            Me.m_dcItemNotes = New Global.System.Data.DataColumn("ItemNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemNotes)
            Me.m_dcItemSupplierPartNo = New Global.System.Data.DataColumn("ItemSupplierPartNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSupplierPartNo)
            ' The company ID columns are Long, like ItemID, TaxID and CategoryID, so all the ID
            ' columns of this table share one type.
            Me.m_dciManufacturerCompanyID = New Global.System.Data.DataColumn("iManufacturerCompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dciManufacturerCompanyID)
            Me.m_dciSupplierCompanyID = New Global.System.Data.DataColumn("iSupplierCompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dciSupplierCompanyID)
            Me.m_dcItemIsInactive = New Global.System.Data.DataColumn("ItemIsInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemIsInactive)
            Me.m_dcItemTrackedByDateCode = New Global.System.Data.DataColumn("ItemTrackedByDateCode", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackedByDateCode)
            Me.m_dcItemType = New Global.System.Data.DataColumn("ItemType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemType)
            Me.m_dcTaxID = New Global.System.Data.DataColumn("TaxID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaxID)
            Me.m_dcCategoryID = New Global.System.Data.DataColumn("CategoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCategoryID)
            Me.m_dcItemManufacturerCompanyName = New Global.System.Data.DataColumn("ItemManufacturerCompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemManufacturerCompanyName)
            Me.m_dcItemSupplierCompanyName = New Global.System.Data.DataColumn("ItemSupplierCompanyName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSupplierCompanyName)
            Me.m_dcItemCategoryNo = New Global.System.Data.DataColumn("ItemCategoryNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCategoryNo)
            ' ItemBarcodeNo is added last, at index 30 of the 31 columns, with ItemID at 0 and
            ' ItemNo at 1. Inserting a column earlier in this list shifts every later index by
            ' one.
            Me.m_dcItemBarcodeNo = New Global.System.Data.DataColumn("ItemBarcodeNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemBarcodeNo)
        End Sub

        ''' <summary>
        ''' The base DataTable calls this whenever it creates a row, so every row of this table is a
        ''' clsDriItem and the cast in its constructor finds a clsDtiItem.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriItem(builder)
        End Function

        ''' <summary>
        ''' Reports the row type to the base table, which uses it when it creates arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriItem)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriItem

        ''' <summary>
        ''' The constructor is called only through the builder that NewRowFromBuilder receives, so a
        ''' row always starts out attached to a clsDtiItem.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The owning table is cached once here, so each property reaches its column without
            ' casting Me.Table again.
            Me.m_dtiItem = CType(Me.Table, clsDtiItem)
        End Sub

        Public Property ItemID() As Long
            Get
                ' A row from NewRow that has not been filled still holds DBNull here and makes
                ' this getter throw InvalidCastException. Once the row is in the table, ItemID
                ' cannot be DBNull, because the column rejects it.
                Return CType(Me(Me.m_dtiItem.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                ' The value is stored through the row indexer, which converts it to Long and
                ' raises the table's ColumnChanging and ColumnChanged events.
                Me(Me.m_dtiItem.ItemIDColumn) = value
            End Set
        End Property

        Public Property ItemNo() As String
            Get
                ' A NULL ItemNo from the database makes this getter throw rather than return "" or
                ' Nothing; check row.IsNull(tbl.ItemNoColumn) first when that can happen.
                Return CType(Me(Me.m_dtiItem.ItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItem.ItemNoColumn) = value
            End Set
        End Property

        Public Property ItemAltNo() As String
            Get
                ' The picker and label queries wrap ItemAltNo in ISNULL, so the column can be
                ' NULL. Reading it through this property throws in that case.
                Return CType(Me(Me.m_dtiItem.ItemAltNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItem.ItemAltNoColumn) = value
            End Set
        End Property

        Public Property ItemDescription() As String
            Get
                ' The same rule holds for ItemDescription: a DBNull cell throws, and an empty
                ' description read here must have been stored as "".
                Return CType(Me(Me.m_dtiItem.ItemDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItem.ItemDescriptionColumn) = value
            End Set
        End Property

        Public Property ItemCheckoutLength() As Integer
            Get
                ' An Integer cell converts directly. A DBNull cell throws InvalidCastException
                ' instead of returning 0.
                Return CType(Me(Me.m_dtiItem.ItemCheckoutLengthColumn), Integer)
            End Get
            Set(value As Integer)
                ' Setting a value converts it to the column's Integer type. A value outside that
                ' type's range, or one that cannot be converted, raises an exception from the row
                ' indexer.
                Me(Me.m_dtiItem.ItemCheckoutLengthColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiItem
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's single table, created in InitClass and exposed through iItem.
    ''' </summary>
    Private dtiItem As clsDbiItem.clsDtiItem

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content makes the designer serialize the table's contents instead of the property value, and
    ''' Browsable(False) keeps the property out of the property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iItem() As clsDbiItem.clsDtiItem
        Get
            ' Returns the instance that InitClass created; the set itself adds no other table.
            Return Me.dtiItem
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iItem") fills this typed table
        ' and its rows come back as clsDriItem.
        Me.DataSetName = "iItem"
        ' This XML namespace applies when the set is written to or read from XML.
        Me.Namespace = "http://tempuri.org/iItem.xsd"
        Me.dtiItem = New clsDbiItem.clsDtiItem
        ' The field is assigned before the table is added, so iItem does not return Nothing once
        ' the constructor has run.
        MyBase.Tables.Add(Me.dtiItem)
    End Sub

End Class
