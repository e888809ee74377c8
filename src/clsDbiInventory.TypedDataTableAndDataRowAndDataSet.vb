' Defines a typed table, row and data set for stock records. The table's constructor runs
' InitClass between BeginInit and EndInit to create ten columns (IDs as Long, quantities as
' Integer, two Boolean flags) and keeps them in fields. NewRowFromBuilder makes each row a
' clsDriInventory, whose properties convert values through those fields. clsDsiInventory builds
' one such table and exposes it as iInventory, and the lookup and report methods of
' clsDbiInventory pass the same table name when they fill.
Partial Friend NotInheritable Class clsDbiInventory

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventory
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventory)

        ''' <summary>
        ''' Only InitClass assigns these ten fields. The ordinals come from the Add calls there, not
        ''' from this field order: for example, InventoryID is 0, InventoryPackedQty is 4 and
        ''' InventoryIsActive is 9.
        ''' </summary>
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcInventoryMinStockQty As Global.System.Data.DataColumn
        Private m_dcInventoryMaxStockQty As Global.System.Data.DataColumn
        Private m_dcInventoryReorderStockQty As Global.System.Data.DataColumn
        Private m_dcInventoryPackedQty As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingSelect As Global.System.Data.DataColumn
        Private m_dcInventoryInStockQty As Global.System.Data.DataColumn
        Private m_dcLocationID As Global.System.Data.DataColumn
        Private m_dcInventoryIsActive As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventory"
            ' InitClass runs inside BeginInit and EndInit, so the table finishes initializing only
            ' after all ten columns are added.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Row properties index through this column object, which avoids a name lookup and keeps
        ''' working if the column is renamed.
        ''' </summary>
        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property InventoryMinStockQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMinStockQty
            End Get
        End Property

        Public ReadOnly Property InventoryMaxStockQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMaxStockQty
            End Get
        End Property

        Public ReadOnly Property InventoryReorderStockQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReorderStockQty
            End Get
        End Property

        Public ReadOnly Property InventoryPackedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryPackedQty
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingSelectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingSelect
            End Get
        End Property

        Public ReadOnly Property InventoryInStockQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryInStockQty
            End Get
        End Property

        Public ReadOnly Property LocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLocationID
            End Get
        End Property

        Public ReadOnly Property InventoryIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryIsActive
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' The column's default is DBNull, so adding a row with InventoryID unset raises
            ' NoNullAllowedException.
            Me.m_dcInventoryID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryID)
            ' Quantities are Integer while IDs are Long, so a value beyond the Integer range
            ' cannot be stored in the quantity columns.
            Me.m_dcInventoryMinStockQty = New Global.System.Data.DataColumn("InventoryMinStockQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryMinStockQty)
            Me.m_dcInventoryMaxStockQty = New Global.System.Data.DataColumn("InventoryMaxStockQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryMaxStockQty)
            Me.m_dcInventoryReorderStockQty = New Global.System.Data.DataColumn("InventoryReorderStockQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReorderStockQty)
            Me.m_dcInventoryPackedQty = New Global.System.Data.DataColumn("InventoryPackedQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryPackedQty)
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)
            ' This Boolean flag sits at ordinal 6, apart from the InventoryIsActive flag at
            ' ordinal 9.
            Me.m_dcInventoryItemTrackingSelect = New Global.System.Data.DataColumn("InventoryItemTrackingSelect", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingSelect)
            ' The in-stock quantity sits at ordinal 7, after the flag, not beside the other
            ' quantities at ordinals 1 to 4.
            Me.m_dcInventoryInStockQty = New Global.System.Data.DataColumn("InventoryInStockQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryInStockQty)
            Me.m_dcLocationID = New Global.System.Data.DataColumn("LocationID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLocationID)
            Me.m_dcInventoryIsActive = New Global.System.Data.DataColumn("InventoryIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryIsActive)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The table calls this for every row it makes, so NewRow and fills yield
            ' clsDriInventory rows.
            Return New clsDriInventory(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            ' Gives the base table the row type for the arrays of rows it creates.
            Return GetType(clsDriInventory)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventory
        Inherits Global.System.Data.DataRow

        Private m_dtiInventory As clsDtiInventory

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder comes from a clsDtiInventory, so this cast holds. Caching the table
            ' spares each property the cast.
            Me.m_dtiInventory = CType(Me.Table, clsDtiInventory)
        End Sub

        Public Property InventoryID() As Long
            Get
                Return CType(Me(Me.m_dtiInventory.InventoryIDColumn), Long)
            End Get
            Set(value As Long)
                ' A key already used by another row is not rejected, because InitClass sets no
                ' unique constraint or primary key on InventoryID.
                Me(Me.m_dtiInventory.InventoryIDColumn) = value
            End Set
        End Property

        Public Property InventoryMinStockQty() As Integer
            Get
                ' Each of the nine nullable columns throws InvalidCastException here when its
                ' value is DBNull, so test IsNull with the matching column first.
                Return CType(Me(Me.m_dtiInventory.InventoryMinStockQtyColumn), Integer)
            End Get
            Set(value As Integer)
                ' On an Unchanged row, assigning any property marks the row Modified until
                ' AcceptChanges.
                Me(Me.m_dtiInventory.InventoryMinStockQtyColumn) = value
            End Set
        End Property

        Public Property InventoryMaxStockQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventory.InventoryMaxStockQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventory.InventoryMaxStockQtyColumn) = value
            End Set
        End Property

        Public Property InventoryReorderStockQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventory.InventoryReorderStockQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventory.InventoryReorderStockQtyColumn) = value
            End Set
        End Property

        Public Property InventoryPackedQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventory.InventoryPackedQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventory.InventoryPackedQtyColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiInventory.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventory.ItemIDColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingSelect() As Boolean
            Get
                ' A DBNull selection flag also throws here, so a new row needs a value before this
                ' is read.
                Return CType(Me(Me.m_dtiInventory.InventoryItemTrackingSelectColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiInventory.InventoryItemTrackingSelectColumn) = value
            End Set
        End Property

        Public Property InventoryInStockQty() As Integer
            Get
                ' A DBNull in-stock quantity throws here, for example on a new row not yet given a
                ' quantity.
                Return CType(Me(Me.m_dtiInventory.InventoryInStockQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventory.InventoryInStockQtyColumn) = value
            End Set
        End Property

        Public Property LocationID() As Long
            Get
                Return CType(Me(Me.m_dtiInventory.LocationIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventory.LocationIDColumn) = value
            End Set
        End Property

        Public Property InventoryIsActive() As Boolean
            Get
                ' A stock record whose flag is DBNull throws here instead of reading as inactive.
                Return CType(Me(Me.m_dtiInventory.InventoryIsActiveColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiInventory.InventoryIsActiveColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventory
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Only InitClass sets this field, and the iInventory property exposes it unchanged.
    ''' </summary>
    Private dtiInventory As clsDbiInventory.clsDtiInventory

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' The table is added before EndInit, which ends the initialization that BeginInit started.
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventory() As clsDbiInventory.clsDtiInventory
        Get
            Return Me.dtiInventory
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventory") fills this typed table
        ' and its rows come back as clsDriInventory.
        Me.DataSetName = "iInventory"
        Me.Namespace = "http://tempuri.org/iInventory.xsd"
        ' Each data set gets its own instance, so a second clsDsiInventory builds a separate
        ' table.
        Me.dtiInventory = New clsDbiInventory.clsDtiInventory
        MyBase.Tables.Add(Me.dtiInventory)
    End Sub

End Class
