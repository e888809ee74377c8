' Keeps check-in records in memory with typed access, using three classes. The table subclass
' builds eight fixed columns. The row subclass reads and writes those columns as typed properties.
' The DataSet owns one instance of the table. Rows reach the table either through the DataSet's
' iInventoryCheckIn property or by an adapter filling the table name, and the table's row factory
' returns each new row as clsDriInventoryCheckIn. Each row caches its parent table so its
' properties use the column objects directly, which requires the table's constructor to have run
' InitClass before any row is made.
Partial Friend NotInheritable Class clsDbiInventoryCheckIn

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryCheckIn
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryCheckIn)

        ''' <summary>
        ''' Each column field is assigned once in InitClass and exposed read-only. Rows index by
        ''' these objects rather than by column name, so a typed property finds its column whatever
        ''' its name, while an adapter Fill still matches result columns by name.
        ''' </summary>
        Private m_dcInventoryCheckInID As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryCheckInDate As Global.System.Data.DataColumn
        Private m_dcInventoryCheckInNote As Global.System.Data.DataColumn
        Private m_dcInventoryCheckInQuantity As Global.System.Data.DataColumn
        Private m_dcInventoryCheckInUsername As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcInventoryCheckInFrom As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set before InitClass, so the table carries its database name when the
        ''' DataSet adds it. BeginInit and EndInit bracket the column setup as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryCheckIn"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The Column properties return the fields InitClass assigned. The row properties depend on
        ''' them being non-Nothing, which holds once the constructor returns.
        ''' </summary>
        Public ReadOnly Property InventoryCheckInIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryCheckInDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInDate
            End Get
        End Property

        Public ReadOnly Property InventoryCheckInNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInNote
            End Get
        End Property

        Public ReadOnly Property InventoryCheckInQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryCheckInUsernameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInUsername
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property InventoryCheckInFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckInFrom
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryCheckInID = New Global.System.Data.DataColumn("InventoryCheckInID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' Adding a row, or ending an edit, that leaves InventoryCheckInID as DBNull raises
            ' NoNullAllowedException. The seven columns after it keep the default AllowDBNull of
            ' True.
            Me.m_dcInventoryCheckInID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryCheckInID)
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            Me.m_dcInventoryCheckInDate = New Global.System.Data.DataColumn("InventoryCheckInDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckInDate)
            Me.m_dcInventoryCheckInNote = New Global.System.Data.DataColumn("InventoryCheckInNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckInNote)
            Me.m_dcInventoryCheckInQuantity = New Global.System.Data.DataColumn("InventoryCheckInQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckInQuantity)
            Me.m_dcInventoryCheckInUsername = New Global.System.Data.DataColumn("InventoryCheckInUsername", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckInUsername)
            ' JobID is Decimal while both ID columns above it are Long, so callers pass and read
            ' it as Decimal.
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)
            Me.m_dcInventoryCheckInFrom = New Global.System.Data.DataColumn("InventoryCheckInFrom", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckInFrom)
        End Sub

        ''' <summary>
        ''' The DataTable base calls this for every row it creates, both by NewRow and during a
        ''' Fill. Every row in Rows is therefore a clsDriInventoryCheckIn, and the casts
        ''' TypedTableBase makes when enumerating succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryCheckIn(builder)
        End Function

        ''' <summary>
        ''' Tells the DataTable base which row class to use when it builds arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryCheckIn)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryCheckIn
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached typed parent table, so each property reaches its column without casting Table
        ''' again.
        ''' </summary>
        Private m_dtiInventoryCheckIn As clsDtiInventoryCheckIn

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Rows built through NewRowFromBuilder belong to clsDtiInventoryCheckIn, so this cast
            ' holds for them.
            Me.m_dtiInventoryCheckIn = CType(Me.Table, clsDtiInventoryCheckIn)
        End Sub

        ''' <summary>
        ''' Every property goes through the cached column object. CType on a DBNull value throws
        ''' InvalidCastException, so before reading any nullable column, a caller checks IsNull on
        ''' that column.
        ''' </summary>
        Public Property InventoryCheckInID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInIDColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryCheckIn.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property InventoryCheckInDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For the String columns, DBNull also throws rather than giving Nothing or an empty
        ''' string.
        ''' </summary>
        Public Property InventoryCheckInNote() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInNoteColumn) = value
            End Set
        End Property

        Public Property InventoryCheckInQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInQuantityColumn) = value
            End Set
        End Property

        Public Property InventoryCheckInUsername() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInUsernameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInUsernameColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInventoryCheckIn.JobIDColumn) = value
            End Set
        End Property

        Public Property InventoryCheckInFrom() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckIn.InventoryCheckInFromColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckIn.InventoryCheckInFromColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventoryCheckIn
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The DataSet's single table. It is created and added in InitClass, and the iInventoryCheckIn
    ''' property returns this same instance.
    ''' </summary>
    Private dtiInventoryCheckIn As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility makes a designer serialize the table's contents rather than the property,
    ''' and Browsable(False) hides it from a property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryCheckIn() As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn
        Get
            Return Me.dtiInventoryCheckIn
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventoryCheckIn") fills this typed table
        ' and its rows come back as clsDriInventoryCheckIn.
        Me.DataSetName = "iInventoryCheckIn"
        Me.Namespace = "http://tempuri.org/iInventoryCheckIn.xsd"
        ' Adding the table makes this DataSet its owner. The table's DataSet property then points
        ' here, and adding it to another DataSet raises ArgumentException.
        Me.dtiInventoryCheckIn = New clsDbiInventoryCheckIn.clsDtiInventoryCheckIn
        MyBase.Tables.Add(Me.dtiInventoryCheckIn)
    End Sub

End Class
