' Typed DataTable and DataRow for iItemTracking, plus a DataSet that holds one such table. The
' DataSet's constructor creates the table, whose own constructor adds six columns in InitClass.
' The table's NewRowFromBuilder makes every row a clsDriItemTracking, which caches its table and
' reads and writes each column through that table's column properties. The DataSet hands the table
' out through its iItemTracking property, which refers to it from construction on.
Partial Friend NotInheritable Class clsDbiItemTracking

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItemTracking
        Inherits Global.System.Data.TypedTableBase(Of clsDriItemTracking)

        ''' <summary>
        ''' Set only in InitClass; no InitVars exists here, so these fields are the sole link
        ''' between the row properties and the columns.
        ''' </summary>
        Private m_dcItemTrackingID As Global.System.Data.DataColumn
        Private m_dcItemTrackingSerialNumber As Global.System.Data.DataColumn
        Private m_dcPalletID As Global.System.Data.DataColumn
        Private m_dcLotID As Global.System.Data.DataColumn
        Private m_dcIsInInventory As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn

        ''' <summary>
        ''' The name is set before InitClass adds the six columns, and EndInit completes
        ''' initialisation once all of them exist.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iItemTracking"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property ItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackingID
            End Get
        End Property

        Public ReadOnly Property ItemTrackingSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemTrackingSerialNumber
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

        Public ReadOnly Property IsInInventoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcIsInInventory
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcItemTrackingID = New Global.System.Data.DataColumn("ItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' The table rejects DBNull in ItemTrackingID when a row is added or its edit ends; the
            ' other five columns accept it.
            Me.m_dcItemTrackingID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemTrackingID)
            ' The only String column; the others hold Long or Boolean values.
            Me.m_dcItemTrackingSerialNumber = New Global.System.Data.DataColumn("ItemTrackingSerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemTrackingSerialNumber)
            Me.m_dcPalletID = New Global.System.Data.DataColumn("PalletID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPalletID)
            Me.m_dcLotID = New Global.System.Data.DataColumn("LotID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLotID)
            Me.m_dcIsInInventory = New Global.System.Data.DataColumn("IsInInventory", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcIsInInventory)
            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)
        End Sub

        ''' <summary>
        ''' DataTable.NewRow and adapter loading create rows here, so every row of this table is a
        ''' clsDriItemTracking.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriItemTracking(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriItemTracking)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriItemTracking
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached once in the constructor so each property reaches its column without casting
        ''' Me.Table again.
        ''' </summary>
        Private m_dtiItemTracking As clsDtiItemTracking

        ''' <summary>
        ''' A DataRowBuilder is supplied only by the table creating the row, so Me.Table here is
        ''' always a clsDtiItemTracking.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiItemTracking = CType(Me.Table, clsDtiItemTracking)
        End Sub

        Public Property ItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiItemTracking.ItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemTracking.ItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property ItemTrackingSerialNumber() As String
            Get
                ' A DBNull serial number makes this cast throw InvalidCastException instead of
                ' returning Nothing, since the column allows DBNull.
                Return CType(Me(Me.m_dtiItemTracking.ItemTrackingSerialNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItemTracking.ItemTrackingSerialNumberColumn) = value
            End Set
        End Property

        Public Property PalletID() As Long
            Get
                Return CType(Me(Me.m_dtiItemTracking.PalletIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemTracking.PalletIDColumn) = value
            End Set
        End Property

        Public Property LotID() As Long
            Get
                Return CType(Me(Me.m_dtiItemTracking.LotIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemTracking.LotIDColumn) = value
            End Set
        End Property

        Public Property IsInInventory() As Boolean
            Get
                ' IsInInventory allows DBNull, and on such a row this cast to Boolean throws
                ' rather than giving False.
                Return CType(Me(Me.m_dtiItemTracking.IsInInventoryColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiItemTracking.IsInInventoryColumn) = value
            End Set
        End Property

        Public Property InventoryID() As Long
            Get
                Return CType(Me(Me.m_dtiItemTracking.InventoryIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemTracking.InventoryIDColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiItemTracking
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Assigned once in InitClass and not replaced in this class, so iItemTracking returns the same
    ''' table for the DataSet's whole lifetime.
    ''' </summary>
    Private dtiItemTracking As clsDbiItemTracking.clsDtiItemTracking

    ''' <summary>
    ''' The debugger steps over this constructor and InitClass instead of into them.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The designer serialises the table's contents rather than the property itself, and the
    ''' property is hidden from property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iItemTracking() As clsDbiItemTracking.clsDtiItemTracking
        Get
            Return Me.dtiItemTracking
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iItemTracking") fills this typed table
        ' and its rows come back as clsDriItemTracking.
        Me.DataSetName = "iItemTracking"
        ' Used when the DataSet is written to or read from XML; the table has no Namespace of its
        ' own, so it takes this one.
        Me.Namespace = "http://tempuri.org/iItemTracking.xsd"
        ' The table is created and added exactly once; a DataTable can belong to only one DataSet,
        ' so adding it elsewhere would throw.
        Me.dtiItemTracking = New clsDbiItemTracking.clsDtiItemTracking
        MyBase.Tables.Add(Me.dtiItemTracking)
    End Sub

End Class
