' Holds the typed table, typed row and typed DataSet for receive rows. clsDsiInventoryReceive
' creates one clsDtiInventoryReceive in its InitClass and adds it to its Tables. That table builds
' nine columns and, through NewRowFromBuilder, makes every row a clsDriInventoryReceive. Each row
' keeps a reference to its table and reads and writes its values through the table's column
' objects, so the typed properties depend on the columns created in InitClass. Reading any typed
' property whose value is DBNull fails in its cast; once a row is in the table, only the key
' column refuses DBNull.
Partial Friend NotInheritable Class clsDbiInventoryReceive

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryReceive
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryReceive)

        ''' <summary>
        ''' There is one field per column. InitClass assigns them, and both the column properties
        ''' and the row accessors read them.
        ''' </summary>
        Private m_dcInventoryReceiveID As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveDate As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveUserName As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveQuantity As Global.System.Data.DataColumn
        Private m_dcInventoryReceivePONumber As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveSupplier As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveCustomer As Global.System.Data.DataColumn
        Private m_dcInventoryReceiveNote As Global.System.Data.DataColumn

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so initialization completes only after all
        ''' nine columns exist.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryReceive"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The row accessors index by this object rather than by the column name.
        ''' </summary>
        Public ReadOnly Property InventoryReceiveIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveID
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveDate
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveUserName
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryReceivePONumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceivePONumber
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveSupplierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveSupplier
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveCustomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveCustomer
            End Get
        End Property

        Public ReadOnly Property InventoryReceiveNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryReceiveNote
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryReceiveID = New Global.System.Data.DataColumn("InventoryReceiveID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryReceiveID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryReceiveID)
            Me.m_dcInventoryReceiveDate = New Global.System.Data.DataColumn("InventoryReceiveDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveDate)
            Me.m_dcInventoryReceiveUserName = New Global.System.Data.DataColumn("InventoryReceiveUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveUserName)
            ' The column is typed Long to match the row's InventoryItemTrackingID property, so the
            ' getter's conversion to Long succeeds for any non-null value.
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            ' The column is typed Integer to match the Integer row property
            ' InventoryReceiveQuantity.
            Me.m_dcInventoryReceiveQuantity = New Global.System.Data.DataColumn("InventoryReceiveQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveQuantity)
            Me.m_dcInventoryReceivePONumber = New Global.System.Data.DataColumn("InventoryReceivePONumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceivePONumber)
            Me.m_dcInventoryReceiveSupplier = New Global.System.Data.DataColumn("InventoryReceiveSupplier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveSupplier)
            Me.m_dcInventoryReceiveCustomer = New Global.System.Data.DataColumn("InventoryReceiveCustomer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveCustomer)
            Me.m_dcInventoryReceiveNote = New Global.System.Data.DataColumn("InventoryReceiveNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryReceiveNote)
        End Sub

        ''' <summary>
        ''' Runs for each new row, whether it comes from NewRow or from a Fill, so enumerating the
        ''' typed table as clsDriInventoryReceive meets rows of that class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryReceive(builder)
        End Function

        ''' <summary>
        ''' Reports the row class to the base table, which uses it when it creates row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryReceive)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryReceive
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table is kept here so that each accessor reaches its column objects without
        ''' casting Me.Table again.
        ''' </summary>
        Private m_dtiInventoryReceive As clsDtiInventoryReceive

        ''' <summary>
        ''' The cast throws InvalidCastException unless the builder belongs to a
        ''' clsDtiInventoryReceive, which is the case when that table's NewRowFromBuilder creates
        ''' the row.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryReceive = CType(Me.Table, clsDtiInventoryReceive)
        End Sub

        Public Property InventoryReceiveID() As Long
            Get
                ' A row that has not yet had its ID set holds DBNull, and the cast then throws.
                ' The column refuses DBNull only once the row is in the table.
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveIDColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveDate() As Date
            Get
                ' Throws when the stored value is DBNull, for example on a filled row whose date
                ' was NULL in the database.
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveDateColumn), Date)
            End Get
            Set(value As Date)
                ' Assigning through the row indexer converts the value to the column's Date type
                ' and updates the row's current version.
                Me(Me.m_dtiInventoryReceive.InventoryReceiveDateColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveUserName() As String
            Get
                ' Converting DBNull to String throws instead of returning Nothing, so a NULL user
                ' name makes this getter fail.
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveUserNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryReceive.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveQuantityColumn) = value
            End Set
        End Property

        Public Property InventoryReceivePONumber() As String
            Get
                ' The column allows DBNull, so a receipt stored without a purchase order number
                ' fails here on reading.
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceivePONumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryReceive.InventoryReceivePONumberColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveSupplier() As String
            Get
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveSupplierColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveSupplierColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveCustomer() As String
            Get
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveCustomerColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveCustomerColumn) = value
            End Set
        End Property

        Public Property InventoryReceiveNote() As String
            Get
                ' A NULL note raises an exception here rather than giving an empty string. Check
                ' the row's IsNull with InventoryReceiveNoteColumn before reading.
                Return CType(Me(Me.m_dtiInventoryReceive.InventoryReceiveNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryReceive.InventoryReceiveNoteColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventoryReceive
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' This is the single table the DataSet holds. InitClass creates it, and the iInventoryReceive
    ''' property returns it.
    ''' </summary>
    Private dtiInventoryReceive As clsDbiInventoryReceive.clsDtiInventoryReceive

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this constructor rather than into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content tells designer serialization to write the table's contents rather than the
    ''' reference, and Browsable(False) keeps the property out of the properties window.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryReceive() As clsDbiInventoryReceive.clsDtiInventoryReceive
        Get
            Return Me.dtiInventoryReceive
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventoryReceive") fills this typed table
        ' and its rows come back as clsDriInventoryReceive.
        Me.DataSetName = "iInventoryReceive"
        ' Sets the XML namespace used when this DataSet is written or read as XML.
        Me.Namespace = "http://tempuri.org/iInventoryReceive.xsd"
        ' The table is created with its parameterless constructor, so it already carries the name
        ' iInventoryReceive and all nine columns when it is added.
        Me.dtiInventoryReceive = New clsDbiInventoryReceive.clsDtiInventoryReceive
        ' Adding the table to Tables makes this DataSet its owner, so the table's DataSet property
        ' now points here.
        MyBase.Tables.Add(Me.dtiInventoryReceive)
    End Sub

End Class
