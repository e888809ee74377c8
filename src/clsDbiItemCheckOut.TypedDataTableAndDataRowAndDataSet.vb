' Defines a typed DataTable for iItemCheckOut and its typed row, and, outside this class, a
' DataSet that owns one instance of that table. Creating the DataSet creates the table, and the
' table's InitClass adds twelve columns in a fixed order, keeping each column object in a field.
' The base table calls NewRowFromBuilder for every row it makes, so rows come back as
' clsDriItemCheckOut. Each row caches its owning table and reads or writes values through that
' table's column objects, casting straight to the property type with no DBNull check.
Partial Friend NotInheritable Class clsDbiItemCheckOut

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItemCheckOut
        Inherits Global.System.Data.TypedTableBase(Of clsDriItemCheckOut)

        ''' <summary>
        ''' Each field holds the column object created in InitClass and is returned unchanged by the
        ''' matching property, so rows and callers share the same column instances.
        ''' </summary>
        Private m_dcItemCheckOutID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcItemCheckOutDateTime As Global.System.Data.DataColumn
        Private m_dcItemCheckOutNote As Global.System.Data.DataColumn
        Private m_dcItemCheckOutSerialNumber As Global.System.Data.DataColumn
        Private m_dcPalletID As Global.System.Data.DataColumn
        Private m_dcLotID As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcItemCheckOutIsReturned As Global.System.Data.DataColumn
        Private m_dcItemCheckOutReturnDateTime As Global.System.Data.DataColumn
        Private m_dcLocationID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            ' The name is set before the columns are added, and it matches the name that the
            ' DataSet's InitClass relies on.
            Me.TableName = "iItemCheckOut"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property ItemCheckOutIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property ItemCheckOutDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutDateTime
            End Get
        End Property

        Public ReadOnly Property ItemCheckOutNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutNote
            End Get
        End Property

        Public ReadOnly Property ItemCheckOutSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutSerialNumber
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

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property ItemCheckOutIsReturnedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutIsReturned
            End Get
        End Property

        Public ReadOnly Property ItemCheckOutReturnDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCheckOutReturnDateTime
            End Get
        End Property

        Public ReadOnly Property LocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLocationID
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcItemCheckOutID = New Global.System.Data.DataColumn("ItemCheckOutID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' With nulls refused, adding a row that leaves this column DBNull raises
            ' NoNullAllowedException. No unique constraint is set, so duplicate IDs are not
            ' rejected here.
            Me.m_dcItemCheckOutID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemCheckOutID)
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcItemCheckOutDateTime = New Global.System.Data.DataColumn("ItemCheckOutDateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckOutDateTime)
            Me.m_dcItemCheckOutNote = New Global.System.Data.DataColumn("ItemCheckOutNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckOutNote)
            Me.m_dcItemCheckOutSerialNumber = New Global.System.Data.DataColumn("ItemCheckOutSerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckOutSerialNumber)
            Me.m_dcPalletID = New Global.System.Data.DataColumn("PalletID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPalletID)
            Me.m_dcLotID = New Global.System.Data.DataColumn("LotID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLotID)
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)
            ' No DefaultValue is set, so a new row holds DBNull here until it is assigned, and
            ' reading ItemCheckOutIsReturned before then throws InvalidCastException.
            Me.m_dcItemCheckOutIsReturned = New Global.System.Data.DataColumn("ItemCheckOutIsReturned", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckOutIsReturned)
            Me.m_dcItemCheckOutReturnDateTime = New Global.System.Data.DataColumn("ItemCheckOutReturnDateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCheckOutReturnDateTime)
            Me.m_dcLocationID = New Global.System.Data.DataColumn("LocationID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLocationID)
        End Sub

        ''' <summary>
        ''' The base table calls this whenever it creates a row, including through NewRow, so every
        ''' row in this table is a clsDriItemCheckOut.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriItemCheckOut(builder)
        End Function

        ''' <summary>
        ''' Gives the base table the row class it uses when it needs the row type, for example to
        ''' create arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriItemCheckOut)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriItemCheckOut
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table is cached so that each property can reach its column object without
        ''' casting Me.Table again.
        ''' </summary>
        Private m_dtiItemCheckOut As clsDtiItemCheckOut

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' This cast succeeds only when the builder came from a clsDtiItemCheckOut; a row built
            ' for any other table type throws InvalidCastException here.
            Me.m_dtiItemCheckOut = CType(Me.Table, clsDtiItemCheckOut)
        End Sub

        Public Property ItemCheckOutID() As Long
            Get
                ' When the column holds DBNull, CType to Long throws InvalidCastException; callers
                ' can test Me.IsNull with the column first.
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutIDColumn), Long)
            End Get
            Set(value As Long)
                ' The value is written through the column object, so the column's Long type and
                ' null rules apply to it.
                Me(Me.m_dtiItemCheckOut.ItemCheckOutIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                ' Like the other Long, Date and Boolean getters, this throws InvalidCastException
                ' when the stored value is DBNull.
                Return CType(Me(Me.m_dtiItemCheckOut.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.ItemIDColumn) = value
            End Set
        End Property

        Public Property ItemCheckOutDateTime() As Date
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutDateTimeColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiItemCheckOut.ItemCheckOutDateTimeColumn) = value
            End Set
        End Property

        Public Property ItemCheckOutNote() As String
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItemCheckOut.ItemCheckOutNoteColumn) = value
            End Set
        End Property

        Public Property ItemCheckOutSerialNumber() As String
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutSerialNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiItemCheckOut.ItemCheckOutSerialNumberColumn) = value
            End Set
        End Property

        Public Property PalletID() As Long
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.PalletIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.PalletIDColumn) = value
            End Set
        End Property

        Public Property LotID() As Long
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.LotIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.LotIDColumn) = value
            End Set
        End Property

        Public Property ContactID() As Long
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.ContactIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.ContactIDColumn) = value
            End Set
        End Property

        Public Property JobID() As Long
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.JobIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.JobIDColumn) = value
            End Set
        End Property

        Public Property ItemCheckOutIsReturned() As Boolean
            Get
                ' On a row whose flag was never set, this read throws, because the column starts
                ' as DBNull rather than False.
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutIsReturnedColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiItemCheckOut.ItemCheckOutIsReturnedColumn) = value
            End Set
        End Property

        Public Property ItemCheckOutReturnDateTime() As Date
            Get
                ' A row whose return time was never set holds DBNull, so test IsNull on this
                ' column before reading it.
                Return CType(Me(Me.m_dtiItemCheckOut.ItemCheckOutReturnDateTimeColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiItemCheckOut.ItemCheckOutReturnDateTimeColumn) = value
            End Set
        End Property

        Public Property LocationID() As Long
            Get
                Return CType(Me(Me.m_dtiItemCheckOut.LocationIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemCheckOut.LocationIDColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiItemCheckOut
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the single table that InitClass creates and adds to Tables, and it is what the
    ''' iItemCheckOut property returns.
    ''' </summary>
    Private dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this constructor instead of into it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility lets a designer serialize the table's contents rather than the reference,
    ''' and Browsable(False) hides the property from property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iItemCheckOut() As clsDbiItemCheckOut.clsDtiItemCheckOut
        Get
            Return Me.dtiItemCheckOut
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iItemCheckOut") fills this typed table
        ' and its rows come back as clsDriItemCheckOut.
        Me.DataSetName = "iItemCheckOut"
        ' Sets the XML namespace used when the DataSet is written or read as XML.
        Me.Namespace = "http://tempuri.org/iItemCheckOut.xsd"
        Me.dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut
        ' Adding the table to Tables sets its DataSet to this instance, so DataSet-level settings
        ' such as CaseSensitive and Locale then apply to it.
        MyBase.Tables.Add(Me.dtiItemCheckOut)
    End Sub

End Class
