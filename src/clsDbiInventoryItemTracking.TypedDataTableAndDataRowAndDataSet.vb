' Defines a typed table, typed row and typed DataSet for inventory item tracking records. The
' records have eight columns: a Long key, inventory, pallet and lot IDs, serial number, Integer
' quantity, date code and Integer check-out quantity. The DataSet creates one table, and the
' table's constructor adds the columns in InitClass and keeps each DataColumn in a field.
' NewRowFromBuilder makes every row the table creates a clsDriInventoryItemTracking. Each row
' caches its owning typed table and reads or writes cells through the stored column objects,
' casting to the column's CLR type.
Partial Friend NotInheritable Class clsDbiInventoryItemTracking

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryItemTracking
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryItemTracking)

        ''' <summary>
        ''' Column handles are set once in InitClass and returned by the ...Column properties. The
        ''' row class indexes cells through these objects, not by name or position.
        ''' </summary>
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcSerialNumber As Global.System.Data.DataColumn
        Private m_dcPalletID As Global.System.Data.DataColumn
        Private m_dcLotID As Global.System.Data.DataColumn
        Private m_dcQuantity As Global.System.Data.DataColumn
        Private m_dcDateCode As Global.System.Data.DataColumn
        Private m_dcCheckOutQuantity As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table is named first, then InitClass runs inside BeginInit/EndInit, so all columns
        ''' exist before any row can be created.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryItemTracking"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Each ...Column property returns the DataColumn stored by InitClass. Because the
        ''' constructor always runs InitClass, none of them is Nothing after construction.
        ''' </summary>
        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property SerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialNumber
            End Get
        End Property

        Public ReadOnly Property PalletIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPalletID
            End Get
        End Property

        Public ReadOnly Property LotIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLotID
            End Get
        End Property

        Public ReadOnly Property QuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcQuantity
            End Get
        End Property

        Public ReadOnly Property DateCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDateCode
            End Get
        End Property

        Public ReadOnly Property CheckOutQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCheckOutQuantity
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' A row from NewRow starts with DBNull here, so InventoryItemTrackingID must be set
            ' before the row is added to the table, or NoNullAllowedException is raised.
            Me.m_dcInventoryItemTrackingID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)
            Me.m_dcSerialNumber = New Global.System.Data.DataColumn("SerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialNumber)
            Me.m_dcPalletID = New Global.System.Data.DataColumn("PalletID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPalletID)
            Me.m_dcLotID = New Global.System.Data.DataColumn("LotID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLotID)
            ' Quantity and CheckOutQuantity are Integer, unlike the Long ID columns, and their row
            ' properties cast with CType to Integer to match.
            Me.m_dcQuantity = New Global.System.Data.DataColumn("Quantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcQuantity)
            Me.m_dcDateCode = New Global.System.Data.DataColumn("DateCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcDateCode)
            Me.m_dcCheckOutQuantity = New Global.System.Data.DataColumn("CheckOutQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCheckOutQuantity)
        End Sub

        ''' <summary>
        ''' DataTable calls this for every row it creates, whether through NewRow or while loading
        ''' or filling rows. So each row in this table can be cast to clsDriInventoryItemTracking.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryItemTracking(builder)
        End Function

        ''' <summary>
        ''' Tells DataTable which type to use when it allocates row arrays, such as the result of
        ''' Select, so those arrays hold clsDriInventoryItemTracking.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryItemTracking)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryItemTracking
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached once per row, so each property reaches its column handle without casting Me.Table
        ''' again.
        ''' </summary>
        Private m_dtiInventoryItemTracking As clsDtiInventoryItemTracking

        ''' <summary>
        ''' The builder comes from the typed table's NewRowFromBuilder, so Me.Table is a
        ''' clsDtiInventoryItemTracking and the CType succeeds. A table of any other type would make
        ''' the cast throw InvalidCastException.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryItemTracking = CType(Me.Table, clsDtiInventoryItemTracking)
        End Sub

        ''' <summary>
        ''' Every property indexes with the column object from the cached table. A getter on a cell
        ''' holding DBNull throws InvalidCastException from CType. InventoryItemTrackingID cannot be
        ''' DBNull in an added row, but other cells need an IsNull check before their property is
        ''' read.
        ''' </summary>
        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryItemTracking.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property InventoryID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.InventoryIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryItemTracking.InventoryIDColumn) = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.SerialNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryItemTracking.SerialNumberColumn) = value
            End Set
        End Property

        Public Property PalletID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.PalletIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryItemTracking.PalletIDColumn) = value
            End Set
        End Property

        Public Property LotID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.LotIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryItemTracking.LotIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For example, reading Quantity on a row just made by NewRow throws rather than returning
        ''' 0, because the cell is still DBNull.
        ''' </summary>
        Public Property Quantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.QuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryItemTracking.QuantityColumn) = value
            End Set
        End Property

        Public Property DateCode() As String
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.DateCodeColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryItemTracking.DateCodeColumn) = value
            End Set
        End Property

        Public Property CheckOutQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryItemTracking.CheckOutQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryItemTracking.CheckOutQuantityColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventoryItemTracking
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the only table this DataSet adds. It is set in InitClass and returned unchanged by
    ''' iInventoryItemTracking.
    ''' </summary>
    Private dtiInventoryItemTracking As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' InitClass runs between BeginInit and EndInit, so the DataSet name, namespace and its
        ' single table are in place before the DataSet is used.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content tells the designer to serialize the table's contents rather than the reference, and
    ''' Browsable(False) hides the property from the property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryItemTracking() As clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        Get
            Return Me.dtiInventoryItemTracking
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventoryItemTracking") fills this typed table
        ' and its rows come back as clsDriInventoryItemTracking.
        Me.DataSetName = "iInventoryItemTracking"
        ' Sets the XML namespace the DataSet uses when it reads or writes XML and its schema.
        Me.Namespace = "http://tempuri.org/iInventoryItemTracking.xsd"
        Me.dtiInventoryItemTracking = New clsDbiInventoryItemTracking.clsDtiInventoryItemTracking
        ' Adding the table to Tables makes it belong to this DataSet. The table then follows the
        ' DataSet's CaseSensitive and Locale unless those are set on the table itself.
        MyBase.Tables.Add(Me.dtiInventoryItemTracking)
    End Sub

End Class
