' Keeps check-out records in memory with typed access, built the same way as the check-in types
' but with fifteen columns. The table subclass creates the columns in InitClass and hands every
' row it makes back as clsDriInventoryCheckOut. Each row caches that table and reads or writes
' values through its column objects, converting them to Long, Date, String, Integer or Boolean.
' The DataSet creates one table named iInventoryCheckOut, so an adapter filling that name loads
' typed rows. Columns must exist before any row is built, which the table's constructor ensures.
Partial Friend NotInheritable Class clsDbiInventoryCheckOut

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryCheckOut
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryCheckOut)

        ''' <summary>
        ''' Column fields are assigned once in InitClass and never reassigned by the shown code.
        ''' Rows look up values by these objects, so each field and its Column property must stay
        ''' paired with the column actually added to Columns.
        ''' </summary>
        Private m_dcInventoryCheckOutID As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutDate As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutSiteName As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutLocationName As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutQuantity As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutNote As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutFirstName As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutLastName As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutJobNo As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutDueDate As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutUserName As Global.System.Data.DataColumn
        ''' <summary>
        ''' Two Boolean flags and three Date columns follow the key, job and user columns. Each is
        ''' nullable, so a loaded row may hold DBNull in any of them.
        ''' </summary>
        Private m_dcInventoryCheckOutIsReturn As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutReturnDate As Global.System.Data.DataColumn
        Private m_dcInventoryCheckOutIsRemain As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set first, so the name matches what a Fill targets and what the DataSet
        ''' registers. The column setup runs between BeginInit and EndInit as one initialization
        ''' step.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryCheckOut"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The Column properties expose the DataColumn objects for use in DataRow indexers, IsNull
        ''' checks, Select expressions or bindings. All of them return Nothing until InitClass has
        ''' run.
        ''' </summary>
        Public ReadOnly Property InventoryCheckOutIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutDate
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutSiteNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutSiteName
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutLocationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutLocationName
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutNote
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutFirstNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutFirstName
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutLastNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutLastName
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutJobNo
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutDueDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutDueDate
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutUserName
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutIsReturnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutIsReturn
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutReturnDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutReturnDate
            End Get
        End Property

        Public ReadOnly Property InventoryCheckOutIsRemainColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryCheckOutIsRemain
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryCheckOutID = New Global.System.Data.DataColumn("InventoryCheckOutID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' Only InventoryCheckOutID refuses DBNull. Adding a row, or ending an edit, without it
            ' raises NoNullAllowedException, while every later column accepts DBNull.
            Me.m_dcInventoryCheckOutID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutID)
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            Me.m_dcInventoryCheckOutDate = New Global.System.Data.DataColumn("InventoryCheckOutDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutDate)
            Me.m_dcInventoryCheckOutSiteName = New Global.System.Data.DataColumn("InventoryCheckOutSiteName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutSiteName)
            Me.m_dcInventoryCheckOutLocationName = New Global.System.Data.DataColumn("InventoryCheckOutLocationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutLocationName)
            Me.m_dcInventoryCheckOutQuantity = New Global.System.Data.DataColumn("InventoryCheckOutQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutQuantity)
            Me.m_dcInventoryCheckOutNote = New Global.System.Data.DataColumn("InventoryCheckOutNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutNote)
            Me.m_dcInventoryCheckOutFirstName = New Global.System.Data.DataColumn("InventoryCheckOutFirstName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutFirstName)
            Me.m_dcInventoryCheckOutLastName = New Global.System.Data.DataColumn("InventoryCheckOutLastName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutLastName)
            ' The job reference here is a String column, unlike the Decimal JobID of the check-in
            ' table, so the two tables' job values are not directly comparable without conversion.
            Me.m_dcInventoryCheckOutJobNo = New Global.System.Data.DataColumn("InventoryCheckOutJobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutJobNo)
            ' InventoryCheckOutDueDate, InventoryCheckOutReturnDate and InventoryCheckOutDate are
            ' Date columns. A row without a due or return date holds DBNull there, not a default
            ' date.
            Me.m_dcInventoryCheckOutDueDate = New Global.System.Data.DataColumn("InventoryCheckOutDueDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutDueDate)
            Me.m_dcInventoryCheckOutUserName = New Global.System.Data.DataColumn("InventoryCheckOutUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutUserName)
            ' InventoryCheckOutIsReturn and InventoryCheckOutIsRemain are Boolean. A DBNull in
            ' either is neither True nor False, and the typed getter cannot read it.
            Me.m_dcInventoryCheckOutIsReturn = New Global.System.Data.DataColumn("InventoryCheckOutIsReturn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutIsReturn)
            ' InventoryCheckOutReturnDate sits between the two flags, so the column positions of
            ' InventoryCheckOutReturnDate and InventoryCheckOutIsRemain depend on this order.
            Me.m_dcInventoryCheckOutReturnDate = New Global.System.Data.DataColumn("InventoryCheckOutReturnDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutReturnDate)
            Me.m_dcInventoryCheckOutIsRemain = New Global.System.Data.DataColumn("InventoryCheckOutIsRemain", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryCheckOutIsRemain)
        End Sub

        ''' <summary>
        ''' The DataTable base calls this whenever it needs a row, both for NewRow and while an
        ''' adapter loads results. The typed row constructor therefore runs with this table as its
        ''' parent.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryCheckOut(builder)
        End Function

        ''' <summary>
        ''' Lets the DataTable base create arrays of the typed row class when it returns rows in
        ''' bulk.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryCheckOut)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryCheckOut
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Parent table cast once in the constructor, so each property uses the typed Column
        ''' properties without repeating the cast.
        ''' </summary>
        Private m_dtiInventoryCheckOut As clsDtiInventoryCheckOut

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is this row's table, and rows made by
            ' clsDtiInventoryCheckOut.NewRowFromBuilder have it as their table, so the cast
            ' succeeds for them.
            Me.m_dtiInventoryCheckOut = CType(Me.Table, clsDtiInventoryCheckOut)
        End Sub

        ''' <summary>
        ''' Each getter converts the current value with CType, and DBNull makes it throw
        ''' InvalidCastException. A caller reading a nullable column first tests
        ''' IsNull(table.XColumn) and uses the property only when that is False.
        ''' </summary>
        Public Property InventoryCheckOutID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIDColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryCheckOut.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutDateColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutSiteName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutSiteNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutSiteNameColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutLocationName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutLocationNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutLocationNameColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutQuantityColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutNote() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutNoteColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutFirstName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutFirstNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutFirstNameColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutLastName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutLastNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutLastNameColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutJobNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutJobNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutJobNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reading InventoryCheckOutDueDate on a row with no due date throws, so code that compares
        ''' due dates checks IsNull first.
        ''' </summary>
        Public Property InventoryCheckOutDueDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutDueDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutDueDateColumn) = value
            End Set
        End Property

        Public Property InventoryCheckOutUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutUserNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutUserNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Both Boolean properties throw on DBNull rather than returning False. A row with no value
        ''' in InventoryCheckOutIsReturn or InventoryCheckOutIsRemain must be tested with IsNull
        ''' before branching on it.
        ''' </summary>
        Public Property InventoryCheckOutIsReturn() As Boolean
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIsReturnColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIsReturnColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a Date through this property stores it. Clearing it back to DBNull goes through
        ''' the DataRow indexer with the Column object, since the property accepts only a Date.
        ''' </summary>
        Public Property InventoryCheckOutReturnDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutReturnDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutReturnDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last column added, so it is the final column position in the table.
        ''' </summary>
        Public Property InventoryCheckOutIsRemain() As Boolean
            Get
                Return CType(Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIsRemainColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiInventoryCheckOut.InventoryCheckOutIsRemainColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventoryCheckOut
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The single table of this DataSet, created and added in InitClass and returned by the
    ''' iInventoryCheckOut property.
    ''' </summary>
    Private dtiInventoryCheckOut As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        ' InitClass runs inside BeginInit and EndInit, so the typed table is present in Tables as
        ' soon as the constructor returns.
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility makes the designer serialize the table's contents rather than the
    ''' property, and Browsable(False) keeps it out of a property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryCheckOut() As clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
        Get
            Return Me.dtiInventoryCheckOut
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventoryCheckOut") fills this typed table
        ' and its rows come back as clsDriInventoryCheckOut.
        Me.DataSetName = "iInventoryCheckOut"
        ' Namespace is the XML namespace that WriteXml and WriteXmlSchema use for this DataSet.
        Me.Namespace = "http://tempuri.org/iInventoryCheckOut.xsd"
        ' The typed table is built, and its columns exist, before it is added. Adding it makes
        ' this DataSet its owner, so adding it to a second DataSet raises ArgumentException.
        Me.dtiInventoryCheckOut = New clsDbiInventoryCheckOut.clsDtiInventoryCheckOut
        MyBase.Tables.Add(Me.dtiInventoryCheckOut)
    End Sub

End Class
